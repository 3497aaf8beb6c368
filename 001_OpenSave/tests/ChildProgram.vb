Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Run as "mono OpenSave.Tests.exe [folder|exit]": starts the program's form, prints the text of each message box and
''' closes it (End ends this process); exit presses Exit. With a folder: browses to it, processes its parts with the 3D styles beside this program
''' and prints the log.
''' </summary>
Module ChildProgram
    Sub Main(args As String())
        Dim form As New Global.OpenSave.OpenSave()
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       Console.WriteLine(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       f.Close()
                                   ElseIf f IsNot form AndAlso f.AcceptButton IsNot Nothing Then
                                       f.AcceptButton.PerformClick()
                                   End If
                               Next
                           End Sub
        If args.Length > 0 AndAlso args(0) = "exit" Then
            AddHandler form.Shown, Sub() form.btnExit.PerformClick()
        ElseIf args.Length > 0 AndAlso args(0) <> "" Then
            AddHandler form.Shown, Sub()
                                       form.FolderBrowserDialog1.SelectedPath = args(0)
                                       form.btnBrowse.PerformClick()
                                       form.chkUpdate3DStyles.Checked = True
                                       form.btnProcess.PerformClick()
                                       Console.Write(IO.File.ReadAllText(form.txtLogFile.Text))
                                       form.Close()
                                   End Sub
        End If
        Application.Run(form)
    End Sub
End Module
