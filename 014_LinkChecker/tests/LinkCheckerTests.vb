Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class LinkCheckerTests
    Implements IDisposable
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Form As New Global.LinkChecker.LinkChecker()
    Private ReadOnly Messages As New List(Of String)
    Private ReadOnly Answer As New Timer With {.Interval = 200, .Enabled = True}

    ' Ok.asm links A.par; Miss.asm links A.par and the missing Gone.par; A.par has no links; Ro.dft is read-only
    ' and links A.par; sub/deeper/Deep.asm links A.par; notes_dft is no drawing. The timer answers the modal windows:
    ' a dialog's accept button, a message box closed with its text kept.
    Public Sub New()
        File.WriteAllText(Path.Combine(Dir, "Ok.asm"), "<document><occurrence file=""A.par""/></document>")
        File.WriteAllText(Path.Combine(Dir, "Miss.asm"), "<document><occurrence file=""A.par""/><occurrence file=""Gone.par""/></document>")
        File.WriteAllText(Path.Combine(Dir, "A.par"), "<document/>")
        File.WriteAllText(Path.Combine(Dir, "Ro.dft"), "<document><link file=""A.par""/></document>")
        File.SetAttributes(Path.Combine(Dir, "Ro.dft"), FileAttributes.ReadOnly)
        File.WriteAllText(Path.Combine(Directory.CreateDirectory(Path.Combine(Dir, "sub", "deeper")).FullName, "Deep.asm"), "<document><occurrence file=""../../A.par""/></document>")
        File.WriteAllText(Path.Combine(Dir, "notes_dft"), "")
        File.WriteAllText(Path.Combine(Dir, "list.txt"), Path.Combine(Dir, "Miss.asm") & vbCrLf & vbCrLf)
        File.WriteAllText(Path.Combine(Dir, "run.log"), "")
        AddHandler Answer.Tick, Sub()
                                    Dim w As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                    Dim text As FieldInfo = w?.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                    If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(w))) : w.Close() Else w?.AcceptButton?.PerformClick()
                                End Sub
        Form.Show()
        Form.FolderBrowserDialog1.SelectedPath = Dir
        Form.btnBrowse.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Dispose()
        Form.Dispose()
    End Sub

    Private Function Results(name As String) As String()
        Return File.ReadAllLines(Path.Combine(Path.GetTempPath(), name))
    End Function

    <Fact>
    Public Sub BrowseListsTheCheckedTypesThenLogFilesForOneSelection()
        Form.chkAsm.Checked = True
        Form.chkDft.Checked = True
        Assert.Equal({"Miss.asm", "Ok.asm", "Ro.dft"}, Form.filFiles.Items.Cast(Of String)().OrderBy(Function(s) s))
        Form.chkLogFile.Checked = True
        Assert.Equal({"list.txt", "run.log"}, Form.filFiles.Items.Cast(Of String)())
        Assert.Equal(SelectionMode.One, Form.filFiles.SelectionMode)
    End Sub

    <Fact>
    Public Sub ProcessAllInDirectoryReportsEachResultClass()
        Form.chkAsm.Checked = True
        Form.chkParPsm.Checked = True
        Form.chkDft.Checked = True
        Form.btnProcess.PerformClick()
        Dim summary As String() = Results("BatchResults.txt")
        Assert.Equal("Total files to process = 4", summary(1))
        Assert.Contains(Dir & "\Ok.asm-OK", summary)
        Assert.Contains(Dir & "\Miss.asm-MissingLinks", summary)
        Assert.Contains(Dir & "\A.par-NOLINKS", summary)
        Assert.Contains(Dir & "\Ro.dft-WRITEPROTECTED", summary)
        Assert.Equal({"Total Docs with Missing Links = 1", "Total Docs write protected = 1"}, summary.Skip(6))
        Assert.Equal({Dir & "\Miss.asm"}, Results("BatchMissingLinks.txt"))
        Assert.Equal({Dir & "\Ro.dft"}, Results("BatchWriteProtectedFiles.txt"))
        Assert.Contains("     " & Path.Combine(Dir, "Gone.par"), Results("BatchErrorDetails.txt"))
        Assert.Single(Messages)
    End Sub

    <Fact>
    Public Sub ProcessSelectedChecksOnlyTheSelectedFile()
        Form.chkAsm.Checked = True
        Form.optSelected.Checked = True
        Form.filFiles.SelectedItem = "Ok.asm"
        Form.btnProcess.PerformClick()
        Assert.Equal({"Total files to process = 1", Dir & "\Ok.asm-OK"}, Results("BatchResults.txt").Skip(1).Take(2))
    End Sub

    <Fact>
    Public Sub ProcessAllFilesWalksTheSubfolders()
        Form.chkAsm.Checked = True
        Form.FolderBrowserDialog1.SelectedPath = Path.Combine(Dir, "sub")
        Form.btnBrowse.PerformClick()
        Assert.False(Form.btnProcess.Enabled)
        Form.optAllFiles.Checked = True
        Form.btnProcess.PerformClick()
        Assert.Contains(Path.Combine(Dir, "sub", "deeper", "Deep.asm") & "-OK", Results("BatchResults.txt"))
    End Sub

    <Fact>
    Public Sub ProcessLogFileChecksTheListedPaths()
        Form.chkLogFile.Checked = True
        Form.filFiles.SelectedItem = "list.txt"
        Form.btnProcess.PerformClick()
        Assert.Equal({"Total files to process = 1", Path.Combine(Dir, "Miss.asm") & "-MissingLinks"}, Results("BatchResults.txt").Skip(1).Take(2))
    End Sub

    <Fact>
    Public Sub ProcessLogFileGoesOnPastAFileThatCannotBeRead()
        File.WriteAllText(Path.Combine(Dir, "Bad.asm"), "no document")
        File.WriteAllLines(Path.Combine(Dir, "list.txt"), {"Miss.asm", "Nope.asm", "Bad.asm"}.Select(Function(f) Path.Combine(Dir, f)))
        Form.chkLogFile.Checked = True
        Form.filFiles.SelectedItem = "list.txt"
        Form.btnProcess.PerformClick()
        Assert.Equal({"Total files to process = 3", Path.Combine(Dir, "Miss.asm") & "-MissingLinks", "Total Docs with Missing Links = 1"}, Results("BatchResults.txt").Skip(1).Take(3))
    End Sub

    <Fact>
    Public Sub AFolderEndingInItsSeparatorListsWholeNames()
        Form.FolderBrowserDialog1.SelectedPath = Dir & Path.DirectorySeparatorChar
        Form.btnBrowse.PerformClick()
        Form.chkAsm.Checked = True
        Assert.Equal({"Miss.asm", "Ok.asm"}, Form.filFiles.Items.Cast(Of String)().OrderBy(Function(s) s))
        Form.chkLogFile.Checked = True
        Assert.Equal({"list.txt", "run.log"}, Form.filFiles.Items.Cast(Of String)())
        Form.filFiles.SelectedItem = "list.txt"
        Form.btnProcess.PerformClick()
        Assert.Equal(Path.Combine(Dir, "Miss.asm") & "-MissingLinks", Results("BatchResults.txt")(2))
    End Sub

    <Fact>
    Public Sub ProcessWithNothingSelectedSaysSo()
        Form.chkAsm.Checked = True
        Form.optSelected.Checked = True
        Form.btnProcess.PerformClick()
        Form.chkLogFile.Checked = True
        Form.btnProcess.PerformClick()
        Assert.Equal({"No part files are selected.", "No list file is selected."}, Messages)
    End Sub
End Class
