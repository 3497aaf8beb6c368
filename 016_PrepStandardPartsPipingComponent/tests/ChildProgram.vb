Imports System.Reflection
Imports System.Windows.Forms
Imports PrepStandardPartsPipingComponents

''' <summary>
''' Run as "mono App.Tests.exe [cancel]": starts the form (with "cancel" it then clicks Cancel), prints the text of each
''' message box and closes it, and as the process ends (End) prints the CAD's status bar.
''' </summary>
Module ChildProgram
    Sub Main(args As String())
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       Console.WriteLine(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Console.WriteLine("status bar: [" & StandIn.Application.Running?.StatusBar & "]")
        Dim form As New Form1()
        If args.Contains("cancel") Then AddHandler form.Shown, Sub() form.Button2.PerformClick()
        Application.Run(form)
    End Sub
End Module
