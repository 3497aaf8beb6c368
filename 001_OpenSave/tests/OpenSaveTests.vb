Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Microsoft.Win32
Imports Xunit

Public Class OpenSaveTests
    Implements IDisposable
    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
    Private ReadOnly Messages As New List(Of String)
    Private WithEvents Answer As New Timer With {.Interval = 200, .Enabled = True}

    ''' <summary>Records and closes each message box; accepts the folder dialog.</summary>
    Private Sub Answer_Tick(sender As Object, e As EventArgs) Handles Answer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            ElseIf f.AcceptButton IsNot Nothing Then
                f.AcceptButton.PerformClick()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Dispose()
    End Sub

    ''' <summary>The form as it starts beside a running CAD that has no documents open, or with no CAD running.</summary>
    Private Shared Function NewForm(Optional running As Boolean = True) As Global.OpenSave.OpenSave
        If StandIn.Application.Running IsNot Nothing Then StandIn.Application.Running.Quit()
        If running Then Environment.SetEnvironmentVariable("STANDIN_OPEN_DOCUMENTS", Path.PathSeparator)
        Dim form As New Global.OpenSave.OpenSave()
        form.Show()
        Environment.SetEnvironmentVariable("STANDIN_OPEN_DOCUMENTS", Nothing)
        Return form
    End Function

    Private Shared Sub Browse(form As Global.OpenSave.OpenSave, folder As String)
        form.FolderBrowserDialog1.SelectedPath = folder
        form.btnBrowse.PerformClick()
    End Sub

    ''' <summary>A copy of the sample documents, Locked.par read-only.</summary>
    Private Shared Function Samples() As String
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        For Each f As String In Directory.GetFiles(Path.Combine(Root, "stubs", "samples", "OpenSave"))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        File.SetAttributes(Path.Combine(dir, "Locked.par"), FileAttributes.ReadOnly)
        Return dir
    End Function

    Private Shared Function Process(form As Global.OpenSave.OpenSave) As String
        form.btnProcess.PerformClick()
        Return File.ReadAllText(form.txtLogFile.Text)
    End Function

    ''' <summary>Runs the form in a child process; returns the message boxes it printed.</summary>
    Private Shared Function Child(name As String, value As String, Optional folder As String = "") As String
        Dim info As New ProcessStartInfo("mono", """" & GetType(OpenSaveTests).Assembly.Location & """ """ & folder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables(name) = value
        Using p As Diagnostics.Process = Diagnostics.Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    <Fact>
    Public Sub StartTicksPartAndSheetMetalAndListsTheProgramFolder()
        Dim form As Global.OpenSave.OpenSave = NewForm()
        Assert.True(form.chkPart.Checked And form.chkSheetmetal.Checked And Not form.chkAssembly.Checked)
        Assert.Equal(Application.StartupPath, form.lstPath.Items(0))
        Assert.Equal("No files found, select options or browse to new location", form.txtStatus.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub StartEndsWhileTheCadHasDocumentsOpen()
        Assert.Equal("You must close all open Solid Edge documents before running this utility." & vbLf,
                     Child("STANDIN_OPEN_DOCUMENTS", Path.Combine(Root, "stubs", "samples", "OpenSave", "Shaft.par")))
    End Sub

    <Fact>
    Public Sub StartEndsWithoutTheCadsPath()
        Assert.Equal("Unable to determine the path for Solid Edge" & vbLf, Child("STANDIN_INSTALL_DIR", Path.GetTempPath() & "none"))
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Assert.Equal("", Child("STANDIN_OPEN_DOCUMENTS", Path.PathSeparator, "exit"))
    End Sub

    <Fact>
    Public Sub BrowseListsTheTickedTypesOfTheFolderAndThenOfItsSubfoldersAndASelectionNarrowsTheRun()
        Dim dir As String = Samples()
        Directory.CreateDirectory(Path.Combine(dir, "Old"))
        File.Copy(Path.Combine(dir, "Shaft.par"), Path.Combine(dir, "Old", "Pin.par"))
        Dim form As Global.OpenSave.OpenSave = NewForm()
        Browse(form, dir)
        Assert.Equal({"Bracket.par", "Cover.psm", "Locked.par", "Released.par", "Shaft.par"}, form.lstFiles.Items.Cast(Of String)().OrderBy(Function(f) f))
        ' Only the selected file is processed.
        form.lstFiles.SetSelected(form.lstFiles.Items.IndexOf("Cover.psm"), True)
        Dim log As String = Process(form)
        Assert.Contains(dir & "/Cover.psm", log)
        Assert.DoesNotContain("Shaft.par", log)
        form.chkSheetmetal.Checked = False
        form.chkAssembly.Checked = True
        Assert.Equal({"Bracket.par", "Frame.asm", "Locked.par", "Released.par", "Shaft.par", "Sub.asm"}, form.lstFiles.Items.Cast(Of String)().OrderBy(Function(f) f))
        form.optAllFiles.Checked = True
        Assert.Contains("Old" & Path.DirectorySeparatorChar & "Pin.par", form.lstFiles.Items.Cast(Of String)())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub ProcessLogsAndSavesEachTypeOfDocument()
        Dim dir As String = Samples()
        Dim form As Global.OpenSave.OpenSave = NewForm(False)
        Browse(form, dir)
        form.chkAssembly.Checked = True
        form.chkDraft.Checked = True
        form.chkWeldment.Checked = True
        form.chkUpdateDV.Checked = True
        form.chkProcessReleased.Checked = False
        form.chkGroundParts.Checked = True
        Dim log As String = Process(form)
        Assert.Empty(Messages)
        Assert.Equal("Finished processing.", form.txtStatus.Text)
        For Each line As String In {"Top Level Assemblies" & vbLf & dir & "\Frame.asm" & vbLf & vbLf,
                                    "Locked.par" & vbLf & "   The file is read only.",
                                    "***Document is either released, baselined, or obselete and was not processed. > " & dir & "\Released.par",
                                    "Bracket.par" & vbLf & "   Number of Failed Features = 1" & vbLf & "     Hole 1, the hole's face is gone" & vbLf &
                                    "   Number of Warned Features = 1" & vbLf & "     Round 1, an edge of the round changed",
                                    "Frame.asm" & vbLf & "   Bracket.par:1> Moved or rotated from original position." & vbLf &
                                    Space(18) & "Part's existing relationships have been deleted and ",
                                    "Sub.asm" & vbLf & "   Processed Successfully",
                                    "Broken Link.  Can not find : " & dir & "/OldFrame.asm" & vbLf & "   Number of Failed Features = 1",
                                    "The configuration file for '" & dir & "/Sub.asm' is missing.",
                                    "Document '" & dir & "/Gone.par' referenced by drawing view 'Detail' is not accessible.",
                                    "Number of dimensions where value changed> 1"}
            Assert.Contains(line.Replace(vbLf, vbCrLf), log)
        Next
        Assert.Contains("override=""**Value Changed**""", File.ReadAllText(Path.Combine(dir, "Frame.dft")))
        Dim frame As XElement = XElement.Load(Path.Combine(dir, "Frame.asm"))
        Assert.Equal({"Ground 1", "Ground 2", "Ground 3"}, frame.Elements("relation").Select(Function(r) CStr(r.Attribute("name"))))
        Assert.Equal("Bracket.par:1", CStr(frame.Elements("relation").Last().Attribute("occurrence")))
    End Sub
    <Fact>
    Public Sub ProcessStopsBeforeAnyFileWhenTheStylesAreMissingTheLogIsKeptOrCannotBeWritten()
        Dim form As Global.OpenSave.OpenSave = NewForm()
        Browse(form, Samples())
        form.chkUpdate3DStyles.Checked = True
        form.btnProcess.PerformClick()
        form.chkUpdate3DStyles.Checked = False
        File.WriteAllText(form.txtLogFile.Text, "kept")
        form.btnProcess.PerformClick()
        Dim kept As String = form.txtLogFile.Text
        form.txtLogFile.Text = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "x.log")
        form.btnProcess.PerformClick()
        Assert.Equal({Application.StartupPath & "\SourceStyles.asm: File missing, cannot update 3D Styles.",
                      kept & " exists.  Do you want to overwrite it?",
                      "Error opening specified logfile: '" & form.txtLogFile.Text & "'" & vbCr & "Make sure you have write access"}, Messages)
        Assert.Equal("kept", File.ReadAllText(kept))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub UpdateReleasedSavesAReleasedDocumentWithTheSourceStyles()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllText(Path.Combine(dir, "Released.par"), "<document><property set=""ExtendedSummaryInformation"" name=""Status"">3</property>" &
                          "<viewstyle name=""Default""><light cone=""2.3561945"" /></viewstyle></document>")
        Dim app As New StandIn.Application()
        Dim debug As String = app.RegistryPath & "\Debug"
        app.Quit()
        Dim log As String = Child("STANDIN_OPEN_DOCUMENTS", Path.PathSeparator, dir)
        Assert.Contains("Released/baselined/obselete/in work document was saved > " & dir & "\Released.par", log)
        Dim doc As XElement = XElement.Load(Path.Combine(dir, "Released.par"))
        Assert.Equal({"Default", "High Quality", "Rendering"}, doc.Elements("viewstyle").Select(Function(v) CStr(v.Attribute("name"))))
        Assert.Equal("0.4", CStr(doc.Elements("viewstyle").First().Attribute("ambientred")))
        Assert.Equal({"0.53", "0.9"}, doc.Elements("viewstyle").First().Elements("light").Select(Function(l) CStr(l.Attribute("red"))))
        ' The override that let the released document open is taken back at the end.
        Assert.Null(Registry.CurrentUser.OpenSubKey(debug).GetValue("DocMgmt_OverrideStatusCheckForFileAccess"))
    End Sub

    <Fact>
    Public Sub ProcessLeavesOutEachAssemblyThatAnotherUsesAndLogsADocumentWithoutStatus()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.Copy(Path.Combine(Root, "stubs", "samples", "OpenSave", "Sub.asm"), Path.Combine(dir, "Sub.asm"))
        ' Both occurrences on one line, and no Status property.
        File.WriteAllText(Path.Combine(dir, "Top.asm"), "<document><occurrence name=""Sub.asm:1"" file=""Sub.asm"" /><occurrence name=""Pin.par:1"" file=""Pin.par"" /></document>")
        Dim form As Global.OpenSave.OpenSave = NewForm()
        Browse(form, dir)
        form.chkAssembly.Checked = True
        Dim log As String = Process(form)
        Assert.Contains("Top Level Assemblies" & vbCrLf & dir & "\Top.asm" & vbCrLf & vbCrLf, log)
        Assert.Contains("was not processed. > " & dir & "\Top.asm", log)
        Assert.Equal("Finished processing.", form.txtStatus.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub LogDifferencesComparesEachTopLevelAssemblyWithItsFirstPass()
        Dim dir As String = Samples()
        File.Copy(Path.Combine(dir, "Frame.asm"), Path.Combine(dir, "Frame2.asm"))
        Dim form As Global.OpenSave.OpenSave = NewForm()
        Browse(form, dir)
        form.chkPart.Checked = False
        form.chkSheetmetal.Checked = False
        form.chkAssembly.Checked = True
        Dim log As String = Process(form)
        For Each name As String In {"Frame.asm", "Frame2.asm"}
            Assert.Contains(name & vbCrLf & "   Bracket.par:1> Moved or rotated from original position.", log)
        Next
        form.Dispose()
    End Sub

    <Fact>
    Public Sub WeldmentLogListsEachModelsOwnFeaturesAndAModelWithoutAssemblyWeldment()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllText(Path.Combine(dir, "Two.pwd"), "<document><property set=""ExtendedSummaryInformation"" name=""Status"" id=""7"">0</property>" &
                          "<link file="""" /><link file=""Old.asm"" /><feature name=""Groove Weld 1"" status=""igFeatureFailed"" message=""gone"" /></document>")
        Dim form As Global.OpenSave.OpenSave = NewForm()
        Browse(form, dir)
        form.chkPart.Checked = False
        form.chkSheetmetal.Checked = False
        form.chkWeldment.Checked = True
        Dim log As String = Process(form)
        Assert.Equal(2, log.Split({"Number of Failed Features = 1" & vbCrLf & "     Groove Weld 1, gone" & vbCrLf}, StringSplitOptions.None).Length - 1)
        Assert.Equal(1, log.Split({"Broken Link."}, StringSplitOptions.None).Length - 1)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub AFailedSaveStopsTheRunAndClosesTheLog()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim shaft As String = Path.Combine(dir, "Shaft.par")
        File.Copy(Path.Combine(Root, "stubs", "samples", "OpenSave", "Shaft.par"), shaft)
        ' Immutable: it reads as writable, but not even root can save it.
        Diagnostics.Process.Start("chattr", "+i " & shaft).WaitForExit()
        Dim form As Global.OpenSave.OpenSave = NewForm()
        Browse(form, dir)
        Try
            Assert.Contains("Top Level Assemblies", Process(form))
        Finally
            Diagnostics.Process.Start("chattr", "-i " & shaft).WaitForExit()
        End Try
        Assert.Equal({"Error attempting to save document" & vbCr & "Make sure you have write access"}, Messages)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub InsightListsAndProcessesTheVaultDocumentsOfTheSearchScope()
        Dim vault As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim library As String = Directory.CreateDirectory(Path.Combine(vault, "pdm", "Library")).FullName
        File.Copy(Path.Combine(Root, "stubs", "samples", "OpenSave", "Shaft.par"), Path.Combine(library, "Shaft.par"))
        File.WriteAllLines(Path.Combine(vault, "SearchScope.txt"), {"[Scope]", "http://pdm/Library"})
        Environment.SetEnvironmentVariable("STANDIN_VAULT_DIR", vault)
        Dim form As Global.OpenSave.OpenSave = NewForm()
        Registry.CurrentUser.CreateSubKey(StandIn.Application.Running.RegistryPath & "\Global").SetValue("Searchscope", Path.Combine(vault, "SearchScope.txt"))
        File.Copy(Path.Combine(Root, "stubs", "samples", "OpenSave", "Cover.psm"), Path.Combine(library, "Cover.psm"))
        form.chkInsight.Checked = True
        Assert.Equal({"http://pdm/Library"}, form.lstPath.Items.Cast(Of String)())
        Assert.Equal({Path.Combine(library, "Shaft.par"), Path.Combine(library, "Cover.psm")}, form.lstFiles.Items.Cast(Of String)())
        form.chkSheetmetal.Checked = False
        Assert.False(form.btnProcess.Enabled)
        form.btnUpdateFiles.PerformClick()
        Assert.Equal({Path.Combine(library, "Shaft.par")}, form.lstFiles.Items.Cast(Of String)())
        Assert.Contains("Part/Sheetmetal Document> " & Path.Combine(library, "Shaft.par"), Process(form))
        ' Browse to a scope file of two scopes: Update File List searches both.
        Dim other As String = Directory.CreateDirectory(Path.Combine(vault, "pdm", "Other")).FullName
        File.Copy(Path.Combine(library, "Shaft.par"), Path.Combine(other, "Pin.par"))
        File.WriteAllLines(Path.Combine(vault, "Two.txt"), {"http://pdm/Library", "http://pdm/Other"})
        Dim name As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form.OpenFileDialog1), ComboBox)
        Using t As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler t.Tick, Sub() name.Text = Path.Combine(vault, "Two.txt")
            form.btnBrowse.PerformClick()
        End Using
        form.chkSheetmetal.Checked = True
        form.btnUpdateFiles.PerformClick()
        Assert.Equal({Path.Combine(library, "Shaft.par"), Path.Combine(other, "Pin.par"), Path.Combine(library, "Cover.psm")}, form.lstFiles.Items.Cast(Of String)())
        Environment.SetEnvironmentVariable("STANDIN_VAULT_DIR", Nothing)
    End Sub

    <Fact>
    Public Sub StopEndsTheRunAfterTheCurrentFileOfACadStartedForIt()
        Dim form As Global.OpenSave.OpenSave = NewForm(False)
        Browse(form, Samples())
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub() If form.btnExit.Text = "Stop" Then t.Stop() : form.btnExit.PerformClick()
        Dim log As String = Process(form)
        Assert.Equal({"Processing aborted."}, Messages)
        Assert.Equal("Exit", form.btnExit.Text)
        Assert.InRange(log.Split({"Document> "}, StringSplitOptions.None).Length - 1, 0, 3)
    End Sub
End Class
