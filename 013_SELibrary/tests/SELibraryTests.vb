Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports SELibrary
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class SELibraryTests
    Implements IDisposable

    Private ReadOnly Dir As String = NewLibrary()
    Private ReadOnly LibPath As String = Dir.Replace("/", "\")
    Private ReadOnly Cad As StandIn.Application = StartCad(Dir)
    Private ReadOnly Form As frmSELibrary = Global.SELibrary.My.MyProject.Forms.frmSELibrary
    Private ReadOnly Seen As New List(Of String)
    Private Answer As Timer

    ''' <summary>Starts the program as its start does: the default form instance shows; a file dialog is answered with file.</summary>
    Private Sub Start(Optional file As String = Nothing)
        Answer = Answering(AddressOf Seen.Add, Form.OpenFileDialog1, file)
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer?.Dispose()
        Form.Dispose()
        StandIn.Application.Running = Nothing
    End Sub

    Private Sub PickTab(index As Integer)
        Form.tabData.SelectedIndex = index
        Handler("tabData_MouseUp", Form.tabData, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Sub PickRow(row As Integer)
        Form.grdData.CurrentCell = Form.grdData.Rows(row).Cells(0)
        Handler("grdData_CellMouseClick", Form.grdData, New DataGridViewCellMouseEventArgs(0, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    Private Sub Handler(name As String, ParamArray args As Object())
        GetType(frmSELibrary).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, args)
    End Sub

    ''' <summary>The active assembly's occurrences as "name=file name".</summary>
    Private Function Occurrences() As String()
        Return CType(Cad.ActiveDocument, StandIn.Document).Root.Elements("occurrence").Select(Function(o) o.@name & "=" & Path.GetFileName(o.@file)).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsATabPerPartTypeAndTheFirstTypesClasses()
        Start()
        Assert.Equal({"Fasteners", "Pins"}, Form.tabData.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
        Assert.Equal({"Hex Bolt", "Hex Nut"}, Form.cboClasses.Items.Cast(Of String)())
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Public Sub PickingATabAndAClassFillsTheGridAndPreviewsTheDrawingOrThePart()
        Start()
        PickTab(1)
        Assert.Equal({"Dowel Pin"}, Form.cboClasses.Items.Cast(Of String)())
        Form.cboClasses.SelectedIndex = 0
        Assert.Equal({"NOMINAL", "Diameter", "Length"}, Form.grdData.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))
        Assert.Equal({"3/8 x 1 3/4", "3/8", "1 3/4"}, Form.grdData.Rows(2).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))
        Assert.Equal(LibPath & "\DowelPin.dft", Form.vwrFile.Filename)
        Form.btnViewer.PerformClick()
        Assert.Equal(LibPath & "\DowelPin.par", Form.vwrFile.Filename)
    End Sub

    <Fact>
    Public Sub AMissingDrawingIsReportedAtStartAndNotPreviewed()
        File.Delete(Path.Combine(Dir, "HexNut.dft"))
        Start()
        Assert.Equal({"The file: '" & LibPath & "\HexNut.dft' was not found. Click Yes to continue, No to exit the program."}, Seen)
        Form.cboClasses.SelectedIndex = 1
        Assert.False(Form.vwrFile.Visible)
        Assert.True(Form.lblNoGraphic.Visible)
        Assert.Equal("Drawing Not Found", Form.lblNoGraphic.Text)
    End Sub

    <Fact>
    Public Sub PickingASizeNamesThePartFileToBeCreated()
        Start()
        Form.cboClasses.SelectedIndex = 0
        PickRow(1)
        Assert.Equal("File: " & LibPath & "\HexBolt_3l8-16 x 1 1l2.PAR, will be created.", Form.lblMessage.Text)
        Assert.True(Form.btnAdd.Enabled AndAlso Form.btnReplace.Enabled)
    End Sub

    <Fact>
    Public Sub AddBuildsThePartFromTheRowAndPlacesItAtTheOrigin()
        Start()
        Form.chkPlaceAtOrigin.Checked = True
        Form.cboClasses.SelectedIndex = 0
        PickRow(1)
        Form.btnAdd.PerformClick()
        Dim part As XElement = XElement.Load(Path.Combine(Dir, "HexBolt_3l8-16 x 1 1l2.PAR"))
        Assert.Equal({0.009525, 0.0381, 0.0059531}, part.Elements("variable").Select(Function(v) Math.Round(CDbl(v.@value), 7)))
        Assert.Equal({"Hex Bolt 3/8", Environment.UserName, "Fasteners"}, part.Elements("property").Select(Function(p) p.Value))
        Assert.Equal({"Old.par:1=Old.par", "HexBolt_3l8-16 x 1 1l2.PAR:1=HexBolt_3l8-16 x 1 1l2.PAR"}, Occurrences())
        Assert.Equal("Part placed.", Form.lblMessage.Text)
        Assert.Equal(1, Cad.Documents.Count)
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Public Sub AddWithoutOriginPlacesThePartThroughThePlacePartCommand()
        Start()
        Form.cboClasses.SelectedIndex = 1
        PickRow(0)
        Form.btnAdd.PerformClick()
        Assert.Equal({"Old.par:1=Old.par", "HexNut_1l4-20.PAR:1=HexNut_1l4-20.PAR"}, Occurrences())
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Public Sub AddStopsWhenTheTemplateLacksAVariable()
        ' HexBolt.par has no HeadHeight (fewer variables than columns); HexNut.par has no Thickness (a misnamed variable).
        File.WriteAllText(Path.Combine(Dir, "HexNut.par"), File.ReadAllText(Path.Combine(Dir, "HexNut.par")).Replace("""Thickness""", """Height"""))
        File.WriteAllLines(Path.Combine(Dir, "HexBolt.par"), File.ReadAllLines(Path.Combine(Dir, "HexBolt.par")).Where(Function(l) Not l.Contains("HeadHeight")))
        Start()
        Form.cboClasses.SelectedIndex = 0
        PickRow(0)
        Form.btnAdd.PerformClick()
        Form.cboClasses.SelectedIndex = 1
        PickRow(0)
        Form.btnAdd.PerformClick()
        Assert.Equal({"The file: '" & LibPath & "\HexBolt_1l4-20 x 1.PAR' has less variables than required. The part will not recompute properly. Please update the base part with the correct variables. Process ending.",
                      "The file: '" & LibPath & "\HexNut_1l4-20.PAR' could not be updated in Solid Edge. Can't continue this process."}, Seen)
        Assert.Equal({"Old.par:1=Old.par"}, Occurrences())
    End Sub

    <Fact>
    Public Sub AddTellsWhenTheCadIsNotInAnAssemblyOrNotRunning()
        Start()
        Form.cboClasses.SelectedIndex = 0
        PickRow(0)
        intVersion = 0 ' as the program starts: no CAD has told its version yet
        StandIn.Application.Running = Nothing
        Form.btnAdd.PerformClick()
        StandIn.Application.Running = Cad
        Cad.Documents.Open(Path.Combine(Dir, "Old.par"))
        Form.btnAdd.PerformClick()
        Assert.Equal({"Solid Edge Assembly must be running and an assembly loaded. Please start Solid Edge and load an assembly.",
                      "This library must be run from the Assembly environment."}, Seen)
        Assert.False(File.Exists(Path.Combine(Dir, "HexBolt_1l4-20 x 1.PAR")))
    End Sub

    <Fact>
    Public Sub AddNeedsVersion102()
        Dim install As String = Directory.CreateDirectory(Path.Combine(Dir, "install", "Program")).Parent.FullName
        File.WriteAllText(Path.Combine(install, "Program", "version.txt"), "19.0.0.1")
        Environment.SetEnvironmentVariable("STANDIN_INSTALL_DIR", install)
        Try
            Start()
            Form.cboClasses.SelectedIndex = 0
            PickRow(0)
            Form.btnAdd.PerformClick()
        Finally
            Environment.SetEnvironmentVariable("STANDIN_INSTALL_DIR", Nothing)
        End Try
        Assert.Equal({"This part library requires at least Solid Edge version 102."}, Seen)
    End Sub

    <Fact>
    Public Sub ReplaceSwapsTheSelectedOccurrenceForTheBuiltPart()
        Environment.SetEnvironmentVariable("STANDIN_SELECT", "Old.par:1")
        Try
            Start()
            Form.cboClasses.SelectedIndex = 0
            PickRow(0)
            Form.btnReplace.PerformClick()
        Finally
            Environment.SetEnvironmentVariable("STANDIN_SELECT", Nothing)
        End Try
        Assert.Equal({"HexBolt_1l4-20 x 1.PAR:1=HexBolt_1l4-20 x 1.PAR"}, Occurrences())
        Assert.Equal("Part replaced", Form.lblMessage.Text)
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Public Sub ReplaceOfAPartInASubassemblyReplacesOnlyThatOne()
        ' Top.asm gets Sub.asm:1, holding its own Old.par:1, ahead of Old.par:1; the user selects the one in Sub.asm.
        File.WriteAllText(Path.Combine(Dir, "Sub.asm"), "<document><occurrence name=""Old.par:1"" file=""Old.par""/></document>")
        Dim top As Object = Cad.ActiveDocument
        top.Root.AddFirst(New XElement("occurrence", New XAttribute("name", "Sub.asm:1"), New XAttribute("file", "Sub.asm")))
        Dim inSub As Object = top.Occurrences.Item("Sub.asm:1").OccurrenceDocument
        top.SelectSet.Add(inSub.Occurrences.Item("Old.par:1"))
        Start()
        Form.cboClasses.SelectedIndex = 0
        PickRow(0)
        Form.btnReplace.PerformClick()
        Assert.Equal({"HexBolt_1l4-20 x 1.PAR:1"}, CType(inSub.Root, XElement).Elements("occurrence").Select(Function(o) o.@name))
        Assert.Equal({"Sub.asm:1=Sub.asm", "Old.par:1=Old.par"}, Occurrences())
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Public Sub ReplaceWithNothingSelectedAsksForASelection()
        Start()
        Form.cboClasses.SelectedIndex = 0
        PickRow(0)
        Form.btnReplace.PerformClick()
        Assert.Equal({"Please select a part to be replaced first."}, Seen)
        Assert.Equal({"Old.par:1=Old.par"}, Occurrences())
    End Sub

    <Fact>
    Public Sub FileOpenReadsAnotherDataFileFromItsFolder()
        Dim other As String = Directory.CreateDirectory(Path.Combine(Dir, "other")).FullName
        File.Copy(Path.Combine(Dir, "HexNut.par"), Path.Combine(other, "Washer.par"))
        File.Copy(Path.Combine(Dir, "HexNut.dft"), Path.Combine(other, "Washer.dft"))
        File.WriteAllLines(Path.Combine(other, "Washers.dat"), {"NEW_PART", "PART_TYPE=Washers", "PART_CLASS=Flat Washer", "PART_DRAWING=Washer.dft",
                                                                "PART_TEMPLATE=Washer.par", "HEADING=NOMINAL,Diameter", "DATA=1/4,1/4", "END_PART",
                                                                "NEW_PART", "PART_TYPE=Pins", "PART_CLASS=Dowel Pin", "PART_DRAWING=Washer.dft",
                                                                "PART_TEMPLATE=Washer.par", "HEADING=NOMINAL,Diameter", "DATA=3/8,3/8", "END_PART"})
        Start(Path.Combine(other, "Washers.dat"))
        Form.mnuOpen.PerformClick()
        Assert.Equal({"Washers", "Pins"}, Form.tabData.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
        Form.cboClasses.SelectedIndex = 0
        Assert.Equal(other.Replace("/", "\") & "\Washer.dft", Form.vwrFile.Filename)
        PickTab(1)
        Form.cboClasses.SelectedIndex = 0
        Assert.Equal({"3/8", "3/8"}, Form.grdData.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Public Sub HelpShowsTheReadmeAndAboutShowsTheProgram()
        Start()
        Form.mnuHelpHelp.PerformClick()
        Form.mnuAbout.PerformClick()
        Application.DoEvents()
        Dim help As frmHelp = Global.SELibrary.My.MyProject.Forms.frmHelp
        Dim about As frmAbout = Global.SELibrary.My.MyProject.Forms.frmAbout
        ' Bare Xvfb has no window manager to activate the form, so the test raises Activated as one would.
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(help, {EventArgs.Empty})
        Assert.StartsWith("Library Manager" & vbNewLine, help.txtHelp.Text)
        Assert.StartsWith("Solid Edge Library Manager version 3.00", about.labAbout1.Text)
        help.Dispose()
        about.Dispose()
    End Sub

    <Fact>
    Public Sub FractionsAreReadAsDecimals()
        Answer = Answering(AddressOf Seen.Add)
        Assert.Equal({"1.75", "0.75", "2.5", "1"}, {"1 3/4", "3/4", "2.5", "1/0"}.Select(Function(s) SEAutomationRoutines.ConvertValues(s)))
        Assert.Equal({"One dimensional value entered contains a divide by zero, 1 will be substituted."}, Seen)
    End Sub

    <Fact>
    Public Sub FieldsAreCountedByTheirCommas()
        Assert.Equal({0, 1, 3}, {"", "NOMINAL", "a,b,c"}.Select(Function(s) CInt(ArrayRoutines.ArrayCount(s, ","))))
    End Sub

    ''' <summary>Runs the program in a child process on the library in dir; the text of each message it showed.</summary>
    Private Function RunChild(dir As String, ParamArray more As String()) As String()
        Dim info As New ProcessStartInfo("mono", String.Join(" ", {GetType(ChildProgram).Assembly.Location, dir}.Concat(more).Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(60000))
            Return output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    <Fact>
    Public Sub StartWithoutADataFileEndsWhenNoneIsChosen()
        File.Delete(Path.Combine(Dir, "Se-Library.dat"))
        Assert.Equal({"The file: ' could not be validated."}, RunChild(Dir))
    End Sub

    <Fact>
    Public Sub StartWithAnInvalidDataFileEnds()
        File.WriteAllText(Path.Combine(Dir, "Se-Library.dat"), "NEW_PART" & vbCrLf & "END_PART" & vbCrLf)
        Assert.Equal({"The file: '" & LibPath & "\Se-Library.dat is not a valid data file."}, RunChild(Dir))
    End Sub

    <Fact>
    Public Sub StartEndsWhenARowDoesNotFitTheHeading()
        File.WriteAllText(Path.Combine(Dir, "Se-Library.dat"), File.ReadAllText(Path.Combine(Dir, "Se-Library.dat")).Replace("DATA=1/4-20 x 1,1/4,1,5/32", "DATA=1/4-20 x 1,1/4,1"))
        Assert.Equal({"Hex Bolt - One part type contains different numbers of variables and dimensions,  edit the data file. Exiting Program."}, RunChild(Dir))
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Assert.Empty(RunChild(Dir, "exit"))
    End Sub

    <Fact>
    Public Sub FileOpenCancelledKeepsTheProgramRunning()
        Assert.Empty(RunChild(Dir, "open"))
    End Sub
End Class
