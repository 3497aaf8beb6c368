''' <summary>
''' Run as "mono SELibrary.Tests.exe folder [exit|open]": starts the Library Manager on the library in folder, prints the text
''' of each message box and closes it, cancels a file dialog; with "exit" it clicks Exit once the form shows,
''' with "open" File > Open first.
''' End ends this process; "returned" is printed only if the program returns instead.
''' </summary>
Module ChildProgram
    Sub Main(args As String())
        UseFolder(args(0))
        Dim form As Global.SELibrary.frmSELibrary = Global.SELibrary.My.MyProject.Forms.frmSELibrary
        Dim t As Timer = Answering(AddressOf Console.WriteLine, form.OpenFileDialog1)
        Dim clicked As Boolean
        AddHandler t.Tick, Sub()
                               If args.Length > 1 AndAlso form.Visible AndAlso Not clicked Then
                                   clicked = True
                                   If args(1) = "open" Then
                                       ' Run from the message loop, so that this timer goes on to answer the Open dialog.
                                       form.BeginInvoke(New MethodInvoker(Sub()
                                                                              form.mnuOpen.PerformClick()
                                                                              form.btnExit.PerformClick()
                                                                          End Sub))
                                   Else
                                       form.btnExit.PerformClick()
                                   End If
                               End If
                           End Sub
        Application.Run(form)
        Console.WriteLine("returned")
    End Sub
End Module
