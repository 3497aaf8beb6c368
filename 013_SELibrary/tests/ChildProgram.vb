''' <summary>
''' Run as "mono SELibrary.Tests.exe folder [exit]": starts the Library Manager on the library in folder, prints the text
''' of each message box and closes it, cancels a file dialog; with "exit" it clicks Exit once the form shows.
''' End ends this process; "returned" is printed only if the program returns instead.
''' </summary>
Module ChildProgram
    Sub Main(args As String())
        UseFolder(args(0))
        Dim form As Global.SELibrary.frmSELibrary = Global.SELibrary.My.MyProject.Forms.frmSELibrary
        Dim t As Timer = Answering(AddressOf Console.WriteLine, form.OpenFileDialog1)
        AddHandler t.Tick, Sub()
                               If args.Length > 1 AndAlso form.Visible Then form.btnExit.PerformClick()
                           End Sub
        Application.Run(form)
        Console.WriteLine("returned")
    End Sub
End Module
