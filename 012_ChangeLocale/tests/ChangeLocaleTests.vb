Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Xunit

Public Class ChangeLocaleTests
    Implements IDisposable
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Form As New Global.ChangeLocale.ChangeLocale()
    Private ReadOnly Messages As New List(Of String)
    Private ReadOnly Answer As New Timer With {.Interval = 200, .Enabled = True}
    ' The button a Yes/No message box is answered with.
    Private Reply As DialogResult = DialogResult.Yes

    ' A.par and sub/B.asm have the CreationLocale English (US); notes.txt is no CAD file. The timer answers the
    ' modal windows: a message box with Reply (its text kept), a dialog with its accept button.
    Public Sub New()
        Document("A.par")
        Directory.CreateDirectory(Path.Combine(Dir, "sub"))
        Document(Path.Combine("sub", "B.asm"))
        File.WriteAllText(Path.Combine(Dir, "notes.txt"), "")
        AddHandler Answer.Tick,
            Sub()
                Dim w As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Form AndAlso f.Visible)
                If w Is Nothing Then Return
                Dim text As FieldInfo = w.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text Is Nothing Then w.AcceptButton.PerformClick() : Return
                Messages.Add(CStr(text.GetValue(w)))
                Dim buttons As Button() = CType(w.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w), Button())
                Dim button As Button = buttons.FirstOrDefault(Function(b) b IsNot Nothing AndAlso b.Text.Replace("&", "") = Reply.ToString())
                If button IsNot Nothing Then button.PerformClick() Else w.Close()
            End Sub
        Form.Show()
        Form.FolderBrowserDialog1.SelectedPath = Dir
        Form.btnFolder.PerformClick()
    End Sub

    Private Sub Document(name As String, Optional locale As Integer = 1033)
        File.WriteAllText(Path.Combine(Dir, name), "<document><property set=""ExtendedSummaryInformation"" name=""CreationLocale"" id=""9"" type=""Int32"">" & locale & "</property></document>")
    End Sub

    Private Function Locale(name As String) As String
        Return XElement.Load(Path.Combine(Dir, name)).Element("property").Value
    End Function

    Private Function Log() As String
        Return File.ReadAllText(Path.Combine(Dir, "ChangeLocale.txt"))
    End Function

    Private Sub AllFiles()
        Form.optAllFiles.Checked = True
        Form.cboLocale.SelectedItem = "German (Standard)"
        Form.btnProcess.PerformClick()
    End Sub

    <Fact>
    Public Sub StartListsTheLocalesAndWaitsForOne()
        Assert.Equal(75, Form.cboLocale.Items.Count)
        Assert.False(Form.btnProcess.Enabled)
        Form.cboLocale.SelectedItem = "Afrikaans"
        Assert.True(Form.btnProcess.Enabled)
    End Sub

    <Fact>
    Public Sub OneFileGetsTheLocaleAndSaysSo()
        Assert.Equal({"A.par", "notes.txt"}, Form.lstFiles.Items.Cast(Of String)().OrderBy(Function(s) s))
        Form.lstFiles.SelectedItem = "A.par"
        Form.cboLocale.SelectedItem = "German (Standard)"
        Form.btnProcess.PerformClick()
        Assert.Equal({"The CreationLocale of the document has been set to German (Standard)"}, Messages)
        Assert.Equal("1031", Locale("A.par"))
    End Sub

    <Fact>
    Public Sub AnotherFolderListsItsOwnFilesOnly()
        Form.lstFiles.SelectedItem = "A.par"
        Form.FolderBrowserDialog1.SelectedPath = Path.Combine(Dir, "sub")
        Form.btnFolder.PerformClick()
        Assert.Equal({"B.asm"}, Form.lstFiles.Items.Cast(Of String)())
        Form.lstFiles.SelectedItem = "B.asm"
        Form.cboLocale.SelectedItem = "German (Standard)"
        Form.btnProcess.PerformClick()
        Assert.Equal({"The CreationLocale of the document has been set to German (Standard)"}, Messages)
        Assert.Equal("1031", Locale(Path.Combine("sub", "B.asm")))
    End Sub

    <Fact>
    Public Sub OneFileAlreadySetIsLeftWhenTheUserSaysNo()
        Document("A.par", 1031)
        Reply = DialogResult.No
        Form.lstFiles.SelectedItem = "A.par"
        Form.cboLocale.SelectedItem = "German (Standard)"
        Form.btnProcess.PerformClick()
        Assert.StartsWith("The CreationLocale of " & Dir & "\A.par is already set to German (Standard).", Messages.Single())
        Assert.Equal("<property set=""ExtendedSummaryInformation"" name=""CreationLocale"" id=""9"" type=""Int32"">1031</property>", XElement.Load(Path.Combine(Dir, "A.par")).Element("property").ToString())
    End Sub

    <Fact>
    Public Sub AllFilesSetsEveryCadFileUnderTheFolderAndLogsIt()
        AllFiles()
        Assert.Equal("Processing complete. Results recorded in " & Dir & "\ChangeLocale.txt", Messages.Single())
        Assert.Equal({"1031", "1031"}, {Locale("A.par"), Locale(Path.Combine("sub", "B.asm"))})
        Assert.Contains("""Setting creation locale of " & Dir & "\sub\B.asm to German (Standard).""", Log())
        Assert.Equal(2, Log().Split({"The CreationLocale of the document has been set to German (Standard)"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub AnotherRunOverwritesTheLogAndSkipsFilesAlreadySet()
        AllFiles()
        AllFiles()
        Assert.StartsWith(Dir & "\ChangeLocale.txt exists.  Do you want to overwrite it?", Messages(1))
        Assert.Contains("""Skipped this file because the CreationLocale of " & Dir & "\A.par is already set to German (Standard).", Log())
        Assert.DoesNotContain("has been set", Log())
    End Sub

    <Fact>
    Public Sub DeclinedOverwriteProcessesNothing()
        AllFiles()
        Dim before As String = Log()
        Reply = DialogResult.No
        Form.btnProcess.PerformClick()
        Assert.Equal("No Files were processed", Messages.Last())
        Assert.Equal(before, Log())
    End Sub

    <Fact>
    Public Sub ProcessNeedsAFileAndCadFilesInTheFolder()
        Form.cboLocale.SelectedItem = "German (Standard)"
        Form.btnProcess.PerformClick()
        Form.FolderBrowserDialog1.SelectedPath = Path.Combine(Dir, "sub")
        File.Delete(Path.Combine(Dir, "sub", "B.asm"))
        Form.btnFolder.PerformClick()
        Form.optAllFiles.Checked = True
        Form.btnProcess.PerformClick()
        Assert.Equal({"You must select a Solid Edge file and set the target CreationLocale first.", "There are no Solid Edge files in the path you selected."}, Messages.Take(2))
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheLogNameOpensIt()
        Dim tools As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "tools"))
        Environment.SetEnvironmentVariable("PATH", tools & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Dim doubleClick As MethodInfo = GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Form.optAllFiles.Checked = True
        doubleClick.Invoke(Form.txtLogFile, {EventArgs.Empty})
        Assert.Equal({"File " & Dir & "\ChangeLocale.txt does not exist."}, Messages)
        File.WriteAllText(Path.Combine(Dir, "ChangeLocale.txt"), "log")
        doubleClick.Invoke(Form.txtLogFile, {EventArgs.Empty})
        Dim viewer As Diagnostics.Process = Nothing
        For i As Integer = 1 To 50
            viewer = Diagnostics.Process.GetProcesses().FirstOrDefault(Function(p) Viewing(p.Id))
            If viewer IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(viewer)
        viewer.Kill()
    End Sub

    ' Whether the process is the notepad stand-in's viewer showing the log.
    Private Function Viewing(id As Integer) As Boolean
        Try
            Dim args As String() = File.ReadAllText("/proc/" & id & "/cmdline").Split(ChrW(0))
            Return args(0).EndsWith("xmessage") AndAlso args.Contains(Path.Combine(Dir, "ChangeLocale.txt"))
        Catch ex As IOException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Dispose()
        Form.Dispose()
    End Sub
End Class
