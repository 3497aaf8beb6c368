Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Run as "mono DynAttrib.Tests.exe start|cancel": starts the program's own Sub Main, prints the text of each
''' message box and closes it; with "cancel" it presses Cancel once the form shows. End ends this process.
''' </summary>
Module ChildProgram
    Sub Main(args As String())
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   Dim text As String = MessageText(f)
                                   If text IsNot Nothing Then
                                       Console.WriteLine(text)
                                       f.Close()
                                   ElseIf args(0) = "cancel" AndAlso TypeOf f Is DynAttrib.frmMain AndAlso f.Visible Then
                                       Console.WriteLine("Cancel")
                                       CType(f, DynAttrib.frmMain).cmdCancel.PerformClick()
                                   End If
                               Next
                           End Sub
        DynAttrib.frmMain.Main()
        Console.WriteLine("returned")
    End Sub

    ''' <summary>The text of an open message box, Nothing for any other form.</summary>
    Function MessageText(f As Form) As String
        If f.GetType().Name <> "MessageBoxForm" Then Return Nothing
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>Runs an action; each message box it opens is closed and its text returned.</summary>
    Function Messages(action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If MessageText(f) IsNot Nothing Then seen.Add(MessageText(f)) : f.Close()
                               Next
                           End Sub
        action()
        t.Dispose()
        Return seen
    End Function
End Module
