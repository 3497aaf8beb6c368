Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Run as "mono RegisterSample.Tests.exe register|unregister|cancel" (or "query key") in the folder to start from: shows the form,
''' picks the choice and presses Execute (or Cancel); prints the text of each message box and closes it. End ends this process.
''' </summary>
Module ChildProgram
    Sub Main(args As String())
        If args(0) = "query" Then
            ' Mono keeps registry keys cached in a process, so the test reads what other processes wrote from a new one.
            Console.Write(Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(args(1)) IsNot Nothing)
            Return
        End If
        Dim form As New RegisterSample.frmRegister()
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       Console.WriteLine(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        AddHandler form.Shown, Sub()
                                   form.radRegister.Checked = (args(0) = "register")
                                   form.radUnregister.Checked = (args(0) = "unregister")
                                   If args(0) = "cancel" Then form.btnCancel.PerformClick() Else form.btnExecute.PerformClick()
                               End Sub
        Application.Run(form)
    End Sub
End Module
