' Batch-opens the Solid Edge documents listed on the form, saves each one and writes a text log of
' what was found. The click handler first turns the list (all items, or only the selected ones)
' into full paths and sorts them by extension into parts, assemblies, weldments and drafts, merged
' in that order. It then runs a DesignManager broken-link check on the merged list, opens the log,
' and attaches to or starts Solid Edge. Next it loops over the files, handing each open document
' to helpers such as WritePartLogInformation, WriteAssemblyLogInformation and
' WriteDraftLogInformation. Form fields such as objApp, StopProcess, blnChangedStatus, strSEStatus
' and lngStatus carry state between the loop and those helpers. Every exit path closes the log,
' clears the registry overrides it set, releases COM references and revokes the message filter.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports SolidEdgeFramework
Imports SolidEdgeFileProperties
Imports SolidEdgeConstants
Imports SolidEdgeAssembly
Imports DesignManager

Partial Public Class OpenSave
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole batch on the UI thread. The loop calls DoEvents before each file so a UI
    ''' event can set StopProcess, which ends the run at ExitSub.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.Click


        ' VB file number of the log. It stays 0 until FreeFile is called where the log is opened.
        Dim FileNum As Integer
        Dim newassemblyCreated As Boolean
        Dim newdraftCreated As Boolean

        Dim newHeaderFile As Boolean
        Dim FileName As String
        ' Holds one entry per top-level assembly, recording whether a .cfg file with the same base
        ' name exists. It is passed to WriteDraftLogInformation.
        Dim configExist() As AssemblyConfigurationsExist = Nothing

        Dim j As Integer
        Dim intAsmCount As Integer
        Dim intSelectedFileCount As Integer
        Dim intPartCount As Integer
        Dim intDrftCount As Integer
        Dim intWeldmntCount As Integer
        Dim strExtension As String

        Dim strTempPartFilenames() As String
        Dim strTempAsmFilenames() As String
        Dim strTempDrftFilenames() As String
        Dim strTempWeldmntFilenames() As String
        Dim strTempPrtAsmDrftFilenames() As String

        Dim firstPass As Boolean

        Dim appWasNewlyStarted As Boolean
        ' Both arrays start at Nothing with counts of -1. The first-pass capture fills BadAsmList,
        ' the second-pass capture fills asmComponents, and both go to WriteAssemblyLogInformation.
        Dim BadAsmList() As AssemblyData = Nothing
        Dim asmComponents() As AssemblyData = Nothing
        Dim drftDimensions() As DimensionData = Nothing
        Dim k As Integer
        Dim p As Integer
        Dim q As Integer
        Dim drftTotalDimensionsCount As Integer
        Dim drftDrawingViewCount As Integer

        Dim asmCount As Integer
        Dim asmComponentsCount As Integer
        Dim sheetDims As Integer
        ' Declared as Object so that members such as Models, Sheets, ModelLinks and WeldmentModels
        ' are resolved at run time, which Option Strict Off allows.
        Dim tmpWindow As Object = Nothing
        Dim tmpDoc As Object = Nothing

        ' Reused for two purposes: first for a message-filter registration error that goes into
        ' the log header, later for a per-file note (read only) that is printed when no document
        ' was opened.
        Dim lines As String = ""
        Dim ProgID As String

        ' Message filter.
        Try
            ' A registration failure does not stop the run. It is only recorded in lines.
            MessageFilter.Register()
        Catch ex As Exception
            lines = "Error registering message filter."
        End Try

        ' Updating 3D styles needs SourceStyles.asm beside the executable, so its absence ends the
        ' run before any list, log or Solid Edge work.
        If chkUpdate3DStyles.Checked Then
            If Not File.Exists(System.Windows.Forms.Application.StartupPath + "\SourceStyles.asm") Then
                MsgBox(System.Windows.Forms.Application.StartupPath + "\SourceStyles.asm: File missing, cannot update 3D Styles.")
                GoTo ErrExit
            End If
        End If
        If lstFiles.Items.Count = 0 Then
            MsgBox("There are no files to process, please browse to another location")
            GoTo ErrExit
        End If

        txtStatus.Text = "Processing"
        txtStatus.Update()
        ProgID = "OpenSave"
        newassemblyCreated = False
        newdraftCreated = False
        newHeaderFile = True
        firstPass = True

        ' Insight list entries are used as full paths as they stand. File-system entries are
        ' joined to FolderPath with Slash.
        If chkInsight.Checked Then
            Slash = "/"
        Else
            Slash = "\"   'Set default file path slash
        End If
        ' Saves the current assembly mode into AssemblyMode so ExitSub can put it back after the
        ' run switches between modes 1 and 2.
        GetAssemblyMode(AssemblyMode)

        asmCount = -1
        asmComponentsCount = -1

        ' Answering No goes to ErrExit with the existing log left untouched. Answering Yes deletes
        ' it here, and a new one is created later by FileOpen.
        If FileExists(txtLogFile.Text) Then
            Dim Confirm As Object
            Confirm = MsgBox(txtLogFile.Text & " exists.  Do you want to overwrite it?", MsgBoxStyle.YesNo, ProgID)
            If Confirm = MsgBoxResult.Yes Then
                'Make sure file is closed
                If newHeaderFile = False Then
                    FileClose(FileNum)
                    newHeaderFile = True
                End If
                Kill(txtLogFile.Text)
            Else
                firstPass = False
                GoTo ErrExit
            End If
        End If
        ' The exit button doubles as a stop button while the loop runs. StopProcess is cleared so
        ' that an earlier stop does not end this run at once.
        btnExit.Text = "Stop"
        btnExit.Update()
        StopProcess = False
        intFileNameCount = 0
        intTotFileNameCount = lstFiles.Items.Count

        ' When nothing is selected, every list item is taken; otherwise only the selected items
        ' are. ReDim to the count leaves one spare slot. For example, 3 items give indexes 0..3,
        ' of which 0..2 are filled, and intFileNameCount ends at 2.
        If intTotFileNameCount > 0 Then
            If lstFiles.SelectedItems.Count = 0 Then
                ReDim strTempFilenames(intTotFileNameCount)
                intFileNameCount = -1
                For j = 0 To intTotFileNameCount - 1
                    intFileNameCount = intFileNameCount + 1
                    If chkInsight.Checked Then
                        strTempFilenames(intFileNameCount) = lstFiles.Items(j)
                    Else
                        ' With TopLevelFolder set, FolderPath is joined to the item without adding
                        ' Slash.
                        If TopLevelFolder Then
                            strTempFilenames(intFileNameCount) = FolderPath & lstFiles.Items(j)
                        Else
                            strTempFilenames(intFileNameCount) = FolderPath & Slash & lstFiles.Items(j)
                        End If
                    End If
                Next j
            Else
                ReDim strTempFilenames(lstFiles.SelectedItems.Count)
                intFileNameCount = -1
                For j = 0 To lstFiles.SelectedItems.Count - 1
                    intFileNameCount = intFileNameCount + 1
                    If chkInsight.Checked Then
                        strTempFilenames(intFileNameCount) = lstFiles.SelectedItems(j)
                    Else
                        If TopLevelFolder Then
                            strTempFilenames(intFileNameCount) = FolderPath & lstFiles.SelectedItems(j)
                        Else
                            strTempFilenames(intFileNameCount) = FolderPath & Slash & lstFiles.SelectedItems(j)
                        End If
                    End If
                Next j
            End If
        End If
        ' Keeps the last index of the selection, because intFileNameCount is reused below for the
        ' merged list.
        intSelectedFileCount = intFileNameCount

        If intFileNameCount > -1 Then
            ' Each bucket is sized for the whole selection, so one extension can take every file
            ' without a resize.
            ReDim strTempPartFilenames(intFileNameCount + 1)
            ReDim strTempAsmFilenames(intFileNameCount + 1)
            ReDim strTempDrftFilenames(intFileNameCount + 1)
            ReDim strTempWeldmntFilenames(intFileNameCount + 1)
            ReDim ProcessedAssemblies(intFileNameCount + 1)    'list to prevent processing previously processed assembly
            ProcessedAssemblyCount = 0
            intPartCount = -1
            intAsmCount = -1
            intDrftCount = -1
            intWeldmntCount = -1
            For p = 0 To intFileNameCount
                ' The bucket is chosen from the last three characters, lowercased. .par and .psm
                ' both go to the part list, and files with any other ending are dropped.
                strExtension = LCase(strTempFilenames(p).Substring(strTempFilenames(p).Length - 3, 3))
                If strExtension = "par" Then                           '*.par files
                    intPartCount = intPartCount + 1
                    strTempPartFilenames(intPartCount) = strTempFilenames(p)
                ElseIf strExtension = "psm" Then
                    intPartCount = intPartCount + 1           '*.psm files
                    strTempPartFilenames(intPartCount) = strTempFilenames(p)
                ElseIf strExtension = "asm" Then
                    intAsmCount = intAsmCount + 1
                    strTempAsmFilenames(intAsmCount) = strTempFilenames(p)
                ElseIf strExtension = "dft" Then
                    intDrftCount = intDrftCount + 1
                    strTempDrftFilenames(intDrftCount) = strTempFilenames(p)
                ElseIf strExtension = "pwd" Then
                    intWeldmntCount = intWeldmntCount + 1
                    strTempWeldmntFilenames(intWeldmntCount) = strTempFilenames(p)
                End If
            Next p

            'Strip out sub assemblies so they are processed in the context of the super assemblies
            If chkInsight.Checked = False Then
                ' Sub-assembly stripping is skipped for Insight paths and when 3D styles are
                ' updated. In those cases every selected assembly is opened on its own.
                If chkUpdate3DStyles.Checked = False Then
                    If intAsmCount > -1 Then
                        CleanAssemblyList(strTempAsmFilenames, intAsmCount)
                    End If
                End If
            End If

            ' Becomes the last index of the merged list, which is the sum of the bucket sizes
            ' minus one. For example, 2 parts (count 1) and 3 assemblies (count 2) give 1 + 2 + 1
            ' = 4, so five files are at indexes 0..4.
            intTempFilenameCount = -1
            If intPartCount > -1 Then
                intTempFilenameCount = intPartCount
            End If
            If intAsmCount > -1 Then
                If intTempFilenameCount > -1 Then
                    intTempFilenameCount = intTempFilenameCount + intAsmCount + 1
                Else
                    intTempFilenameCount = intAsmCount
                End If
            End If
            If intDrftCount > -1 Then
                If intTempFilenameCount > -1 Then
                    intTempFilenameCount = intTempFilenameCount + intDrftCount + 1
                Else
                    intTempFilenameCount = intDrftCount
                End If
            End If
            If intWeldmntCount > -1 Then
                If intTempFilenameCount > -1 Then
                    intTempFilenameCount = intTempFilenameCount + intWeldmntCount + 1
                Else
                    intTempFilenameCount = intWeldmntCount
                End If
            End If
            ' Still -1 means no selected file had a recognised extension.
            If intTempFilenameCount = -1 Then
                If optAllFiles.Checked Then
                    txtStatus.Text = ""
                    txtStatus.Update()
                End If
                Me.Activate()
                MsgBox("Unexpected error encountered when processing file list.", MsgBoxStyle.Critical, "Open & Save")
                GoTo ErrExit
            End If

            ReDim strTempPrtAsmDrftFilenames(intTempFilenameCount + 1)

            ' The merged order is parts, assemblies, weldments, then drafts, so every draft is
            ' opened after all model files in the run. intFileNameCount becomes the last index
            ' that the main loop uses.
            intFileNameCount = -1
            For j = 0 To intPartCount
                intFileNameCount = intFileNameCount + 1
                strTempPrtAsmDrftFilenames(intFileNameCount) = strTempPartFilenames(j)
            Next j
            For j = 0 To intAsmCount
                intFileNameCount = intFileNameCount + 1
                strTempPrtAsmDrftFilenames(intFileNameCount) = strTempAsmFilenames(j)
            Next j
            For j = 0 To intWeldmntCount
                intFileNameCount = intFileNameCount + 1
                strTempPrtAsmDrftFilenames(intFileNameCount) = strTempWeldmntFilenames(j)
            Next j
            For j = 0 To intDrftCount
                intFileNameCount = intFileNameCount + 1
                strTempPrtAsmDrftFilenames(intFileNameCount) = strTempDrftFilenames(j)
            Next j
        Else
            If optAllFiles.Checked Then
                txtStatus.Text = ""
                txtStatus.Update()
            End If
            MsgBox("No Solid Edge documents are selected.", MsgBoxStyle.Exclamation, "Open & Save")
            GoTo ErrExit
        End If


        If Not chkInsight.Checked Then
            'Check if each top level assembly has a configuration file
            If intAsmCount > -1 Then
                ' Sized only when there are assemblies. With intAsmCount at -1, the loop below
                ' does not run.
                ReDim configExist(intAsmCount + 1)
            End If
            For j = 0 To intAsmCount
                ' Replaces the last three characters with cfg. For example, C:\a\top.asm becomes
                ' C:\a\top.cfg. Whether the file exists is tested by opening it for input, and any
                ' exception counts as no configuration.
                FileName = strTempAsmFilenames(j).Substring(0, (strTempAsmFilenames(j).Length - 3)) & "cfg"
                configExist(j).AssemblyName = strTempAsmFilenames(j)
                'Open file
                Try
                    Dim cfgFileNum As Integer
                    cfgFileNum = FreeFile()
                    FileOpen(cfgFileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                    configExist(j).ConfigurationExists = True
                    FileClose(cfgFileNum)
                Catch ex As Exception
                    configExist(j).ConfigurationExists = False
                End Try
            Next j
        End If

        ' Create a reference to DesignManager and run FindBrokenLinks on the top level files  (asms, dft, par, and childpwds)
        txtStatus.Text = "Checking for broken links"
        txtStatus.Update()
        ' DesignManager is started, used for the broken-link check on the merged list, then quit
        ' and released before Solid Edge is attached.
        objDesignManager = CType(CreateObject("DesignManager.Application"), DesignManager.Application)

        objDesignManager.FindBrokenLinks(strTempPrtAsmDrftFilenames, , False, True, True, True, True, True, True, True)
        objDesignManager.Quit()
        Marshal.FinalReleaseComObject(objDesignManager)
        GarbageCollection()
        objDesignManager = Nothing

        Try
            ' Output mode creates the log or truncates it. FreeFile supplies an unused file
            ' number.
            FileNum = FreeFile()
            FileOpen(FileNum, txtLogFile.Text, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Catch ex As Exception
            Me.Activate()
            MsgBox("Error opening specified logfile: '" & txtLogFile.Text & "'" & vbCr & _
                   "Make sure you have write access", _
                   MsgBoxStyle.Critical, "Open & Save")
            GoTo ErrExit
        End Try

        ' The header holds the date and time, any message-filter error, the style-update note and
        ' the top-level assembly list.
        PrintLine(FileNum, "Open & Save: " & Today() & ", " & TimeOfDay())
        If lines <> "" Then PrintLine(FileNum, lines) : lines = ""
        PrintLine(FileNum, "")
        If chkUpdate3DStyles.Checked Then
            PrintLine(FileNum, "Updated 3D Face and View Styles")
            PrintLine(FileNum, "")
        End If

        PrintLine(FileNum, "Top Level Assemblies")
        If intAsmCount > -1 Then
            For j = 0 To intAsmCount
                PrintLine(FileNum, strTempAsmFilenames(j))
            Next
        End If
        PrintLine(FileNum, "")

        Try
            ' GetObject with no path attaches to a running Solid Edge. An exception means none is
            ' running, so a new instance is created below. If that also fails, End terminates the
            ' program.
            objApp = CType(GetObject(, "SolidEdge.Application"), SolidEdgeFramework.Application)
            appWasNewlyStarted = False
        Catch ex As Exception
            txtStatus.Text = "Starting Solid Edge ..."
            txtStatus.Update()
            appWasNewlyStarted = True
        End Try
        If appWasNewlyStarted Then
            Try
                objApp = CType(CreateObject("SolidEdge.Application"), SolidEdgeFramework.Application)
            Catch ex As Exception
                Me.Activate()
                MsgBox("Cannot start Solid Edge.", vbCritical, "Open & Save")
                FileClose(FileNum)
                End
            End Try
        End If
        objApp.Visible = True
        ' When neither option is checked, DisplayAlerts keeps whatever the instance already had.
        If OptSuppressDialogs.Checked Then
            objApp.DisplayAlerts = False
        End If
        If OptShowDialogs.Checked Then
            objApp.DisplayAlerts = True
        End If

        ' Mode 1 is used only when assemblies are selected. The mode read by GetAssemblyMode is
        ' restored at ExitSub.
        If chkAssemblyDifference.Checked And intAsmCount > -1 Then
            SetAssemblyMode(1)
        Else
            SetAssemblyMode(2)
        End If

        If chkProcessReleased.Checked Then
            ' &H80000001 is HKEY_CURRENT_USER and type 4 is a DWORD value. The override is written
            ' as 1 only when it is absent or 0, and it is deleted again at ExitSub or ErrExit.
            Dim Hlocal As Integer = &H80000001
            Dim substrKey As String
            Dim valKeyName As String
            Dim tmpValue As String
            Dim valKeyValueOut As String
            Dim valKeyType As Integer

            substrKey = strRegistryBase & "\Debug"
            valKeyName = "DocMgmt_OverrideStatusCheckForFileAccess"
            tmpValue = QueryValue(Hlocal, substrKey, valKeyName)
            If tmpValue = "" Then
                Hlocal = &H80000001
                substrKey = strRegistryBase & "\Debug"
                valKeyName = "DocMgmt_OverrideStatusCheckForFileAccess"
                valKeyValueOut = "1"
                valKeyType = 4
                SetKeyValue(Hlocal, substrKey, valKeyName, valKeyValueOut, valKeyType)
            End If
            If tmpValue = "0" Then
                Hlocal = &H80000001
                substrKey = strRegistryBase & "\Debug"
                valKeyName = "DocMgmt_OverrideStatusCheckForFileAccess"
                valKeyValueOut = "1"
                valKeyType = 4
                SetKeyValue(Hlocal, substrKey, valKeyName, valKeyValueOut, valKeyType)
            End If
        End If

        ' 999 means no status was overridden for the current file. It is set to 0 when a
        ' released-type document is let through, and reset at NextDocument.
        lngStatus = 999
        ' Solid Edge is quit and recreated whenever j reaches 50, 100, 150 and so on, so the first
        ' restart happens before the 51st file. The loop waits 14 seconds before creating the new
        ' instance.
        Dim processCount As Integer = 50
        For j = 0 To intFileNameCount
            System.Windows.Forms.Application.DoEvents()
            If StopProcess Then
                Me.Activate()
                MsgBox("Processing aborted.")
                GoTo ExitSub
            End If

            If j = processCount Then
                processCount = processCount + 50
                txtStatus.Text = "Closing and restarting Solid Edge..."
                txtStatus.Update()
                objApp.Quit()
                If Not tmpWindow Is Nothing Then
                    Marshal.FinalReleaseComObject(tmpWindow)
                End If
                If Not tmpDoc Is Nothing Then
                    Marshal.FinalReleaseComObject(tmpDoc)
                End If
                Marshal.FinalReleaseComObject(objApp)
                GarbageCollection()
                objDesignManager = Nothing
                tmpWindow = Nothing
                tmpDoc = Nothing
                objApp = Nothing
                Sleep(14000)
                Try
                    objApp = CType(CreateObject("SolidEdge.Application"), SolidEdgeFramework.Application)

                Catch ex As Exception
                    Me.Activate()
                    MsgBox("Cannot start Solid Edge.")
                    FileClose(FileNum)
                    End
                End Try
                objApp.Visible = True
                If OptSuppressDialogs.Checked Then
                    objApp.DisplayAlerts = False
                End If
                If OptShowDialogs.Checked Then
                    objApp.DisplayAlerts = True
                End If
            End If

            ' The status line shows a 1-based position. For example, j = 0 of a five-file list
            ' reads "file 1 of 5".
            txtStatus.Text = "Processing file " & j + 1 & " of " & intFileNameCount + 1 & ": '" & strTempPrtAsmDrftFilenames(j) & "'"
            txtStatus.Update()
            ' Read-only files are not opened. tmpDoc is set to Nothing and the note in lines is
            ' printed by the Nothing branch of the matching document type. Insight paths skip this
            ' attribute check.
            If chkInsight.Checked = False Then
                Dim attr As FileAttribute
                attr = GetAttr(strTempPrtAsmDrftFilenames(j))
                If (attr And FileAttribute.ReadOnly) Then
                    tmpDoc = Nothing
                    lines = "   The file is read only."
                    GoTo DocumentProcessing
                End If
            End If
            If strTempPrtAsmDrftFilenames(j).EndsWith("asm") Then
                ' The macro flag stays at 1 while an assembly is open and is set back to 0 after
                ' the assembly save.
                SetOpenSaveMacroFlag(1)
                ' The reopen of the previous assembly left mode 2, and each first pass uses mode 1.
                If chkAssemblyDifference.Checked Then SetAssemblyMode(1)
            End If
            If chkInsight.Checked = False Then
                ' Status is compared in upper case. With chkProcessReleased checked, Released, In
                ' Work, Baselined and Obsolete documents are flagged through blnChangedStatus and
                ' lngStatus = 0, and a log line is written.
                strSEStatus = GetStatus(strTempPrtAsmDrftFilenames(j))
                If chkProcessReleased.Checked Then
                    If UCase(strSEStatus) = "RELEASED" Then
                        blnChangedStatus = True
                        lngStatus = 0
                    ElseIf UCase(strSEStatus) = "IN WORK" Then
                        blnChangedStatus = True
                        lngStatus = 0
                    ElseIf UCase(strSEStatus) = "BASELINED" Then
                        blnChangedStatus = True
                        lngStatus = 0
                    ElseIf UCase(strSEStatus) = "OBSOLETE" Then
                        blnChangedStatus = True
                        lngStatus = 0
                    End If
                    If lngStatus = 0 Then
                        PrintLine(FileNum, "Released/baselined/obselete/in work document was saved > " & strTempPrtAsmDrftFilenames(j))
                    End If
                End If

                ' Any status other than Available or In Review is skipped unless it was flagged
                ' above. For example, a Released file with chkProcessReleased unchecked is logged
                ' as not processed, and the loop moves on.
                If UCase(strSEStatus) <> "AVAILABLE" And UCase(strSEStatus) <> "IN REVIEW" Then
                    If Not blnChangedStatus Then
                        blnChangedStatus = False
                        strSEStatus = ""
                        lngStatus = 999
                        PrintLine(FileNum, "***Document is either released, baselined, or obselete and was not processed. > " & strTempPrtAsmDrftFilenames(j))
                        PrintLine(FileNum, "")
                        ' Skipped documents jump past NextFile to NextDocument, which resets the
                        ' status fields as well.
                        GoTo NextDocument
                    End If
                End If
            End If

            Try
                ' appWasNewlyStarted is reused here as an open-failed flag. On failure, the active
                ' document is closed, Solid Edge is quit and released, and the loop waits 10
                ' seconds before one retry on a fresh instance.
                tmpDoc = objApp.Documents.Open(strTempPrtAsmDrftFilenames(j))
                appWasNewlyStarted = False
            Catch ex As Exception
                txtStatus.Text = "Error opening document.  Closing and restarting Solid Edge..."
                txtStatus.Update()
                tmpDoc = Nothing
                appWasNewlyStarted = True
            End Try
            If appWasNewlyStarted Then
                Try
                    tmpDoc = objApp.ActiveDocument
                    If Not tmpDoc Is Nothing Then tmpDoc.Close(False)
                    objApp.Quit()
                    If Not tmpDoc Is Nothing Then Marshal.FinalReleaseComObject(tmpDoc)
                    Marshal.FinalReleaseComObject(objApp)
                    GarbageCollection()
                    tmpDoc = Nothing
                    objApp = Nothing
                    ' Errors during this shutdown are swallowed so that the restart below is still
                    ' attempted.
                    Sleep(10000)
                Catch ex As Exception

                End Try

            End If

            If appWasNewlyStarted Then
                Try
                    objApp = CType(CreateObject("SolidEdge.Application"), SolidEdgeFramework.Application)
                    tmpDoc = objApp.Documents.Open(strTempPrtAsmDrftFilenames(j))

                Catch ex As Exception
                    Me.Activate()
                    MsgBox("Cannot start Solid Edge or open document.", MsgBoxStyle.OkOnly)
                    PrintLine(FileNum, strTempPrtAsmDrftFilenames(j) & "failed to open, skipping to the next file")
                    ' A second failure logs the file and goes to NextDocument. The run continues
                    ' with the next file.
                    GoTo NextDocument
                End Try
            End If
            ' Reapplied because objApp may be a new instance after a restart.
            objApp.Visible = True
            If OptSuppressDialogs.Checked Then
                objApp.DisplayAlerts = False
            End If
            If OptShowDialogs.Checked Then
                objApp.DisplayAlerts = True
            End If
' Also reached from the read-only check, with tmpDoc set to Nothing.
DocumentProcessing:
            'Query document type from the file extension instead of the document type
            strExtension = LCase(strTempPrtAsmDrftFilenames(j).Substring(strTempPrtAsmDrftFilenames(j).Length - 3, 3))
            If strExtension = "par" Or strExtension = "psm" Then


                ' tmpDoc is Nothing only for a read-only file, so the note in lines is logged and
                ' the file is skipped.
                If tmpDoc Is Nothing Then
                    PrintLine(FileNum, "Part/Sheetmetal Document> " & strTempPrtAsmDrftFilenames(j))
                    PrintLine(FileNum, lines)
                    PrintLine(FileNum, "")
                    GoTo NextFile
                ElseIf tmpDoc.Type = SolidEdgeConstants.DocumentTypeConstants.igPartDocument Or tmpDoc.Type = SolidEdgeConstants.DocumentTypeConstants.igSheetMetalDocument Then      'Part document
                    ' A document that has models gets a new window, a fitted view, a one-second
                    ' wait and a closed window before it is saved and logged. A document with no
                    ' models is saved and logged as having no features.
                    If tmpDoc.Models.Count > 0 Then
                        tmpDoc.NewWindow()
                        tmpWindow = objApp.ActiveWindow
                        tmpWindow.View.Fit()
                        Sleep(1000)
                        tmpWindow.Close()
                        If chkUpdate3DStyles.Checked Then
                            Update3DStyles(tmpDoc)
                        End If

                        ' A failed save stops the whole run: the user is told, Solid Edge is quit
                        ' and released, and ErrExit closes the log.
                        Try
                            tmpDoc.Save()
                        Catch
                            MsgBox("Error attempting to save document" & vbCr & _
                                   "Make sure you have write access")
                            objApp.Quit()
                            Marshal.FinalReleaseComObject(objApp)
                            GarbageCollection()
                            GoTo ErrExit
                        End Try
                        WritePartLogInformation(tmpDoc, FileNum)
                    Else
                        If chkUpdate3DStyles.Checked Then
                            Update3DStyles(tmpDoc)
                        End If
                        Try
                            tmpDoc.Save()
                        Catch
                            MsgBox("Error attempting to save document" & vbCr & _
                                   "Make sure you have write access")
                            objApp.Quit()
                            Marshal.FinalReleaseComObject(objApp)
                            GarbageCollection()
                            GoTo ErrExit
                        End Try
                        PrintLine(FileNum, "Part/Sheetmetal Document> " & strTempPrtAsmDrftFilenames(j))
                        PrintLine(FileNum, "   Document doesn't contain any features.")
                        PrintLine(FileNum, "")
                    End If

                Else        'Not part document
                    GoTo NextFile
                End If

            ElseIf strExtension = "asm" Then
                If tmpDoc Is Nothing Then
                    PrintLine(FileNum, "Assembly Document> " & strTempPrtAsmDrftFilenames(j))
                    PrintLine(FileNum, lines)
                    PrintLine(FileNum, "")
                    GoTo NextFile
                Else
                    ' With chkAssemblyDifference checked, the state is captured in mode 1 with
                    ' code 4 into BadAsmList. The document is then closed without saving, the mode
                    ' is switched to 2 and the assembly is reopened for a second capture. Without
                    ' the option, BadAsmList and asmCount keep what an earlier assembly left, or
                    ' Nothing and -1.
                    If chkAssemblyDifference.Checked Then
                        GetCurrentAssemblyState(tmpDoc, BadAsmList, asmCount, 4)
                        txtSubAsm.Text = "First pass complete, now load assemly parts active"
                        txtSubAsm.Update()
                        tmpDoc.Close(False)
                        Marshal.FinalReleaseComObject(tmpDoc)
                        GarbageCollection()
                        Sleep(1000)
                        SetAssemblyMode(2)

                        'Reopen the assembly document
                        Try
                            tmpDoc = objApp.Documents.Open(strTempPrtAsmDrftFilenames(j))


                        Catch ex As Exception
                            PrintLine(FileNum, "Problem with processing " & strTempPrtAsmDrftFilenames(j) & ", skipping to next file")
                            GoTo NextDocument
                        End Try
                    End If

                    ' The second capture, with code 5, fills asmComponents. Both lists are logged
                    ' before the save.
                    GetCurrentAssemblyState(tmpDoc, asmComponents, asmComponentsCount, 5)
                    txtSubAsm.Text = "Writing Assembly log Info"
                    txtSubAsm.Update()
                    WriteAssemblyLogInformation(BadAsmList, asmCount, asmComponents, asmComponentsCount, FileNum)

                    ' FORCE_SAVE_LINKED_DOCS is written only when it is absent or 0: as 0 for a
                    ' style update, as 1 otherwise. After the save it is always written as 0.
                    If chkUpdate3DStyles.Checked Then
                        Dim dat As String = QueryValue(&H80000001, strRegistryBase + "\Debug", "FORCE_SAVE_LINKED_DOCS")
                        If dat = "" Or dat = "0" Then
                            SetKeyValue(&H80000001, strRegistryBase + "\Debug", "FORCE_SAVE_LINKED_DOCS", "0", 4)
                        End If
                        Update3DStyles(tmpDoc)
                    Else
                        Dim dat As String = QueryValue(&H80000001, strRegistryBase + "\Debug", "FORCE_SAVE_LINKED_DOCS")
                        If dat = "" Or dat = "0" Then
                            SetKeyValue(&H80000001, strRegistryBase + "\Debug", "FORCE_SAVE_LINKED_DOCS", "1", 4)
                        End If
                    End If
                    txtSubAsm.Text = "Saving Assembly"
                    txtSubAsm.Update()
                    Try
                        tmpDoc.Save()
                    Catch
                        MsgBox("Error attempting to save document" & vbCr & _
                               "Make sure you have write access")
                        objApp.Quit()
                        Marshal.FinalReleaseComObject(objApp)
                        GarbageCollection()
                        GoTo ErrExit
                    End Try
                    txtSubAsm.Text = ""
                    txtSubAsm.Update()
                    SetKeyValue(&H80000001, strRegistryBase + "\Debug", "FORCE_SAVE_LINKED_DOCS", "0", 4)
                    SetOpenSaveMacroFlag(0)
                End If

            ElseIf strExtension = "pwd" Then
                If tmpDoc Is Nothing Then
                    PrintLine(FileNum, "Weldment Document> " & strTempPrtAsmDrftFilenames(j))
                    PrintLine(FileNum, lines)
                    PrintLine(FileNum, "")
                    GoTo NextFile
                Else
                    ' Log details, including the empty-weldment note, are written only for a real
                    ' weldment document. The window fit and the save run for any document opened
                    ' from a .pwd file.
                    If tmpDoc.Type = SolidEdgeConstants.DocumentTypeConstants.igWeldmentDocument Then
                        WriteWeldmentLogInfo(tmpDoc, FileNum)

                        If tmpDoc.WeldmentModels.Count = 0 Then
                            PrintLine(FileNum, "Weldment Document> " & strTempPrtAsmDrftFilenames(j))
                            PrintLine(FileNum, "No Linked Assembly.  Empty File")
                            PrintLine(FileNum, "")
                        End If
                    End If
                    tmpDoc.NewWindow()
                    tmpWindow = objApp.ActiveWindow
                    tmpWindow.View.Fit()
                    tmpWindow.Close()


                    If chkUpdate3DStyles.Checked Then
                        Update3DStyles(tmpDoc)
                    End If

                    Try
                        tmpDoc.Save()
                    Catch
                        MsgBox("Error attempting to save document" & vbCr & _
                               "Make sure you have write access")
                        objApp.Quit()
                        Marshal.FinalReleaseComObject(objApp)
                        GarbageCollection()
                        GoTo ErrExit
                    End Try
                End If
            ElseIf strExtension = "dft" Then

                If tmpDoc Is Nothing Then
                    PrintLine(FileNum, "Draft Document> " & strTempPrtAsmDrftFilenames(j))
                    PrintLine(FileNum, lines)
                    PrintLine(FileNum, "")
                    GoTo NextFile
                Else
                    ' Every dimension's name, value, prefix and suffix is recorded before the
                    ' model links update the views, for the draft log writer. k is one flat index
                    ' across all sheets. For example, sheets with 3 and 2 dimensions fill entries
                    ' 0..4 out of a ReDim of 5.
                    If chkUpdateDV.Checked Then

                        'First count the total dimensions of the draft
                        drftTotalDimensionsCount = 0
                        For p = 1 To tmpDoc.Sheets.Count
                            drftTotalDimensionsCount = drftTotalDimensionsCount + tmpDoc.Sheets.Item(p).Dimensions.Count
                        Next

                        If drftTotalDimensionsCount > 0 Then
                            ReDim drftDimensions(drftTotalDimensionsCount)
                        End If
                        k = -1
                        For p = 1 To tmpDoc.Sheets.Count
                            sheetDims = tmpDoc.Sheets.Item(p).Dimensions.Count
                            For q = 1 To sheetDims
                                k = k + 1
                                drftDimensions(k).Name = tmpDoc.Sheets.Item(p).Dimensions.Item(q).Name
                                drftDimensions(k).Value = tmpDoc.Sheets.Item(p).Dimensions.Item(q).Value
                                drftDimensions(k).Prefix = tmpDoc.Sheets.Item(p).Dimensions.Item(q).PrefixString
                                drftDimensions(k).Suffix = tmpDoc.Sheets.Item(p).Dimensions.Item(q).SuffixString
                                ' Each entry starts as not validated, for
                                ' WriteDraftLogInformation.
                                drftDimensions(k).Validated = False
                            Next q
                        Next p

                        'Process draft linked models before save
                        For p = 1 To tmpDoc.ModelLinks.Count
                            ' Sheets, dimensions and model links are 1-based collections.
                            tmpDoc.ModelLinks(p).UpdateViews()
                        Next p

                        'get the total number of drawing views in the draft
                        drftDrawingViewCount = 0
                        For p = 1 To tmpDoc.Sheets.Count
                            drftDrawingViewCount = drftDrawingViewCount + tmpDoc.Sheets.Item(p).DrawingViews.Count
                        Next p

                    End If


                    ' When chkUpdateDV is unchecked, the view count, dimension array and dimension
                    ' count passed here still hold the values of an earlier draft in the run, or 0
                    ' and Nothing.
                    WriteDraftLogInformation(tmpDoc, drftDrawingViewCount, FileNum, drftDimensions, drftTotalDimensionsCount, configExist, intAsmCount)

                    Try
                        tmpDoc.Save()
                    Catch
                        MsgBox("Error attempting to save document" & vbCr & _
                               "Make sure you have write access")
                        objApp.Quit()
                        Marshal.FinalReleaseComObject(objApp)
                        GarbageCollection()
                        GoTo ErrExit
                    End Try
                End If
            End If
' The document has already been saved, so it is closed with False (no save) here.
NextFile:
            If Not tmpDoc Is Nothing Then
                tmpDoc.Close(False)
            End If
            tmpDoc = Nothing
' Skipped and failed files land here directly. Clearing the status fields makes the next file
' start with lngStatus at 999.
NextDocument:
            blnChangedStatus = False
            strSEStatus = ""
            lngStatus = 999

        Next j
' Reached after the last file or on a stop. It closes the log, restores the saved assembly mode
' and quits Solid Edge.
ExitSub:
        Me.Activate()
        FileClose(FileNum)
        SetAssemblyMode(AssemblyMode)

        ' objApp is Nothing when the restart for the last file failed.
        If Not objApp Is Nothing Then
            objApp.Quit()
            Marshal.FinalReleaseComObject(objApp)
        End If
        GarbageCollection()
        ' Removes the status-override value set before the loop, so it does not outlive the run.
        If chkProcessReleased.Checked Then
            Dim Hlocal As Integer = &H80000001
            Dim substrKey As String
            Dim valKeyName As String
            substrKey = strRegistryBase & "\Debug"
            valKeyName = "DocMgmt_OverrideStatusCheckForFileAccess"
            DeleteValue(Hlocal, substrKey, valKeyName)
        End If

        txtStatus.Text = "Finished processing."
        txtStatus.Update()
        txtSubAsm.Text = ""
        txtSubAsm.Update()
        btnExit.Text = "Exit"
        Try
            MessageFilter.Revoke()
        Catch ex As Exception
            ' A Revoke failure is appended to the log file after the log has been closed.
            My.Computer.FileSystem.WriteAllText(txtLogFile.Text, "Error revoking the message filter." & vbCrLf, True)
        End Try
        Return


' Reached on an early stop before the log is written, a declined log overwrite, or a failed save.
' objApp and tmpDoc may be Nothing here, and the log is open only after a failed save.
ErrExit:
        ' Unlike ExitSub, this path releases references without quitting Solid Edge. It also
        ' clears UserSelectedMode so that new options can be chosen.
        FileClose(FileNum)
        If chkProcessReleased.Checked Then
            Dim Hlocal As Integer = &H80000001
            Dim substrKey As String
            Dim valKeyName As String
            substrKey = strRegistryBase & "\Debug"
            valKeyName = "DocMgmt_OverrideStatusCheckForFileAccess"
            DeleteValue(Hlocal, substrKey, valKeyName)
        End If

        ' tmpDoc and objApp are Nothing when the exit happens before Solid Edge was attached.
        If Not tmpDoc Is Nothing Then
            Marshal.FinalReleaseComObject(tmpDoc)
        End If
        If Not objApp Is Nothing Then
            Marshal.FinalReleaseComObject(objApp)
        End If
        GarbageCollection()
        UserSelectedMode = False
        txtStatus.Text = "Select new options or Exit"
        txtStatus.Update()
        btnExit.Text = "Exit"
        Try
            MessageFilter.Revoke()
        Catch ex As Exception
            My.Computer.FileSystem.WriteAllText(txtLogFile.Text, "Error revoking the message filter." & vbCrLf, True)
        End Try
    End Sub


End Class
