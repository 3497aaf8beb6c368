' Main window of a part library that reads a data file of part families, lets the user pick a type
' tab, a class and a size row, and then builds that part and places or replaces it in the Solid
' Edge assembly. Startup and the Open menu both fill shared module state (strGlobalPath,
' strDataFile, SEData) before SetupDialog and AddData fill the controls. Picking a class sets
' intCurrentPartID. Clicking a grid row then fills SECurrent, which the Add and Replace buttons
' hand to SEConnect, SEBuildPart and the placement code.
Imports SELibrary.Globals
Imports SELibrary.LoadRoutines
Imports SELibrary.GetRoutines
Imports SELibrary.LibraryRoutines
Imports SELibrary.SEAutomationRoutines
Imports SELibrary.ShowRoutines
Imports SELibrary.CheckRoutines

Friend Class frmSELibrary
    Inherits System.Windows.Forms.Form

    Private Sub frmSELibrary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim intPos As Integer
        Dim intReturn As Short

        ' If the INI file holding the library folder cannot be read, nothing else can be found, so
        ' the program ends at once.
        If GetRoutines.GetGlobalPath() = ER_FATALERROR Then
            MsgBox("An error was encountered reading the INI file: 'Se-Library.dat'.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            End
        End If

        ' When no data file is found, the user picks one. Its folder becomes strGlobalPath and is
        ' written as the single line of the INI file, so later runs start there.
        If CheckRoutines.CheckDatFile() = ER_FILENOTFOUND Then
            Me.OpenFileDialog1.Filter = "dat files (*.dat)|*.dat|All files (*.*)|*.*"
            Me.OpenFileDialog1.InitialDirectory = strGlobalPath
            Me.OpenFileDialog1.FileName = ""
            Me.OpenFileDialog1.Title = "Define SELibrary.dat file"
            Me.OpenFileDialog1.ShowDialog()
            strDataFile = Me.OpenFileDialog1.FileName.Replace("/", "\")
            ' Scans backwards for the last backslash; for "C:\Lib\SE-Library.dat" (length 21) it
            ' stops at intPos 14, character index 6, giving strGlobalPath "C:\Lib" with no
            ' trailing backslash.
            For intPos = 0 To strDataFile.Length() - 1
                If strDataFile.Substring(strDataFile.Length() - 1 - intPos, 1) = "\" Then
                    strGlobalPath = strDataFile.Substring(0, strDataFile.Length() - 1 - intPos)
                    FileOpen(1, strINIFile, OpenMode.Output)
                    PrintLine(1, strGlobalPath)
                    FileClose(LO_OPEN)
                    Exit For
                End If
            Next intPos
        End If

        ' Both validation failures end the program, because the later reads assume a well-formed
        ' data file.
        intReturn = CheckValidDat(strDataFile)
        If intReturn = ER_VALIDFAIL Then
            MsgBox("The file: '" & strDataFile & " could not be validated.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            End
        ElseIf intReturn = ER_INVALIDDAT Then
            MsgBox("The file: '" & strDataFile & " is not a valid data file.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            End
        End If

        If GetRoutines.GetData() <> ER_NOERROR Then
            ' It would be a programming error if this happens.
            MsgBox("An unexpected error was encountered reading the data file: 'Se-Library.dat'. Un-install and re-install this utility. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            End
        End If
        ' Captions are set and the form is shown before AddData fills the lists from SEData.
        SetupDialog()
        Me.Visible = True
        AddData()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Resets every caption, the viewer and the message label to their start state. It is run again
    ''' after a new data file is opened.
    ''' </summary>
    Public Sub SetupDialog()

        Dim intTop As Short
        Dim intLeft As Short
        Dim intWidth As Short
        Dim intHeight As Short

        On Error Resume Next

        intTop = Me.vwrFile.Top()
        intLeft = Me.vwrFile.Left()
        intWidth = Me.vwrFile.Width()
        intHeight = Me.vwrFile.Height()

        Me.btnViewer.Text = "Show Part"
        Me.vwrFile.Visible = True
        Me.Text = "Solid Edge Library Manager"
        Me.btnExit.Text = "&Exit"
        Me.btnAdd.Text = "&Add"
        Me.btnReplace.Text = "&Replace"
        Me.chkProperties.Text = "Edit part properties at creation"
        Me.chkPlaceAtOrigin.Text = "Place part at assembly origin"
        Me.lblNoGraphic.Text = ""
        Me.lblNoGraphic.Visible = False
        Me.mnuFile.Text = "&File"
        Me.mnuOpen.Text = "&Open"
        Me.mnuExit.Text = "&Exit"
        Me.mnuHelp.Text = "&Help"
        Me.mnuAbout.Text = "&About"
        Me.mnuHelpHelp.Text = "Help"
        Me.lblMessage.Text = ""

        ' Keeps the window above the Solid Edge window. DoEvents lets it repaint before the slower
        ' data loading that follows.
        Me.TopMost = True
        Application.DoEvents()

    End Sub

    Private Sub tabData_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles tabData.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000

        On Error Resume Next

        ' SelectedIndex counts from the first visible tab, so intFirstTab is added to turn it into
        ' the type ID used in SEData; first tab 3 and selected index 1 give type 4.
        intCurrentTab = intFirstTab + Me.tabData.SelectedIndex()

        ' The class combo is reloaded for the new type. A fatal result is not acted on here.
        If LoadClassList() = ER_FATALERROR Then
        End If
        lblMessage.Text = ""

        Exit Sub
    End Sub

    Private Sub cboClasses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClasses.SelectedIndexChanged
        Dim intChoice As Short
        Dim el As Short
        Dim intPartID As Short

        On Error Resume Next

        ' Finds the first SEData entry of the current type and adds the combo's selected index to
        ' it. This only works if entries of one type sit next to each other in SEData in combo
        ' order; a first match at 4 with item 2 selected gives part 6.
        For el = LBound(SEData) To UBound(SEData) - 1
            If SEData(el).TypeID = intCurrentTab Then
                intChoice = el
                intTypeID = SEData(el).TypeID
                intPartID = SEData(el).PartID
                intCurrentPartID = cboClasses.SelectedIndex + intChoice
                Exit For
            End If
        Next el
        ' The grid and the picture follow the chosen part. Add and Replace stay disabled until a
        ' size row is clicked and SECurrent is filled.
        LoadGrid(intCurrentPartID)
        If ShowGraphic(intCurrentPartID) = ER_FATALERROR Then
        End If

        lblMessage.Text = ""
        btnAdd.Enabled = False
        btnReplace.Enabled = False
    End Sub


    Private Sub btnViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewer.Click

        On Error Resume Next

        ' The caption is switched before ShowGraphic is called for the same part ID, so each click
        ' swaps between the two views.
        If btnViewer.Text = "Show Part" Then
            btnViewer.Text = "Show Drawing"
            If ShowGraphic(intCurrentPartID) = ER_FILENOTFOUND Then
                Exit Sub
            End If
        Else
            btnViewer.Text = "Show Part"
            If ShowGraphic(intCurrentPartID) = ER_FILENOTFOUND Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns the clicked grid row into SECurrent, the size set and file names that the build and
    ''' place steps use.
    ''' </summary>
    Private Sub grdData_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseClick
        Dim i As Short
        Dim intCount As Short
        Dim strFileName As String
        Dim intIndex As Short
        Dim strPartPath As String
        Dim strSearch As String
        Dim pkvSizes As System.Collections.Generic.KeyValuePair(Of String, String)
        Dim intPos As Short


        ' Returns the current row index.
        On Error Resume Next

        intIndex = Me.grdData.CurrentRow.Index
        ' Size keys start with a one-based row number followed by an underscore, so grid row 2
        ' searches for keys beginning with "3_".
        strSearch = CStr(intIndex + 1)

        ' ReDim sets the upper bound to ColumnCount, which gives one more slot than there are
        ' columns.
        ReDim SECurrent.Variables(Me.grdData.ColumnCount)
        ReDim SECurrent.Sizes(Me.grdData.ColumnCount)

        i = -1

        intCount = SEData(intCurrentPartID).VariableCount

        For Each pkvSizes In SEData(intCurrentPartID).Sizes
            ' Finds the first underscore. If a key has none, intPos ends at the key length and the
            ' whole key is compared.
            For intPos = 0 To pkvSizes.Key.Length - 1
                If pkvSizes.Key.Substring(intPos, 1) = "_" Then
                    Exit For
                End If
            Next intPos

            ' Matching values are taken in dictionary order and paired by position with the part's
            ' variable names. Collection stops once VariableCount values are taken.
            If pkvSizes.Key.Substring(0, intPos) = strSearch Then
                i = i + 1
                SECurrent.Sizes(i) = pkvSizes.Value
                SECurrent.Variables(i) = SEData(intCurrentPartID).Variables(i)
                If i = intCount - 1 Then Exit For
            End If
        Next

        ' The file name comes from the chosen sizes, and the first size doubles as the member
        ' name.
        strFileName = GetRoutines.GetFileName(intCurrentPartID, SECurrent.Sizes)
        strPartPath = strGlobalPath & strFileName

        SECurrent.MemberName = SECurrent.Sizes(0)
        SECurrent.ChildName = strFileName
        SECurrent.ParentName = SEData(intCurrentPartID).BasePart

        ' An existing file will not be built again, so its properties cannot be edited at creation
        ' and that option is disabled.
        If Dir(strPartPath).Length > 0 Then
            lblMessage.Text = "File: " & strPartPath & ", Found."
            chkProperties.Enabled = False
        Else
            lblMessage.Text = "File: " & strPartPath & ", will be created."
            chkProperties.Enabled = True
        End If
        btnAdd.Enabled = True
        btnReplace.Enabled = True
    End Sub

    Private Sub mnuHelpHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpHelp.Click
        Dim strReadMeFile As String

        On Error Resume Next
        ' The readme is looked for in the library folder. The backslash is added because
        ' strGlobalPath is stored without one.
        strReadMeFile = strGlobalPath & "\readme.txt"
        If CheckForFile(strReadMeFile) = ER_FILENOTFOUND Then
            MsgBox("The file: '" & strReadMeFile & "' was not found.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            Exit Sub
        End If
        frmHelp.TopMost = True
        frmHelp.Show()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        On Error Resume Next
        frmAbout.Show()
        frmAbout.TopMost = True
        frmAbout.ShowDialog()
    End Sub


    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Dim intPos As Short
        Dim intReturn As Short
        Dim strChar As String

        ' Unlike startup, choosing a file here does not rewrite the INI file, so the next run
        ' starts from the saved folder.
        Me.OpenFileDialog1.Filter = "Data Files (*.DAT)|*.DAT"
        Me.OpenFileDialog1.FileName = "SE-Library.dat"
        ' A cancelled dialog keeps the data file already loaded.
        If Me.OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        strDataFile = Me.OpenFileDialog1.FileName.Replace("/", "\")

        intReturn = CheckValidDat(strDataFile)
        If intReturn = ER_VALIDFAIL Then
            MsgBox("The file: '" & strDataFile & " could not be validated.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            End
        ElseIf intReturn = ER_INVALIDDAT Then
            MsgBox("The file: '" & strDataFile & " is not a valid data file.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            End
        End If

        ' Cleared first, so a name with no backslash leaves the folder empty instead of keeping
        ' the old one.
        strGlobalPath = ""

        For intPos = strDataFile.Length() - 1 To 0 Step -1
            strChar = strDataFile.Substring(intPos, 1)
            If strDataFile.Substring(intPos, 1) = "\" Then
                strGlobalPath = strDataFile.Substring(0, intPos)
                Exit For
            End If
        Next intPos

        ' All part data is reloaded from the new file, then the dialog is reset and refilled in
        ' the same order as at startup.
        If GetRoutines.GetData() <> ER_NOERROR Then
            ' It would be a programming error if this happens.
            MsgBox("An unexpected error was encountered reading the data file: 'Se-Library.dat'. Un-install and re-install this utility. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            End
        End If
        SetupDialog()
        AddData()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        On Error Resume Next
        ' The Solid Edge reference is released before the program ends.
        objApp = Nothing
        End
    End Sub

    Private Sub grdData_CellDblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdData.CellDoubleClick
        On Error Resume Next
        ' A double-click reuses the Add path with the SECurrent set by the row click.
        btnAdd_Click(btnAdd, New System.EventArgs())
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        On Error Resume Next
        Dim intReturn As Short
        Dim objPlaced As Object
        Dim objDoc As SolidEdgeAssembly.AssemblyDocument
        Dim strPartPath As String = Nothing

        Cursor.Current = Cursors.WaitCursor
        Me.lblMessage.Text = "Connecting to Solid Edge, please wait..."

        ' Connects to the running Solid Edge session and checks for an open assembly. The two
        ' pauses give the connection time to settle.
        intReturn = SEConnect()

        Sleep(1000)

        Sleep(1000)

        If intReturn = ER_NOASSEMBLY Then
            MsgBox("This library must be run from the Assembly environment.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If intReturn = ER_FATALERROR Then
            MsgBox("Solid Edge Assembly must be running and an assembly loaded. Please start Solid Edge and load an assembly.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        GetSEVersion()

        ' Both Add and Replace refuse to run if the connected version is below NEED_VERSION.
        If intVersion < NEED_VERSION Then
            MsgBox("This part library requires at least Solid Edge version 102.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            Exit Sub
        End If

        lblMessage.Text = ""
        lblMessage.Text = "Building part, please wait..."

        ' ER_FILEEXISTS counts as success, because the part file is already there and only needs
        ' placing.
        intReturn = SEBuildPart()

        Sleep(5000)

        lblMessage.Text = ""

        If intReturn = ER_NOERROR Or intReturn = ER_FILEEXISTS Then 'This code states it was either built and the scratch file is started or it already was built
            strPartPath = strGlobalPath & SECurrent.ChildName

            objDoc = objApp.ActiveDocument

            objParts = objDoc.Occurrences

            Application.DoEvents()

            ' With the origin option set, the file is added straight to the assembly's
            ' occurrences. Otherwise the form is minimized and Solid Edge's Place Part command is
            ' started so the user places it by hand.
            If chkPlaceAtOrigin.CheckState = CheckState.Checked Then
                objParts.AddByFilename(strPartPath)
                ' Under On Error Resume Next, a failed add shows up only in Err.Number.
                If Err.Number() <> 0 Then
                    MsgBox("The file: '" & strPartPath & "' could not be added. Please add the part manually.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                End If
            Else

                WindowState = FormWindowState.Minimized 'so the scratch file can be viewed
                Application.DoEvents()
                Sleep(1000)

                objApp.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.seAssemblyPlacePartCommand)
                Sleep(1000)
                If Err.Number() <> 0 Then
                    MsgBox("The file: '" & strPartPath & "' could not be added. Please add the part manually.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                End If
            End If

        End If

        Sleep(1000)

        ' The Solid Edge references are dropped after each Add, so the next Add or Replace
        ' connects again through SEConnect.
        objApp = Nothing
        objPlaced = Nothing
        objParts = Nothing
        ' The success message depends only on the build result.
        If intReturn = ER_NOERROR Or intReturn = ER_FILEEXISTS Then lblMessage.Text = "Part placed."
        Cursor.Current = Cursors.Default
        Sleep(1000)
    End Sub

    Private Sub btnReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        Dim intReturn As Short

        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor
        Me.lblMessage.Text = "Connecting to Solid Edge, please wait..."

        intReturn = SEConnect()

        If intReturn = ER_NOASSEMBLY Then
            MsgBox("This library must be run from the Assembly environment.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If intReturn = ER_FATALERROR Then
            MsgBox("Solid Edge Assembly must be running and an assembly loaded. Please start Solid Edge and load an assembly.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        GetSEVersion()

        If intVersion < NEED_VERSION Then
            MsgBox("This part library requires at least Solid Edge version 102.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            Exit Sub
        End If

        lblMessage.Text = ""
        lblMessage.Text = "Building part, please wait..."

        ' Replace builds the part the same way as Add, then lets ReplacePart swap it in. The
        ' message is shown only when ReplacePart returns ER_NOERROR.
        intReturn = SEBuildPart()

        Sleep(5000)

        lblMessage.Text = ""

        If intReturn = ER_NOERROR Or intReturn = ER_FILEEXISTS Then
            If ReplacePart() = ER_NOERROR Then
                lblMessage.Text = "Part replaced"
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Event handlers are removed before the Solid Edge reference is released and the program
        ' ends.
        AddOrRemoveEventHandlers(False)
        objApp = Nothing
        End
    End Sub
End Class
