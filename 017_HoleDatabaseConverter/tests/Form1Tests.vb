Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports HoleDatabaseConverter
Imports Xunit

Public Class Form1Tests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own freshly created random
    ''' temp folder for inputs, outputs and the log.
    ''' </summary>
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' Texts of the message boxes the timer has closed, in the order they appeared; tests check
    ''' them with Single, Last or Skip.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop, and modal dialogs run their own loop,
    ''' so it keeps firing while a PerformClick call is blocked on a dialog and can answer it.
    ''' </summary>
    Private ReadOnly Answer As New Timer With {.Interval = 200, .Enabled = True}
    Private Form As Form1
    ' What the timer types into the open-file dialog before it accepts it.
    Private Picked As String

    ' The timer answers the modal windows: a message box is closed with its text kept, the open-file dialog
    ' gets Picked typed in, any other dialog is accepted.
    Public Sub New()
        AddHandler Answer.Tick,
            Sub()
                ' The first visible open form other than Form1 is taken as the window to answer;
                ' when none is up yet the tick does nothing.
                Dim w As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) Not TypeOf f Is Form1 AndAlso f.Visible)
                If w Is Nothing Then Return
                ' A window whose type has a non-public msgbox_text field is treated as a message
                ' box.
                Dim text As FieldInfo = w.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                ' The text is recorded and the box is closed directly, without pressing any of its
                ' buttons.
                If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(w))) : w.Close() : Return
                ' With Picked set, its text goes into the dialog's file-name box before accepting;
                ' with Picked Nothing, the dialog is accepted as it stands.
                If Picked IsNot Nothing Then Dialog("fileNameComboBox").Text = Picked
                ' The same accept path answers the folder browser used by SaveToBrowseBtn.
                w.AcceptButton.PerformClick()
            End Sub
        ' The saved output location is cleared before the first form is built, so the form starts
        ' from its default folder, which StartTakesTheHolesFolderAndSaysTheTemplateIsMissing
        ' expects.
        Global.HoleDatabaseConverter.My.Settings.sOutputLoc = ""
        Start()
    End Sub

    ' The log goes to the test's folder, not beside the test host.
    Private Sub Start()
        Form = New Form1()
        Form.Show()
        ' The field can only be set once the instance exists, so anything the form logs during
        ' construction or Show goes to the form's own default path.
        GetType(Form1).GetField("sOutputLog", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Form, Path.Combine(Dir, "Output_Log.txt"))
    End Sub

    Private Function Dialog(name As String) As ComboBox
        ' Reads the named non-public field declared on FileDialog from the form's OpenFileDialog1,
        ' giving access to the live combo box of the open dialog.
        Return CType(GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form.OpenFileDialog1), ComboBox)
    End Function

    Private Function Input(name As String, ParamArray lines As String()) As String
        ' The name may include a subfolder, which must already exist; with no lines the file is
        ' created empty.
        Dim file As String = Path.Combine(Dir, name)
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ' A cell's text, shared strings resolved.
    Private Shared Function Cell(doc As SpreadsheetDocument, sheet As String, ref As String) As String
        ' The sheet is found by its visible name to get its relationship id; First throws when no
        ' sheet has that name, which fails the test.
        Dim id As String = doc.WorkbookPart.Workbook.Descendants(Of Sheet)().First(Function(s) s.Name = sheet).Id
        ' Searches the whole worksheet for the reference, such as "D3"; a cell that was never
        ' written gives Nothing.
        Dim c As Cell = CType(doc.WorkbookPart.GetPartById(id), WorksheetPart).Worksheet.Descendants(Of Cell)().FirstOrDefault(Function(x) x.CellReference = ref)
        If c Is Nothing Then Return Nothing
        If c.DataType IsNot Nothing AndAlso c.DataType.Value = CellValues.SharedString Then
            ' A shared-string cell stores an index: a value of "2" returns the text of the third
            ' SharedStringItem.
            Return doc.WorkbookPart.SharedStringTablePart.SharedStringTable.Elements(Of SharedStringItem)().ElementAt(CInt(c.CellValue.Text)).InnerText
        End If
        ' Other cells return their stored text as is, so 0.1850 written as a number reads back as
        ' "0.185"; a cell with no value gives Nothing.
        Return c.CellValue?.Text
    End Function

    Private Function Log() As String
        ' Reads the log at the path given to the form in Start.
        Return IO.File.ReadAllText(Path.Combine(Dir, "Output_Log.txt"))
    End Function

    <Fact>
    Public Sub StartTakesTheHolesFolderAndSaysTheTemplateIsMissing()
        ' The expected folder is the Preferences folder beside the test binaries with "\Holes"
        ' appended by plain concatenation.
        Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "install", "Preferences") & "\Holes", Form.Output_Directory_TB.Text)
        Assert.True(Directory.Exists(Form.Output_Directory_TB.Text))
        Assert.StartsWith("The localized template file: ", Messages.Single())
    End Sub

    <Fact>
    Public Sub AddRefusesTheSameNameTwiceAndRemoveTakesFilesOut()
        Dim a As String = Input("A.txt"), b As String = Input("B.txt")
        Directory.CreateDirectory(Path.Combine(Dir, "sub"))
        Dim a2 As String = Input(Path.Combine("sub", "A.txt"))
        ' Several files are typed as quoted names separated by spaces.
        Picked = """" & a & """ """ & b & """"
        Form.BrowseBtn.PerformClick()
        Picked = """" & a2 & """"
        Form.BrowseBtn.PerformClick()
        ' a2 has the same file name as a, although it sits in another folder, so only a and b stay
        ' listed.
        Assert.Equal({a, b}, Form.ListBox1.Items.Cast(Of String)())
        Assert.EndsWith("as a file already in the list." & Environment.NewLine & a2 & Environment.NewLine, Messages.Last())
        Form.ListBox1.SelectedIndex = 0
        Form.RemoveBtn.PerformClick()
        Form.ListBox1.SelectedIndex = 0
        ' OnKeyUp is protected, so it is invoked through reflection to send Delete to the list box
        ' without real keyboard input.
        GetType(Windows.Forms.Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.ListBox1, {New KeyEventArgs(Keys.Delete)})
        Assert.Empty(Form.ListBox1.Items)
    End Sub

    <Fact>
    Public Sub BrowsedOutputFolderComesBackAtTheNextStart()
        ' Sets the form's non-public starting folder, so the folder browser accepted by the timer
        ' returns Dir.
        GetType(Form1).GetField("sDirectoryLocation", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Form, Dir)
        Form.SaveToBrowseBtn.PerformClick()
        Assert.Equal(Dir, Form.Output_Directory_TB.Text)
        Form.Close()
        ' Reload discards the in-memory settings and reads the saved ones, so the next Start shows
        ' Dir only if the form saved it.
        Global.HoleDatabaseConverter.My.Settings.Reload()
        Start()
        Assert.Equal(Dir, Form.Output_Directory_TB.Text)
    End Sub

    <Fact>
    Public Sub ConvertWritesTheDatabasesAndNeverOverwrites()
        ' This file holds one inch line and two metric lines, so both an _Inch and a _Metric
        ' workbook are expected from it.
        Form.ListBox1.Items.Add(Input("Threads.txt", "BeginInch", "0.25;0.1887;0.1850;1/4-20;UNC", "EndInch", "BeginMetric", "6;4.917;4.773;M6x1;ISO", "8;6.647;6.466;M8x1.25;ISO", "EndMetric"))
        Form.ListBox1.Items.Add(Input("Pipes.txt", "BeginInch", "BeginTaperPipe", "0.540;0.2639;0.3635;0.2610;0.0401;NPT;NPT;NPTF", "EndTaperPipe",
                                      "0.25;0.1887;0.1850;1/4-20;UNC", "BeginStraightPipe", "0.405;0.3339;0.3339;1/8;NPSC", "EndStraightPipe", "EndInch",
                                      "BeginMetric", "6;4.917;4.773;M6x1;ISO", "EndMetric"))
        Form.Output_Directory_TB.Text = Dir
        Form.ProcessBtn.PerformClick()
        ' The counts are per input file, not per workbook written.
        Assert.Equal("Passed: 2" & Environment.NewLine & "Failed: 0", Messages.Last())
        Using doc As SpreadsheetDocument = SpreadsheetDocument.Open(Path.Combine(Dir, "Threads_Metric.xlsx"), False)
            Assert.Equal({"Information", "Units", "Simple", "Threaded", "Counterbore", "Countersink"}, doc.WorkbookPart.Workbook.Descendants(Of Sheet)().Select(Function(s) s.Name.Value))
            Assert.Equal("mm", Cell(doc, "Units", "A1"))
            ' The M8 line lands on row 3 of Threaded, with its number, type, standard, size and
            ' diameter in columns A to E.
            Assert.Equal({"1", "Standard Thread", "ISO", "M8x1.25", "8"}, {"A", "B", "C", "D", "E"}.Select(Function(c) Cell(doc, "Threaded", c & "3")))
            Assert.Equal({"6", "8"}, {"D2", "D3"}.Select(Function(r) Cell(doc, "Simple", r)))
        End Using
        Using doc As SpreadsheetDocument = SpreadsheetDocument.Open(Path.Combine(Dir, "Pipes_Inch.xlsx"), False)
            Assert.Equal("inch", Cell(doc, "Units", "A1"))
            ' The inch rows keep file order: taper pipe is numbered 3, standard thread 1 and
            ' straight pipe 2, and "0.540" reads back as "0.54".
            Assert.Equal({"3", "Tapered Pipe Thread", "0.54", "1", "Standard Thread", "1/4-20", "2", "Straight Pipe Thread", "1/8"},
                         {"A2", "B2", "I2", "A3", "B3", "D3", "A4", "B4", "D4"}.Select(Function(r) Cell(doc, "Threaded", r)))
        End Using
        Using doc As SpreadsheetDocument = SpreadsheetDocument.Open(Path.Combine(Dir, "Pipes_Metric.xlsx"), False)
            Assert.Equal({"1", "M6x1"}, {"A2", "D2"}.Select(Function(r) Cell(doc, "Threaded", r)))
        End Using
        ' The second run uses the same files and output folder, so every workbook already exists
        ' and both inputs fail.
        Form.ProcessBtn.PerformClick()
        Assert.Equal("Passed: 0" & Environment.NewLine & "Failed: 2", Messages.Last())
        Assert.Contains("Threads_Inch.xlsx: File already exists.", Log())
    End Sub

    <Fact>
    Public Sub ConvertGoesOnAfterAFileThatCannotBeRead()
        ' Gone.txt is never created, so reading it fails.
        Form.ListBox1.Items.Add(Path.Combine(Dir, "Gone.txt"))
        Dim good As String = Input("Good.txt", "BeginInch", "0.25;0.1887;0.1850;1/4-20;UNC", "EndInch")
        Form.ListBox1.Items.Add(good)
        Form.Output_Directory_TB.Text = Dir
        Form.ProcessBtn.PerformClick()
        Assert.Equal("Passed: 1" & Environment.NewLine & "Failed: 1", Messages.Last())
        Assert.Contains("Gone.txt: Problem writing out the modified file.", Log())
        ' The readable file logs no problem line, so the run went on past the failed one.
        Assert.DoesNotContain(good & ": Problem", Log())
    End Sub

    <Fact>
    Public Sub ConvertReadsDotDecimalsUnderACommaCulture()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' German formatting uses a comma as the decimal separator; the Finally restores the
        ' culture even if processing throws, so later code on this thread is not affected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Form.ListBox1.Items.Add(Input("Threads.txt", "BeginInch", "0.25;0.1887;0.1850;1/4-20;UNC", "EndInch"))
            Form.Output_Directory_TB.Text = Dir
            Form.ProcessBtn.PerformClick()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Using doc As SpreadsheetDocument = SpreadsheetDocument.Open(Path.Combine(Dir, "Threads_Inch.xlsx"), False)
            ' "0.1850" must be read with a dot as the decimal separator under de-DE and written
            ' back as 0.185.
            Assert.Equal({"0.25", "0.1887", "0.185", "0.25"}, {"E2", "G2", "H2"}.Select(Function(r) Cell(doc, "Threaded", r)).Append(Cell(doc, "Simple", "D2")))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertFailsFilesOfWrongOrderFieldsOrEnd()
        ' Each file is checked from its own start: NoEnd's open BeginMetric does not reach Order.
        Form.ListBox1.Items.Add(Input("NoEnd.txt", "BeginMetric", "6;4.917;4.773;M6x1;ISO"))
        Form.ListBox1.Items.Add(Input("Order.txt", "EndInch"))
        ' The fields are separated by spaces rather than semicolons, so the line is rejected.
        Form.ListBox1.Items.Add(Input("Fields.txt", "0.25 1/4-20 UNC"))
        Form.Output_Directory_TB.Text = Dir
        Form.ProcessBtn.PerformClick()
        Assert.Equal("Passed: 0" & Environment.NewLine & "Failed: 3", Messages.Last())
        Dim text As String = Log()
        Assert.Contains("Order.txt: File Invalid - There is a EndInch at the begining of the file.", text)
        Assert.Contains("Fields.txt: File Invalid - The following line is invalid: 0.25 1/4-20 UNC", text)
        Assert.Contains("NoEnd.txt: File Invalid - It doesn't end with either EndInch or EndMetric.", text)
        ' No workbook is written for a file that fails.
        Assert.Empty(Directory.GetFiles(Dir, "*.xlsx"))
    End Sub

    <Fact>
    Public Sub ConvertNeedsFilesAndAnOutputFolder()
        Form.ProcessBtn.PerformClick()
        Form.ListBox1.Items.Add(Input("A.txt"))
        ' A single space counts as no output folder.
        Form.Output_Directory_TB.Text = " "
        Form.ProcessBtn.PerformClick()
        ' Skip(1) drops the startup template message, leaving one message from each click.
        Assert.Equal({"You need to provide file(s) to be converted.", "You need to provide an output dirctory."}, Messages.Skip(1))
    End Sub

    <Fact>
    Public Sub ViewLogStartsNotepadOnTheLog()
        ' Five levels up from the test binaries to stubs/tools; putting it first on PATH makes a
        ' program there start when the form launches notepad.
        Dim tools As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "tools"))
        Environment.SetEnvironmentVariable("PATH", tools & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Form.ListBox1.Items.Add(Input("A.txt"))
        Form.Output_Directory_TB.Text = Dir
        Form.ProcessBtn.PerformClick()
        Form.ViewLogBtn.PerformClick()
        Dim viewer As Diagnostics.Process = Nothing
        ' Polls up to 50 times at 100 ms, about five seconds, while the viewer process starts.
        For i As Integer = 1 To 50
            viewer = Diagnostics.Process.GetProcesses().FirstOrDefault(Function(p) Viewing(p.Id, Path.Combine(Dir, "Output_Log.txt")))
            If viewer IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(viewer)
        ' Killing the viewer keeps it from outliving the test.
        viewer.Kill()
    End Sub

    ' Whether the process is the notepad stand-in's viewer showing the file.
    Private Shared Function Viewing(id As Integer, file As String) As Boolean
        Try
            ' A Linux /proc cmdline holds the arguments separated by NUL characters; a process
            ' that exits before it is read raises IOException, counted as no match.
            Dim args As String() = IO.File.ReadAllText("/proc/" & id & "/cmdline").Split(ChrW(0))
            Return args(0).EndsWith("xmessage") AndAlso args.Contains(file)
        Catch ex As IOException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is disposed first, so it stops ticking before the form goes away.
        Answer.Dispose()
        Form.Dispose()
    End Sub
End Class
