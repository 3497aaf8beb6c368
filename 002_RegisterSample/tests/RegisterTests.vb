Imports System.Diagnostics
Imports System.IO
Imports Xunit

Public Class RegisterTests
    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
    Private Shared ReadOnly ProgIds As String() = {"ANSITABLE.PZL", "clsSensorFunctions_NET,clsSensorFunctions", "DIN.PZL", "TABLE.PZL"}

    ''' <summary>Runs the program's job in a child process started in the folder given; returns what it printed.</summary>
    Private Shared Function Child(job As String, folder As String) As String
        Dim info As New ProcessStartInfo("mono", """" & GetType(RegisterTests).Assembly.Location & """ " & job) With {
            .WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("PATH") = Path.Combine(Root, "stubs", "tools") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH")
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    ''' <summary>Waits for the scripts the program started to finish their work.</summary>
    Private Shared Function Registered(progId As String, present As Boolean) As Boolean
        For i As Integer = 1 To 150
            If Child("query """ & progId & "\CLSID""", ".") = present.ToString() Then Return True
            Threading.Thread.Sleep(200)
        Next
        Return False
    End Function

    <Fact>
    Public Sub RegisterWritesTheServersKeysAndUnregisterRemovesThem()
        Dim folder As String = Path.Combine(Root, "002_RegisterSample")
        Child("register", folder)
        For Each progId As String In ProgIds
            Assert.True(Registered(progId, True), progId)
        Next
        Dim clsid As String = "{" & GetType(Table.ISOTable.TABLEPZL).GUID.ToString().ToUpperInvariant() & "}"
        Assert.Equal("True", Child("query ""CLSID\" & clsid & "\Implemented Categories""", "."))
        Child("unregister", folder)
        For Each progId As String In ProgIds
            Assert.True(Registered(progId, False), progId)
        Next
        Assert.Equal("False", Child("query ""CLSID\" & clsid & """", "."))
    End Sub

    <Fact>
    Public Sub CancelEndsTheProgramWithoutRunningAScript()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Assert.Equal("", Child("cancel", folder))
    End Sub

    <Fact>
    Public Sub AMissingScriptIsReported()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Assert.Contains("bin\Register.bat could not be found", Child("register", folder))
    End Sub
End Class
