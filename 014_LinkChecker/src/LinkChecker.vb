Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Public Class LinkChecker
    Private FolderPath As String
    Private strFileNames() As String
    ''' <summary>
    ''' Six slots, indices 0 to 5. SetFilters stores at most five patterns (asm, par, psm, dft,
    ''' pwd), so nFilters runs from -1 (nothing chosen) to 4.
    ''' </summary>
    Private Filters() As String = New String(5) {}
    Private intFileNameCount As Integer
    Private nFilters As Integer
    ''' <summary>
    ''' StopProcess is cleared at the start of each Process run and is only read after a DoEvents
    ''' call, so a stop request can be picked up between files.
    ''' </summary>
    Private StopProcess As Boolean
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Dim i As Integer
        If chkLogFile.CheckState = CheckState.Checked Then
            'get file names listed in a logfile
            BuildArrayFromLogFile(intFileNameCount)
        Else
            ' The recursive option goes ahead even when the list box is empty, because matching
            ' files may exist only in subdirectories.
            If filFiles.Items.Count > 0 Or optAllFiles.Checked = True Then
                ' intFileNameCount holds the index of the last stored name, not a count. -1 means
                ' no files, and the number of files is intFileNameCount + 1.
                intFileNameCount = -1
                If optSelected.Checked = True Then
                    'get file names from list selected in the list box
                    ReDim strFileNames(0 To filFiles.Items.Count)
                    ' The array has one more slot than the list has items. Only indices 0 to
                    ' intFileNameCount are ever read.
                    For i = 0 To filFiles.Items.Count - 1
                        If filFiles.GetSelected(i) = True Then
                            intFileNameCount = intFileNameCount + 1
                            strFileNames(intFileNameCount) = FolderPath & "\" & filFiles.Items(i)
                        End If
                    Next i
                ElseIf optAllInDirectory.Checked = True Then
                    'Get file names from All Files listed in listbox
                    ReDim strFileNames(0 To filFiles.Items.Count)
                    For i = 0 To filFiles.Items.Count - 1
                        intFileNameCount = intFileNameCount + 1
                        strFileNames(intFileNameCount) = FolderPath & "\" & filFiles.Items(i)
                    Next i
                ElseIf optAllFiles.Checked = True Then
                    'Get names of all files in directory and subdirs
                    Status("Creating list of files to process ...", FolderPath & "*.*")
                    ' Names are collected with the current checkbox filters, not from the list
                    ' box. The call appends after index intFileNameCount, so it must start at -1.
                    ReadFileNamesFromDirectory(FolderPath, intFileNameCount, strFileNames)
                    ' Pending UI messages run here so that a stop request can set StopProcess
                    ' before the check below.
                    System.Windows.Forms.Application.DoEvents()
                    If StopProcess = True Then
                        MsgBox("Processing aborted.")
                        Exit Sub
                    End If
                End If
                ' Returning here skips Process, so the result files from an earlier run are
                ' neither opened nor overwritten.
                If intFileNameCount = -1 Then
                    'No files to process
                    If optAllFiles.Checked = True Then
                        Status()
                    End If
                    If optSelected.Checked = True Then
                        MsgBox("No part files are selected.")
                    ElseIf optAllInDirectory.Checked = True Then
                        MsgBox("No part files exist in the directory specified.")
                    ElseIf optAllFiles.Checked = True Then
                        MsgBox("No part files exist in the directories specified.")
                    End If
                    Exit Sub
                End If
            End If
        End If
        ' In logfile mode this index comes from BuildArrayFromLogFile. It is -1 when no list
        ' file is selected or the list holds only empty lines.
        If intFileNameCount > -1 Then
            Process()
        End If
        lblFileProcessing.Text = "Processing complete"
    End Sub
    Private Sub LinkChecker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialize the form
        lblInstructions.Text = "Select the directory containing the Solid Edge files.  Select the file types.  Click the Process button to start the process of counting features in each file."
        btnProcess.Enabled = False
        lblFileProcessing.Visible = False
        lblProcessing.Visible = False
        'Disable filter checkboxes until a directory has been selected.
        chkParPsm.Enabled = False
        chkAsm.Enabled = False
        chkPwd.Enabled = False
        chkDft.Enabled = False
        chkLogFile.Enabled = False
        nFilters = -1
    End Sub
    Private Sub chkParPsm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkParPsm.CheckedChanged
        SetFilters()
    End Sub
    Private Sub chkAsm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAsm.CheckedChanged
        SetFilters()
    End Sub
    Private Sub chkDft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDft.CheckedChanged
        SetFilters()
    End Sub
    Private Sub chkPwd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPwd.CheckedChanged
        SetFilters()
    End Sub
    Private Sub chkLogFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogFile.CheckedChanged
        Dim fullbatchfilename As String
        Dim PathLen As Integer
        Dim i As Integer
        Dim FilterString As String
        Dim RelativeFileName As String
        filFiles.Items.Clear()
        If chkLogFile.CheckState = CheckState.Checked Then
            FilterString = "*.txt"
            For i = 0 To 1
                If i = 1 Then
                    FilterString = "*.log"
                End If
                ' Two passes, first *.txt and then *.log, so text files appear ahead of log files
                ' in the list.
                For Each fullbatchfilename In FileIO.FileSystem.GetFiles(FolderPath, FileIO.SearchOption.SearchTopLevelOnly, FilterString)
                    PathLen = fullbatchfilename.Length
                    ' The folder is removed: "C:\Data\list.txt" and "C:\list.txt" (a drive root,
                    ' whose path already ends in its separator) both give "list.txt".
                    RelativeFileName = FileIO.FileSystem.GetName(fullbatchfilename)
                    filFiles.Items.Add(RelativeFileName)
                Next
            Next i
            chkAsm.Enabled = False
            chkParPsm.Enabled = False
            chkPwd.Enabled = False
            chkDft.Enabled = False
            ' Single selection, because BuildArrayFromLogFile reads only one list file.
            filFiles.SelectionMode = SelectionMode.One
            lblInstructions.Text = "You have elected to get files from a log/txt file.  Files must be fully defined including full path.  Select one file and click Process "
            btnProcess.Enabled = True
        ElseIf chkLogFile.CheckState = CheckState.Unchecked Then
            chkAsm.Enabled = True
            chkParPsm.Enabled = True
            chkPwd.Enabled = True
            chkDft.Enabled = True
            filFiles.SelectionMode = SelectionMode.MultiExtended
            If optSelected.Checked = True Then
                lblInstructions.Text = "Select the file types."
            Else
                lblInstructions.Text = "Click Process button or change Files to Process option"
            End If
            lblInstructions.Update()
            ' Process stays disabled until a checkbox change in SetFilters lists at least one
            ' file.
            btnProcess.Enabled = False
        End If
    End Sub
    Private Sub SetFilters()
        'Based on the checkbox state(s), define the filters to found each matching file, and add those files to the listbox filelist
        ' check each check box.  If it is checked, a filter sequence is added to the filter list
        Dim filter() As String = New String(4) {"*.asm", "*.par", "*.psm", "*.dft", "*.pwd"}
        Dim path As String
        Dim i As Integer
        path = ""
        ' The filter list is rebuilt from scratch on every checkbox change, always in the order
        ' asm, par, psm, dft, pwd.
        nFilters = -1
        If chkAsm.CheckState = CheckState.Checked Then
            nFilters = nFilters + 1
            Filters(nFilters) = filter(0)
        End If
        If chkParPsm.CheckState = CheckState.Checked Then
            ' The Par / Psm checkbox adds two patterns, filter(1) and filter(2).
            For i = 0 To 1
                nFilters = nFilters + 1
                Filters(nFilters) = filter(i + 1)
            Next i
        End If
        If chkDft.CheckState = CheckState.Checked Then
            nFilters = nFilters + 1
            Filters(nFilters) = filter(3)
        End If
        If chkPwd.CheckState = CheckState.Checked Then
            nFilters = nFilters + 1
            Filters(nFilters) = filter(4)
        End If
        filFiles.Items.Clear()
        For i = 0 To nFilters
            FileList(FolderPath, Filters(i))
        Next
        ' The subdirectories option may find files though this folder lists none.
        If filFiles.Items.Count > 0 Or optAllFiles.Checked Then
            btnProcess.Enabled = True
        Else
            btnProcess.Enabled = False
        End If
        If optSelected.Checked Then
            lblInstructions.Text = "Select specific files and click Process button or change Files to Process option"
        Else
            lblInstructions.Text = "Click Process button or change Files to Process option"
        End If
        lblInstructions.Update()
    End Sub
    Private Sub FileList(ByVal Path As Object, ByVal Filter As Object)
        'Get files for the current filter, trim the folder from the path, add the stripped fiename to the file list
        Dim RelativeFileName, fullfilename As String
        Dim PathLen As Integer
        Dim BasePathLen As Integer
        BasePathLen = Path.Length
        For Each fullfilename In FileIO.FileSystem.GetFiles(Path, FileIO.SearchOption.SearchTopLevelOnly, Filter)
            PathLen = fullfilename.Length
            ' Same trimming as in chkLogFile_CheckedChanged: the name without its folder.
            RelativeFileName = FileIO.FileSystem.GetName(fullfilename)
            filFiles.Items.Add(RelativeFileName)
        Next
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        'Browse to the file folder and set instructions for the user
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        FolderPath = FolderBrowserDialog1.SelectedPath
        ' This also changes the process-wide current directory, not only this form's state.
        FileIO.FileSystem.CurrentDirectory = FolderPath
        lblPath.Text = "Folder Path: " + FolderPath
        lblPath.Update()
        lblInstructions.Text = "Select file types."
        lblInstructions.Update()
        chkParPsm.Enabled = True
        chkAsm.Enabled = True
        chkPwd.Enabled = True
        chkDft.Enabled = True
        chkLogFile.Enabled = True
        ' After a folder change the list is refilled with the file types already chosen, so
        ' earlier checkbox choices carry over.
        If nFilters > -1 Then SetFilters()
    End Sub
    ''' <summary>
    ''' End stops the application at once, without the usual form closing events.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        End
    End Sub
    ''' <summary>
    ''' With no message both labels are hidden. Otherwise both labels are shown and repainted, and
    ''' DoEvents keeps the form responsive during long loops.
    ''' </summary>
    Public Sub Status(Optional ByRef Message As Object = Nothing, Optional ByRef Filename As Object = Nothing)
        'Display status message
        If IsNothing(Message) Then
            lblFileProcessing.Visible = False
            lblProcessing.Visible = False
        Else
            lblFileProcessing.Text = Filename
            lblProcessing.Text = Message
            lblFileProcessing.Visible = True
            lblProcessing.Visible = True
            lblFileProcessing.Refresh()
            lblProcessing.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Recursive and depth-first. A folder's matching files are appended before those of its
    ''' subfolders, and the count and array are shared ByRef across all levels.
    ''' </summary>
    Public Sub ReadFileNamesFromDirectory(ByVal FilePath As String, ByRef intFileNameCount As Int16, ByRef strFileNames() As String)
        'Build an array of filenames from the directory selected
        Dim strDirectoryNames() As String = New String(0) {""}
        Dim intDirectoryNameCount, intFolderFileCount As Integer
        Dim i As Int16
        Dim fullfilename As String
        intDirectoryNameCount = FileIO.FileSystem.GetDirectories(FilePath).Count
        If intDirectoryNameCount > 0 Then
            ReDim strDirectoryNames(0 To intDirectoryNameCount)
            For i = 0 To intDirectoryNameCount - 1
                strDirectoryNames(i) = FileIO.FileSystem.GetDirectories(FilePath)(i)
            Next i
        End If
        intFolderFileCount = FileIO.FileSystem.GetFiles(FilePath).Count
        ' The array grows by the folder's total file count, not only matching files, so there is
        ' always room for the matches. For example, index 4 plus 10 files gives an upper bound of
        ' 14. Preserve keeps names already stored.
        ReDim Preserve strFileNames(0 To intFileNameCount + intFolderFileCount)
        If intFolderFileCount > 0 Then
            For i = 0 To nFilters
                For Each fullfilename In FileIO.FileSystem.GetFiles(FilePath, FileIO.SearchOption.SearchTopLevelOnly, Filters(i))
                    intFileNameCount = intFileNameCount + 1
                    strFileNames(intFileNameCount) = fullfilename
                Next
            Next i
        End If
        ' Subfolders are walked only after this folder's files have been added.
        For i = 0 To intDirectoryNameCount - 1
            ReadFileNamesFromDirectory(strDirectoryNames(i), intFileNameCount, strFileNames)
        Next i
    End Sub
    ''' <summary>
    ''' Reads the selected list file in two passes. The first counts lines to size the array, and
    ''' the second stores every non-empty line as a full path. If more than one item is selected,
    ''' the last one wins.
    ''' </summary>
    Sub BuildArrayFromLogFile(ByRef intFileNameCount As Int16)
        'Assume that the user selected one log or txt file that lists full path and filename for each file type to process.  Find that file, open it, and create the file list in the filename
        Dim i As Int16
        Dim Kount As Int16
        Dim Strng As String
        Dim FileName As String
        FileName = ""
        For i = 0 To filFiles.Items.Count - 1
            If filFiles.GetSelected(i) = True Then
                intFileNameCount = intFileNameCount + 1
                FileName = FolderPath & "\" & filFiles.Items(i)
            End If
        Next i
        If FileName = "" Then
            ' No list file chosen: nothing is processed.
            MsgBox("No list file is selected.")
            intFileNameCount = -1
            Exit Sub
        End If
        'Count the names
        FileOpen(1, FileName, OpenMode.Input, OpenAccess.Default)
        Do Until EOF(1)
            Strng = LineInput(1)
            Kount = Kount + 1
        Loop
        FileClose(1)
        'Load the file name array
        ReDim strFileNames(0 To Kount)
        ' The selection loop above advanced the index, so it is reset before loading.
        intFileNameCount = -1
        FileOpen(1, FileName, OpenMode.Input, OpenAccess.Default)
        Do Until EOF(1)
            ' From here on, a line that fails to read is skipped and the loop continues.
            On Error Resume Next
            Strng = LineInput(1)
            If Strng.Length > 0 Then
                intFileNameCount = intFileNameCount + 1
                strFileNames(intFileNameCount) = Strng
            End If
        Loop
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Writes four files in the temp folder, opened for Output so each run replaces the previous
    ''' results. Channel 1 is the summary, 2 holds missing link details, 3 lists files with missing
    ''' links, and 4 lists write-protected files.
    ''' </summary>
    Sub Process()
        Dim failedfiles As String
        Dim WriteProtected, MissingLinkFound As Boolean
        Dim i, WriteProtectedCount, k As Int16
        Dim MissingCount As Int16
        Dim attrib As Short
        Dim Link As Object
        Dim LinkCount As Int16
        Dim LinkFile As Object ' Revision Manager document object
        Dim LinkedDocs As Object
        Dim RevisionManager As Object
        Dim LinkPath As String
        StopProcess = False
        failedfiles = ""
        MissingLinkFound = False
        WriteProtected = False
        MissingCount = 0
        WriteProtectedCount = 0
        ' open four files to collect updates and error messages
        'file 1
        FileOpen(1, Path.GetTempPath & "\BatchResults.txt", OpenMode.Output)
        ' file 2
        FileOpen(2, Path.GetTempPath & "\BatchErrorDetails.txt", OpenMode.Output)
        ' file 3
        FileOpen(3, Path.GetTempPath & "\BatchMissingLinks.txt", OpenMode.Output)
        ' file 4
        FileOpen(4, Path.GetTempPath & "\BatchWriteProtectedFiles.txt", OpenMode.Output)
        ' Initialze Revision Manager
        On Error Resume Next
        ' Late-bound COM start. On failure the four files already opened are closed before
        ' returning, which leaves them empty.
        RevisionManager = CreateObject("RevisionManager.Application")
        If Err.Number <> 0 Then
            MsgBox("Cannot start Revision Manager.")
            Err.Clear()
            FileClose(1)
            FileClose(2)
            FileClose(3)
            FileClose(4)
            Exit Sub
        End If
        ' From here, any error not covered by Resume Next jumps to ErrorExit, which closes the
        ' four files.
        On Error GoTo ErrorExit
        PrintLine(1, "Summary Results Processing Files")
        ' intFileNameCount is the last index, so one is added to get the count.
        PrintLine(1, "Total files to process = " & intFileNameCount + 1)
        For k = 0 To intFileNameCount
            System.Windows.Forms.Application.DoEvents()
            If StopProcess = True Then
                MsgBox("Processing aborted.")
                GoTo ExitFor
            End If
            Status("Processing file " & k + 1 & " of " & intFileNameCount + 1 & ":", strFileNames(k))
            ' Get handle to the file format library
            On Error Resume Next ' If we can't get handle for this application move on to the next one
            ' A failed open is reported and cleared, and the loop goes on with the next file, so
            ' the previous file's document is not reported under this name.
            LinkFile = RevisionManager.Open(strFileNames(k))
            If Err.Number <> 0 Then
                MsgBox(Err.Number & " - " & Err.Description)
                Err.Clear()
                Continue For
            End If
            ' Check for write protection
            attrib = GetAttr(strFileNames(k))
            ' Only the ReadOnly bit (&H1) counts: &H21 (ReadOnly + Archive) is logged as
            ' write-protected, &H22 (Hidden + Archive) is not.
            Select Case attrib And FileAttribute.ReadOnly
                Case 0 ' ReadOnly bit clear (writable file).
                Case Else ' ReadOnly bit set.
                    PrintLine(4, strFileNames(k))
                    WriteProtected = True
                    WriteProtectedCount = WriteProtectedCount + 1
            End Select
            LinkedDocs = LinkFile.LinkedDocuments
            If Err.Number <> 0 Then
                MsgBox(Err.Number & " - " & Err.Description)
                Err.Clear()
                ' As after a failed open: the previous file's links are not reported here.
                WriteProtected = False
                Continue For
            End If
            LinkCount = LinkedDocs.Count
            ' In the summary, missing links take precedence over write-protected. A file with no
            ' links is reported NOLINKS even if it was written to file 4.
            If LinkCount > 0 Then
                ' The linked documents collection is indexed from 1.
                For i = 1 To LinkCount
                    Link = LinkedDocs(i)
                    LinkPath = Link.FullName
                    If FileExists(LinkPath) = False Then
                        failedfiles = failedfiles & "     " & LinkPath & vbCrLf
                        MissingLinkFound = True
                    End If
                    Link = Nothing
                    LinkPath = ""
                Next i
                If MissingLinkFound = True Then
                    ' File 2 gets the zero-based index and path, followed by the indented list of
                    ' missing link paths.
                    PrintLine(2, (k) & ";" & strFileNames(k))
                    PrintLine(2, failedfiles)
                    PrintLine(1, strFileNames(k) & "-MissingLinks")
                    PrintLine(3, strFileNames(k))
                    MissingCount = MissingCount + 1
                ElseIf WriteProtected = True Then
                    PrintLine(1, strFileNames(k) & "-WRITEPROTECTED")
                Else
                    PrintLine(1, strFileNames(k) & "-OK")
                End If
            Else
                'File has no links
                PrintLine(1, strFileNames(k) & "-NOLINKS")
            End If
            ' The per-file flags and the missing list are reset so they do not carry over to the
            ' next file.
            MissingLinkFound = False
            WriteProtected = False
            failedfiles = ""
            LinkCount = 0
        Next k
        Link = Nothing
        LinkedDocs = Nothing

        LinkFile = Nothing
        RevisionManager = Nothing

        PrintLine(1, "Total Docs with Missing Links = " & CStr(MissingCount))
        PrintLine(1, "Total Docs write protected = " & CStr(WriteProtectedCount))
' An abort jumps here, so the two total lines are not written.
ExitFor:
        RevisionManager = Nothing
        FileClose(1)
        FileClose(2)
        FileClose(3)
        FileClose(4)
        Exit Sub
ErrorExit:
        Status()
        LinkFile = Nothing
        ' k still holds the index of the file being processed when the error occurred.
        MsgBox("An error has occurred.  Processing has been stopped." & Chr(13) & "Last file processed is " & strFileNames(k))
        FileClose(1)
        FileClose(2)
        FileClose(3)
        FileClose(4)
    End Sub
    ''' <summary>
    ''' A file counts as present when FileDateTime raises no error. Any error, not only a missing
    ''' file, returns False and shows a message box.
    ''' </summary>
    Function FileExists(ByRef TestFile As String) As Boolean
        Dim tmp As String
        On Error Resume Next
        tmp = FileDateTime(TestFile)
        FileExists = (Err.Number = 0)
        If Err.Number <> 0 Then MsgBox(Err.Number & " - " & Err.Description)
    End Function
    Private Sub cmdStop_Click()
        StopProcess = True
    End Sub
    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        lblInstructions.Text = "Select specific files and click Process button or change Files to Process option"
        lblInstructions.Update()
    End Sub
    Private Sub optAllInDirectory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllInDirectory.CheckedChanged
        lblInstructions.Text = "Click Process button or change Files to Process option"
        lblInstructions.Update()
    End Sub

    Private Sub optAllFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllFiles.CheckedChanged
        lblInstructions.Text = "Click Process button or change Files to Process option"
        lblInstructions.Update()
        ' The file type checkboxes are enabled once a folder is chosen, outside logfile mode.
        If chkAsm.Enabled Then SetFilters()
    End Sub
End Class
