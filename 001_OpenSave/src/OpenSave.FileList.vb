' Builds the list of Solid Edge files the form will process. On load it checks for a running Solid
' Edge session and sets the registry base and the log file name; browsing then fills the shared
' strFolders array with a root folder and, optionally, every nested subfolder. LoadSEFiles walks
' strFolders and calls SetFileList for each folder, which calls FileList once per checked file
' type, either querying DesignManager or scanning the disk, and appends names to lstFiles. The
' type checkboxes keep FilterSet and the Filters/nFilters pair in step with the checked types,
' while ExecCmd and CleanAssemblyList run an external helper over a temporary list of assembly
' names and read its output back.
Option Strict Off
Option Explicit On

Imports System.IO
Imports SolidEdgeFramework
Imports DesignManager

Partial Public Class OpenSave
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creation flag passed to CreateProcessA in ExecCmd so the helper process runs at normal
    ''' priority.
    ''' </summary>
    Const NORMAL_PRIORITY_CLASS As Int32 = &H20

    Private Sub OpenSave_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Quote = Chr(34)
        Slash = "\"

        lblStyles.Visible = False

        strUpdateFileList = " Select " & Quote & "Update File List" & Quote
        strProcessFiles = "Files to be processed"
        FolderPath = System.Windows.Forms.Application.StartupPath
        FolderBrowserDialog1.SelectedPath = FolderPath

        strFolders(0) = FolderPath

        ' Time and date parts are joined without zero padding, so the stamp's length varies; it
        ' makes each run's default log name distinct and is reused by btnBrowse_Click when the
        ' folder changes.
        strDate = DateTime.Now.Hour.ToString() & "_" & DateTime.Now.Minute.ToString() & "_" & DateTime.Now.Second.ToString() & " " & DateTime.Now.Month.ToString & "-" & DateTime.Now.Day.ToString & "-" & DateTime.Now.Year.ToString


        lstPath.Items.Add(FolderPath)
        txtLogFile.Text = FolderPath & "\OpenSave" & strDate & ".log"
        LastLogFilename = txtLogFile.Text

        chkPart.CheckState = CheckState.Checked
        chkSheetmetal.CheckState = CheckState.Checked

        ' Without a Solid Edge install path the utility cannot locate its helper executable, so it
        ' ends the application outright.
        If Not modRegistry.GetSolidEdgePath(SolidEdgePath) Then
            MsgBox("Unable to determine the path for Solid Edge")
            End
        End If
        ' Default registry base built from the version string; it is replaced by the running
        ' application's own RegistryPath when that can be read.
        modOpenSave.strRegistryBase = "Software\Siemens\Solid Edge\Version " & modOpenSave.strSEVersion

        Try
            ' GetObject with no path attaches only to an already running instance; if none is
            ' running it throws, the outer Catch swallows it, and the version-based registry base
            ' stays in effect.
            objApp = GetObject(, "SolidEdge.Application")
            If objApp.Documents.Count > 0 Then
                MsgBox("You must close all open Solid Edge documents before running this utility.", MsgBoxStyle.Exclamation, "Open & Save")
                objApp.Activate()
                End
            End If
            Try
                modOpenSave.strRegistryBase = objApp.RegistryPath
            Catch ex As Exception
                modOpenSave.strRegistryBase = "Software\Siemens\Solid Edge\Version " & modOpenSave.strSEVersion
            End Try
        Catch ex As Exception

        End Try
        ' Both buttons stay disabled until a file list has been built by browsing or by a checkbox
        ' change.
        btnUpdateFiles.Enabled = False
        btnProcess.Enabled = False

    End Sub
    ''' <summary>
    ''' FileDateTime throws when the path cannot be read, so any exception is reported as a missing
    ''' file.
    ''' </summary>
    Function FileExists(ByRef TestFile As String) As Boolean

        Try
            FileDateTime(TestFile)
            FileExists = True
        Catch ex As Exception
            Debug.Print("file not found")
            FileExists = False
        End Try

    End Function

    ''' <summary>
    ''' lstFiles is cleared only when strPath is the root FolderPath; LoadSEFiles passes
    ''' strFolders(0), the root, first, so the list is emptied once and each later subfolder call
    ''' appends to it.
    ''' </summary>
    Public Sub SetFileList(strPath)

        If FolderPath = strPath Then
            lstFiles.Items.Clear()
        End If

        If chkPart.Checked Then
            FileList(CStr(strPath), "*.par")
        End If

        If chkSheetmetal.Checked Then
            FileList(CStr(strPath), "*.psm")
        End If

        If chkAssembly.Checked Then
            FileList(CStr(strPath), "*.asm")
        End If

        If chkDraft.Checked Then
            FileList(CStr(strPath), "*.dft")
        End If

        If chkWeldment.Checked Then
            FileList(CStr(strPath), "*.pwd")
        End If

        ' Rebuilds Filters and nFilters from the checkboxes after the scans, so they match the
        ' types that were just listed.
        SetFilters()

    End Sub
    ''' <summary>
    ''' Adds to lstFiles every file in one folder that matches one wildcard, then refreshes the
    ''' status text, the found count and the Process button from the list's total.
    ''' </summary>
    Private Sub FileList(Path As String, Filter As String)

        Dim File As String
        Dim lenFolderName As Int32
        Dim lenPath As Int32
        Dim lenFileName As Int32
        Dim strTempFolderName As String

        ' New Name Values

        Dim nPropCount As Int64
        Dim vPropArray As Object = Nothing
        Dim vIndexArray(3) As Object
        Dim vFileNameArray(3) As Object
        Dim vNewNameArray(3) As Object
        Dim nFileNameCount As Int32
        Dim nReturnValue As Int32
        Dim bIncludeBasicScope As Boolean
        Dim SearchOnlyLatest As Boolean

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        SearchOnlyLatest = False
        bIncludeBasicScope = False

        If chkInsight.Checked Then

            txtStatus.Text = "Searching Insight for Files, be patient"
            txtStatus.Update()
            strTempFolderName = Path
            lenPath = Path.Length

            ' Insight
            Try
                ' A fresh DesignManager instance is created for each search and released right
                ' after it, so no COM object is kept between calls to this method.
                objDesignManager = CreateObject("DesignManager.Application", "")
                ' The cache location is fetched once and kept in strCacheLocation for later
                ' searches.
                If strCacheLocation = "" Then
                    objDesignManager.GetGlobalParameter(DesignManager.ApplicationGlobalConstants.igCacheDefaultLocation, strCacheLocation)
                End If
            Catch ex As Exception
                MsgBox("Cannot start Revision Manager.", MsgBoxStyle.Critical, "Open & Save")
                Exit Sub
            End Try

            If optAllFiles.Checked Then
                ' SearchOnlyLatest is passed as True when optAllFiles is checked and as False
                ' otherwise.
                SearchOnlyLatest = True
            End If
            nReturnValue = objDesignManager.SearchDocuments(bIncludeBasicScope, strTempFolderName, SearchOnlyLatest, vPropArray, nPropCount, Filter, vIndexArray, vFileNameArray, vNewNameArray, nFileNameCount)

            objDesignManager.Quit()

            ' A non-zero return from SearchDocuments ends the application after the message.
            If nReturnValue <> 0 Then
                MsgBox("Error querying to find list of documents", , "Reset status")
                End
            End If
            ' Releasing the COM object and forcing a collection frees the DesignManager instance
            ' immediately instead of waiting for the finalizer.
            Marshal.FinalReleaseComObject(objDesignManager)
            modOpenSave.GarbageCollection()
            objDesignManager = Nothing

            ' SearchDocuments reports nPropCount results in vPropArray, and each of them is added
            ' to the list as returned.
            For i As Int32 = 0 To nPropCount - 1
                lstFiles.Items.Add(vPropArray(i))
            Next i

        Else
            lenFolderName = FolderPath.Length
            ' Changes the process working directory to the folder being scanned.
            My.Computer.FileSystem.CurrentDirectory = Path

            ' Non Insight
            txtStatus.Text = "Generating file list"
            txtStatus.Update()
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(Path, FileIO.SearchOption.SearchTopLevelOnly, Filter)
                lenFileName = foundFile.Length
                ' maxlen is shared across calls, so it tracks the longest name seen over every
                ' folder and type scanned.
                If (foundFile.Length + Path.Length - FolderPath.Length) > maxlen Then
                    maxlen = lenFileName
                End If
                If TopLevelFolder Then
                    ' Strips the root folder prefix so entries stay relative to FolderPath. With
                    ' FolderPath "C:\Data" (length 7) and file "C:\Data\Sub\a.par" (length 17),
                    ' Substring(8, 9) gives "Sub\a.par"; for a root such as "C:\" that already
                    ' ends in a slash, TopLevelFolder is True and the prefix length 3 is cut
                    ' without the extra character.
                    File = foundFile.Substring(lenFolderName, lenFileName - lenFolderName)
                Else
                    File = foundFile.Substring(lenFolderName + 1, lenFileName - lenFolderName - 1)
                End If
                lstFiles.Items.Add(File)
            Next
            ' Column width is estimated at 5 pixels per character and is only widened past 250, so
            ' maxlen 60 sets 300 while maxlen 40 leaves the width unchanged.
            If (5 * maxlen) > 250 Then
                lstFiles.ColumnWidth = 5 * maxlen
            End If
        End If

        If lstFiles.Items.Count > 0 Then
            txtStatus.Text = "Files found, proceed with processing or select options"
            txtStatus.Update()
            intTotFileNameCount = lstFiles.Items.Count
            btnProcess.Enabled = True
        Else
            txtStatus.Text = "No files found, select options or browse to new location"
            btnProcess.Enabled = False
        End If

        txtFilesFound.Text = lstFiles.Items.Count
        txtFilesFound.Update()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Copies strFolders into lstPath, stopping one short of UBound because the last slot of
    ''' strFolders is always left empty as the next free entry.
    ''' </summary>
    Private Sub FolderList()

        lstPath.Items.Clear() ' Clear list
        For nIndex = 0 To UBound(strFolders) - 1
            lstPath.Items.Add(strFolders(nIndex)) ' add items
        Next

    End Sub
    Public Sub LoadSEFiles()

        ' With optAllInDirectory checked and no path selected, only the root folder is scanned;
        ' otherwise every filled entry of strFolders is scanned.
        If optAllInDirectory.Checked And lstPath.SelectedItems.Count = 0 Then
            SetFileList(FolderPath)
        Else
            For nIndex = 0 To UBound(strFolders) - 1
                SetFileList(strFolders(nIndex))
            Next
        End If

    End Sub
    ''' <summary>
    ''' LBound throws on an array that was never dimensioned, which the Catch turns into False; True
    ''' means the array has at least one element.
    ''' </summary>
    Private Function IsInitializedArrayOfStrings(ByRef strArray() As String) As Boolean

        ' Test to see if array has been initialized
        ' by testing the upper bound
        Dim nLowerBound As Int32
        Dim nUpperBound As Int32

        Try

            nLowerBound = LBound(strArray)
            nUpperBound = UBound(strArray)

            If nUpperBound >= nLowerBound Then
                IsInitializedArrayOfStrings = True
            Else
                IsInitializedArrayOfStrings = False
            End If

        Catch ex As Exception

            IsInitializedArrayOfStrings = False

        End Try

    End Function

    ''' <summary>
    ''' AssemblyCount is the last used index, not a count: entries 0 through AssemblyCount are
    ''' written out, and on return it is set to the index of the last line read back, or -1 if the
    ''' helper's output file was empty.
    ''' </summary>
    Private Sub CleanAssemblyList(ByRef strAssemblyFiles() As String, ByRef AssemblyCount As Int32)

        Dim nFileNum As Int32
        Dim strcleanAssemblyFiles(AssemblyCount) As String
        Dim strTFile1 As String = modOpenSave.GetTempFile()
        Dim strTFile2 As String = modOpenSave.GetTempFile()

        Dim strTmpAssemblyName As String
        Dim nIndex As Int32

        nFileNum = FreeFile()
        FileOpen(nFileNum, strTFile1, OpenMode.Output)
        For nIndex = 0 To AssemblyCount
            PrintLine(nFileNum, strAssemblyFiles(nIndex))
        Next
        FileClose(nFileNum)

        ' Determine which assemblies are top level ones
        txtStatus.Text = "Determining top level assemblies ..."
        txtStatus.Update()
        ' ExecCmd blocks until the helper exits, so the output file is complete before it is read
        ' on the next lines.
        Me.ExecCmd(Quote & SolidEdgePath & "\ftla.exe" & Quote & " " & Quote & strTFile1 & Quote & " " & Quote & strTFile2 & Quote)
        nFileNum = FreeFile()
        FileOpen(nFileNum, strTFile2, OpenMode.Input)
        AssemblyCount = -1
        Do While Not EOF(nFileNum)
            AssemblyCount = AssemblyCount + 1
            strTmpAssemblyName = LineInput(nFileNum)
            ' The helper's output overwrites strAssemblyFiles from index 0 upward.
            strAssemblyFiles(AssemblyCount) = strTmpAssemblyName
        Loop
        FileClose(nFileNum)
        ' Both temporary files are deleted once the result has been read back into the array.
        Kill(strTFile1)
        Kill(strTFile2)
    End Sub
    ''' <summary>
    ''' Starts cmdline as a hidden child process and blocks the calling thread until it exits, so
    ''' the form does not respond during the run.
    ''' </summary>
    Public Sub ExecCmd(ByRef cmdline As String)
        Dim proc As PROCESS_INFORMATION
        Dim ret As Int32
        Dim start As STARTUPINFO = Nothing
        With start
            .dwFlags = STARTF_USESHOWWINDOW
            .wShowWindow = SW_HIDE
            ' The structure size must be filled in before CreateProcessA reads it.
            .cb = Len(start)
        End With
        ret = CreateProcessA(0, cmdline, 0, 0, 1, NORMAL_PRIORITY_CLASS, 0, 0, start, proc)
        ret = WaitForSingleObject(proc.hProcess, INFINITE)
        ' Both handles returned in PROCESS_INFORMATION are closed after the wait so they are not
        ' leaked.
        ret = CloseHandle(proc.hThread)
        ret = CloseHandle(proc.hProcess)
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        ' ReDim to two slots leaves index 0 for the root and index 1 as the empty next-free slot
        ' that FolderList and LoadSEFiles skip.
        ReDim strFolders(1) ' reset folders array

        Dim boolResult As Boolean
        Dim strFileName As String
        strFileName = "\OpenSave" & strDate & ".log"
        boolResult = False

        If chkInsight.Checked Then

            txtLogFile.Text = System.Windows.Forms.Application.StartupPath() & strFileName

            OpenFileDialog1.Filter = "Text files (*.txt)|*.txt"

            OpenFileDialog1.FileName = ""
            OpenFileDialog1.ShowDialog()
            strSearchScopeFile = OpenFileDialog1.FileName
            If strSearchScopeFile = "" Then
                Exit Sub
            End If
            lblPaths.Text = strSearchScopeFile
            lblPaths.Update()
            ' In this mode the folders come from the chosen text file instead of a folder dialog,
            ' then the list is rebuilt from FolderPath.
            LoadInsightPaths()
            SetFileList(FolderPath)
        Else
            FolderBrowserDialog1.ShowDialog()
            FolderPath = FolderBrowserDialog1.SelectedPath
            FileIO.FileSystem.CurrentDirectory = FolderPath
            TopLevelFolder = False
            ' A selected path ending in a backslash, such as a drive root, marks TopLevelFolder so
            ' FileList cuts one character less, and the slash is dropped before the log name is
            ' added to avoid a double backslash.
            If FolderPath.Substring(FolderPath.Length - 1, 1) = Slash Then
                TopLevelFolder = True
                txtLogFile.Text = FolderPath.Substring(0, FolderPath.Length - 1) & strFileName
            Else
                txtLogFile.Text = FolderPath + strFileName
            End If

            strFolders(0) = FolderPath
            If optAllFiles.Checked Then
                ' Recursion into subfolders happens only when optAllFiles is checked; otherwise
                ' strFolders holds just the root.
                GetSubFolders(FolderPath)
            End If
            FolderList()
            LoadSEFiles()
        End If
    End Sub
    ''' <summary>
    ''' Appends every subfolder below strDir to strFolders, keeping the empty final slot, then
    ''' recurses into each one.
    ''' </summary>
    Private Sub GetSubFolders(strDir)

        Dim strSearchMask As String
        Dim varDirList() As String = Nothing

        If strDir.substring(strDir.length - 1, 1) = Slash Then
            strDir = strDir.substring(0, strDir.length - 1)
        End If

        ' Dir with the Directory attribute also returns ordinary files, which is why each match is
        ' checked again with GetAttr.
        strSearchMask = Dir(CStr(strDir & "\"), FileAttribute.Directory)

        Do Until strSearchMask = ""
            If (strSearchMask <> ".") And (strSearchMask <> "..") Then
                If (GetAttr(CStr(strDir & "\" & strSearchMask)) And FileAttribute.Directory) = FileAttribute.Directory Then
                    If Not IsInitializedArrayOfStrings(varDirList) Then
                        ReDim varDirList(0)
                    Else
                        ReDim Preserve varDirList(UBound(varDirList) + 1)
                    End If

                    varDirList(UBound(varDirList)) = CStr(strDir & "\" & strSearchMask)
                    ' Increment strFolders Array
                    ReDim Preserve strFolders(UBound(strFolders) + 1)
                    ' After growing strFolders by one, the new folder goes into the old empty slot
                    ' at UBound-1 and the new last slot stays empty.
                    strFolders(UBound(strFolders) - 1) = CStr(strDir & "\" & strSearchMask)
                End If
            End If
            strSearchMask = Dir()
            ' See if more files found, dir items deleted before finish
        Loop
        ' Loop through list of subdirs to find new subdirs.
        If IsInitializedArrayOfStrings(varDirList) Then
            ' Recursion waits until this level's Dir enumeration is finished, because Dir()
            ' continues a single shared search that a nested call would restart.
            For Each strVariant In varDirList
                GetSubFolders(strVariant)
            Next
        End If
    End Sub


    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' While processing, the button reads "Stop": the first click sets the shared StopProcess
        ' flag and relabels it "Cancel", and any later click ends the application.
        If btnExit.Text = "Stop" Then
            StopProcess = True
            btnExit.Text = "Cancel"
        Else
            End
        End If

    End Sub

    ''' <summary>
    ''' Each type checkbox owns one FilterSet slot (0 part, 1 sheet metal, 2 assembly, 3 draft, 4
    ''' weldment) and follows this same pattern.
    ''' </summary>
    Private Sub chkPart_CheckedChanged(sender As Object, e As EventArgs) Handles chkPart.CheckedChanged
        If chkPart.Checked Then
            FilterSet(0) = True
        Else
            FilterSet(0) = False
        End If
        SetFilters()
        ' When chkInsight is checked the list is not rebuilt here; the user must press Update, and
        ' Process stays disabled until then.
        If chkInsight.Checked Then
            btnUpdateFiles.Enabled = True
            btnProcess.Enabled = False
            lblFileList.Text = strUpdateFileList
            lblFileList.Update()
        Else
            LoadFileList()
        End If
    End Sub

    Private Sub chkSheetmetal_CheckedChanged(sender As Object, e As EventArgs) Handles chkSheetmetal.CheckedChanged
        If chkSheetmetal.Checked Then
            FilterSet(1) = True
        Else
            FilterSet(1) = False
        End If
        SetFilters()
        If chkInsight.Checked Then
            btnUpdateFiles.Enabled = True
            btnProcess.Enabled = False
            lblFileList.Text = strUpdateFileList
            lblFileList.Update()
        Else
            LoadFileList()
        End If
    End Sub

    Private Sub chkAssembly_CheckedChanged(sender As Object, e As EventArgs) Handles chkAssembly.CheckedChanged
        If chkAssembly.Checked Then
            FilterSet(2) = True
        Else
            FilterSet(2) = False
        End If
        SetFilters()
        If chkInsight.Checked Then
            btnUpdateFiles.Enabled = True
            btnProcess.Enabled = False
            lblFileList.Text = strUpdateFileList
            lblFileList.Update()
        Else
            LoadFileList()
        End If
    End Sub

    Private Sub chkDraft_CheckedChanged(sender As Object, e As EventArgs) Handles chkDraft.CheckedChanged
        If chkDraft.Checked Then
            FilterSet(3) = True
        Else
            FilterSet(3) = False
        End If
        SetFilters()
        If chkInsight.Checked Then
            btnUpdateFiles.Enabled = True
            btnProcess.Enabled = False
            lblFileList.Text = strUpdateFileList
            lblFileList.Update()
        Else
            LoadFileList()
        End If
    End Sub

    Private Sub chkWeldment_CheckedChanged(sender As Object, e As EventArgs) Handles chkWeldment.CheckedChanged
        If chkWeldment.Checked Then
            FilterSet(4) = True
        Else
            FilterSet(4) = False
        End If
        SetFilters()
        If chkInsight.Checked Then
            btnUpdateFiles.Enabled = True
            btnProcess.Enabled = False
            lblFileList.Text = strUpdateFileList
            lblFileList.Update()
        Else
            LoadFileList()
        End If
    End Sub

    ''' <summary>
    ''' Packs the checked wildcards into Filters in a fixed order and leaves nFilters as the last
    ''' used index, -1 when nothing is checked. With Part and Draft checked, Filters(0) is "*.par",
    ''' Filters(1) is "*.dft" and nFilters is 1.
    ''' </summary>
    Public Sub SetFilters()

        nFilters = -1  ' Reset the number of filters

        If chkPart.Checked Then
            nFilters = nFilters + 1
            Filters(nFilters) = "*.par"
        End If

        If chkSheetmetal.Checked Then
            nFilters = nFilters + 1
            Filters(nFilters) = "*.psm"
        End If

        If chkAssembly.Checked Then
            nFilters = nFilters + 1
            Filters(nFilters) = "*.asm"
        End If

        If chkDraft.Checked Then
            nFilters = nFilters + 1
            Filters(nFilters) = "*.dft"
        End If

        If chkWeldment.Checked Then
            nFilters = nFilters + 1
            Filters(nFilters) = "*.pwd"
        End If

    End Sub

End Class
