Imports System.IO
Imports System.Reflection

''' <summary>A copy of the shipped library, the stand-in CAD with an assembly, and the answers a user gives.</summary>
Module TestLibrary
    ''' <summary>A copy of the shipped library in a new folder, named in Se-Library.ini beside the running program.</summary>
    Function NewLibrary() As String
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        For Each name As String In {"Se-Library.dat", "HexBolt.par", "HexBolt.dft", "HexNut.par", "HexNut.dft", "DowelPin.par", "DowelPin.dft", "readme.txt"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(dir, name))
        Next
        UseFolder(dir)
        Return dir
    End Function

    Sub UseFolder(dir As String)
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "Se-Library.ini"), dir.Replace("/", "\") & vbCrLf)
    End Sub

    ''' <summary>A running stand-in CAD with Top.asm (one occurrence, Old.par:1) open and active.</summary>
    Function StartCad(dir As String) As StandIn.Application
        File.WriteAllText(Path.Combine(dir, "Old.par"), "<document/>")
        File.WriteAllText(Path.Combine(dir, "Top.asm"), "<document><occurrence name=""Old.par:1"" file=""Old.par""/></document>")
        StandIn.Application.Running = Nothing
        Dim cad As New StandIn.Application()
        cad.Documents.Open(Path.Combine(dir, "Top.asm"))
        Return cad
    End Function

    ''' <summary>The text of an open message box, Nothing for any other form.</summary>
    Function MessageText(f As Form) As String
        If f.GetType().Name <> "MessageBoxForm" Then Return Nothing
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>A timer that closes each message box, handing its text to seen, and answers an open file dialog with file.</summary>
    Function Answering(seen As Action(Of String), Optional dialog As FileDialog = Nothing, Optional file As String = Nothing) As Timer
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If MessageText(f) IsNot Nothing Then seen(MessageText(f)) : f.Close()
                               Next
                               If dialog IsNot Nothing AndAlso Field(Of Form)(dialog, "form").Visible Then
                                   Field(Of ComboBox)(dialog, "fileNameComboBox").Text = file
                                   If file Is Nothing Then Field(Of Button)(dialog, "cancelButton").PerformClick() Else Field(Of Button)(dialog, "openSaveButton").PerformClick()
                               End If
                           End Sub
        Return t
    End Function

    Private Function Field(Of T)(dialog As FileDialog, name As String) As T
        Return CType(GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), T)
    End Function
End Module
