Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Public Class Form1
    ''' <summary>
    ''' Comma-separated column titles for the threaded sheet (position 4). CreateFile_From_Scratch
    ''' splits this on commas and writes each title into row 1, so a title can never contain a
    ''' comma. Write_Excel_XLSX fills only columns 1 to 15 of these 21 titles and never column 6.
    ''' For example, column 3 (Thread Family) receives the fifth field of a standard data line and
    ''' column 5 (Nominal Diameter) the first.
    ''' </summary>
    Dim sThreaded_Header As String = "Thread Type - Standard(1). Straight(2) or Tapered(3),Sub Type,Thread Family,Size,Nominal Diameter,Tap Drill Diameter,Internal Minor,External Minor,Outside Pipe Diameter,Length For External Threads,Inside Pipe Diameter,Length For Internal Threads,Thread Height,Thread Type External,Thread Type Internal,Start Chamfer Offset,Start Chamfer Angle,End Chamfer Offset,End Chamfer Angle,Hole Depth,V Bottom Angle"
    ''' <summary>
    ''' Titles for the Simple sheet (position 3), written into row 1 the same way. The end-of-file
    ''' simple pass fills only its first four columns: the sub type, the diameter text as Size,
    ''' "Exact" as Fit, and the same diameter as a number under Hole Diameter.
    ''' </summary>
    Dim sSimple_Header As String = "Sub Type,Size,Fit,Hole Diameter,Start Chamfer Offset,Start Chamfer Angle,End Chamfer Offset,End Chamfer Angle,Hole Depth,V Bottom Angle"
    ''' <summary>
    ''' Titles for the Counterbore sheet (position 5), written only when a workbook is built from
    ''' scratch. Write_Out_File_Data passes only sheet positions 3 and 4 to Write_Excel_XLSX, so
    ''' this sheet keeps just its title row.
    ''' </summary>
    Dim sCounterbore As String = "Sub Type,Size,Fit,Hole Diameter,Counterbore Diameter,Counterbore Depth,Start Chamfer Offset,Start Chamfer Angle,Neck Chamfer Offset,Neck Chamfer Angle,End Chamfer Offset,End Chamfer Angle,Hole Depth,V Bottom Angle"
    ''' <summary>
    ''' Titles for the Countersink sheet (position 6); like the counterbore titles, they are only
    ''' written as the header row of a workbook built from scratch.
    ''' </summary>
    Dim sCountersink As String = "Sub Type,Size,Fit,Hole Diameter,Countersink Diameter,Countersink Angle,Countersink Head Clearance,Start Chamfer Offset,Start Chamfer Angle,End Chamfer Offset,End Chamfer Angle,Hole Depth,V Bottom Angle"
    ''' <summary>
    ''' Full path of the run log, set in Form1_Load to Output_Log.txt beside the executable.
    ''' Process_Click deletes and rewrites it on each run, and Check_For_OutputLog enables the View
    ''' Log button only while it exists.
    ''' </summary>
    Dim sOutputLog As String = Nothing
    ''' <summary>
    ''' Path of Holes.xlsx beside the executable. When it passes TemplateFile_Format_Correct, every
    ''' new output workbook starts as a copy of it instead of being built from scratch.
    ''' </summary>
    Dim sLocalizedTemplate As String = Nothing
    ''' <summary>
    ''' Folder of the running executable; it also holds the Temp folder that
    ''' CreateFile_From_Template stages its copies in.
    ''' </summary>
    Dim sEXEPath As String = Nothing
    ''' <summary>
    ''' Current output folder, seeded in Form1_Load from the saved setting or the Holes folder found
    ''' there. It is also the starting folder of the folder browser.
    ''' </summary>
    Dim sDirectoryLocation As String = Nothing
    'Holes folder in main language on the system
    Dim sSolidEdgePref As String = Nothing
    'Keeps the current location of the header in the file.  
    Dim eCurrentHeader As Header
    ''' <summary>
    ''' Set once in Form1_Load. Write_Excel_XLSX reads it to choose between CreateFile_From_Template
    ''' and CreateFile_From_Scratch for every new workbook.
    ''' </summary>
    Dim bHoleTemplate_Found As Boolean = False
    Dim bFileCreated As Boolean = False
    ''' <summary>
    ''' Unit of the section being read: "inch" after BeginInch, "mm" after BeginMetric.
    ''' Write_Excel_XLSX derives the file suffix (_Inch or _Metric) and the Units sheet cell from
    ''' it. It is a form field, so it keeps the last value from one file to the next.
    ''' </summary>
    Dim sUnit As String = Nothing
    ''' <summary>
    ''' Per-file flags that Process_Click resets before each Write_Out_File_Data. Write_Excel_XLSX
    ''' receives them ByRef: while one is False, the next write in that unit must create a new
    ''' workbook. Once the first write sets it True, later sections of the same unit append rows to
    ''' that workbook.
    ''' </summary>
    Dim bInchFile As Boolean = False
    Dim bMetricFile As Boolean = False

    ''' <summary>
    ''' Run totals for the summary at the top of the log and for the closing message box; nPassed
    ''' and nFailed count files, not log lines.
    ''' </summary>
    Dim nTotal_Files_To_Convert As Integer = 0
    Dim nPassed As Integer = 0
    Dim nFailed As Integer = 0
    ''' <summary>
    ''' Log lines gathered during a run and written to sOutputLog at its end. Add_Msg_To_Array keeps
    ''' each text once, so repeated writes to one workbook leave a single "has been converted" line.
    ''' </summary>
    Dim aFailed_LogInfo As New ArrayList
    Dim aPassed_LogInfo As New ArrayList
    ''' <summary>
    ''' Distinct diameter strings that Write_Excel_XLSX collects from column 5 of every threaded
    ''' write, kept per unit. Write_Out_File_Data clears both lists at the start of a file and
    ''' writes them to the Simple sheet after the file's last line. Each file therefore gets one
    ''' simple row per distinct diameter and unit.
    ''' </summary>
    Dim aMetricSimpleDia As New ArrayList
    Dim aStandardSimpleDia As New ArrayList

    ''' <summary>
    ''' Converts every listed file in list order. For each file it reads the lines, validates all of
    ''' them with Check_Line_Format, requires the last marker to be EndInch or EndMetric, and then
    ''' hands the lines to Write_Out_File_Data. Results collect in the two log lists and are written
    ''' to sOutputLog once at the end. An exception that escapes a file stops the loop for the
    ''' remaining files, but the summary and log are still written for the files already done.
    ''' </summary>
    Private Sub Process_Click(sender As Object, e As EventArgs) Handles ProcessBtn.Click
        Dim aInputLines As Object = Nothing
        Dim sMsg As String
        Dim sCurrentFile As String = Nothing


        Dim dirWorking As IO.DirectoryInfo = Nothing
        Dim dir_Shapes As IO.DirectoryInfo = Nothing
        Dim Master_ShapeDir() As IO.DirectoryInfo = Nothing
        Dim currentDirectory As IO.DirectoryInfo = Nothing
        Dim nProgressIndex As Integer = 0
        Dim i As Integer = 0

        Dim aArray As New ArrayList
        aArray.Clear()
        Dim bFailed As Boolean = False
        Dim bValid As Boolean = False
        sMsg = Nothing

        'Make sure there are items to process
        If ListBox1.Items.Count = 0 Then
            MsgBox("You need to provide file(s) to be converted.")
            Exit Sub
        End If

        'Make sure there is an output dirctory specified.

        If Output_Directory_TB.Text.Trim = "" Then
            MsgBox("You need to provide an output dirctory.")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim bProcessFile As Boolean = True


        ''Initialize results and output log
        aFailed_LogInfo.Clear()
        ' Both lists and the log file are reset so that all messages of this run can be written in
        ' one place at the end. File.Delete does nothing when the log does not exist yet.
        aPassed_LogInfo.Clear()
        'Start with a clean output log so that i can process all of the log messages in one routine at the end.
        System.IO.File.Delete(sOutputLog)
        nTotal_Files_To_Convert = ListBox1.Items.Count
        nFailed = 0
        nPassed = 0
        Try
            For nProgressIndex = 0 To ListBox1.Items.Count - 1
                bFileCreated = False
                ' Message counts before this file, so the checks after it can tell whether this
                ' file added failed or passed lines. Example: 3 failed lines before and 4 after
                ' means the file counts as failed, even if it also added passed lines.
                Dim nFailedMsgs As Integer = aFailed_LogInfo.Count
                Dim nPassedMsgs As Integer = aPassed_LogInfo.Count
                ' This only updates the progress label. A missing file still goes through
                ' ReadInFile, which sets bFailed and leaves aArray empty, and the file is then
                ' rejected below because no EndInch or EndMetric marker was seen.
                If System.IO.File.Exists(ListBox1.Items(nProgressIndex)) Then
                    Dim fi As New System.IO.FileInfo(ListBox1.Items(nProgressIndex))
                    resultLabel.Text = "Converting: " & fi.Name
                    Me.Update()
                End If

                'Process the next file
                bProcessFile = True
                bFailed = False
                ' Check_Line_Format keeps its marker state in this field, so it must start at
                ' NotDefined for every file. Otherwise the previous file's last marker would
                ' decide whether this file's first BeginInch or BeginMetric is accepted.
                eCurrentHeader = Header.NotDefined
                aArray.Clear()
                'Read in the file.
                ReadInFile(ListBox1.Items(nProgressIndex), aArray, False, bFailed)
                'test to make sure the whole file is correct

                For i = 0 To aArray.Count - 1
                    ' Every line is checked before anything is written, so one invalid line
                    ' anywhere keeps the whole file from producing a workbook. The first invalid
                    ' line stops the loop, and its message is the one logged.
                    bValid = True
                    sMsg = Nothing
                    Check_Line_Format(aArray(i), bValid, sMsg)

                    If bValid = False Then
                        Add_Msg_To_Array(aFailed_LogInfo, ListBox1.Items(nProgressIndex).ToString & ": File Invalid - " & sMsg)
                        bProcessFile = False
                        Exit For
                    End If
                Next

                ' An empty or unreadable file leaves bValid True and eCurrentHeader at NotDefined,
                ' so it fails here. When a line was invalid, bProcessFile is already False and
                ' neither branch logs a second message.
                If bValid = True And eCurrentHeader <> Header.EndInch And eCurrentHeader <> Header.EndMetric Then
                    Add_Msg_To_Array(aFailed_LogInfo, ListBox1.Items(nProgressIndex).ToString & ": File Invalid - It doesn't end with either EndInch or EndMetric.")
                    bProcessFile = False
                Else
                    ' The unit flags are cleared so that the first write in each unit creates a
                    ' fresh workbook for this file rather than appending to the previous file's
                    ' output.
                    If bProcessFile Then
                        'Process the file
                        bInchFile = False
                        bMetricFile = False
                        Write_Out_File_Data(ListBox1.Items(nProgressIndex), aArray, bFailed)
                        ' Write_Out_File_Data sets bFailed only when the output path can't be
                        ' built. Conversion errors arrive as messages in the log lists instead.
                        If bFailed Then
                            Add_Msg_To_Array(aFailed_LogInfo, ListBox1.Items(nProgressIndex).ToString & ": Problem writing out the modified file.")
                        End If
                    End If
                End If

                'Count files, not messages: a file with any failed output is failed.
                If aFailed_LogInfo.Count > nFailedMsgs Then
                    nFailed += 1
                ElseIf aPassed_LogInfo.Count > nPassedMsgs Then
                    nPassed += 1
                End If
            Next
        Catch ex As Exception

        End Try

        ' The summary lines go at the top of the passed list, which becomes the first part of the
        ' log. The "Converted Files:" heading is added only when at least one file passed.
        aPassed_LogInfo.Insert(0, "Total Files: " & nTotal_Files_To_Convert.ToString)
        aPassed_LogInfo.Insert(1, "Converted Files: " & nPassed.ToString)
        aPassed_LogInfo.Insert(2, "Failed Files: " & nFailed.ToString)
        If nPassed > 0 Then
            aPassed_LogInfo.Insert(3, "")
            aPassed_LogInfo.Insert(4, "Converted Files:")
        End If


        'Write what passed to the total log.
        Write_Out_Array(sOutputLog, aPassed_LogInfo, False)
        'If there were any failures write them out to the log.
        If nFailed > 0 Then
            ' The failed list is appended after the passed list under its own heading, and only
            ' when at least one file counted as failed.
            aFailed_LogInfo.Insert(0, "")
            aFailed_LogInfo.Insert(1, "Failed Files:")
            Write_Out_Array(sOutputLog, aFailed_LogInfo, True)
        End If

        'Double check that there is an output log.
        Check_For_OutputLog(sOutputLog)

        resultLabel.Text = ""
        Me.Update()
        sMsg = "Passed: " & nPassed.ToString & Environment.NewLine & "Failed: " & nFailed.ToString
        MsgBox(sMsg)
    End Sub

    ''' <summary>
    ''' Enables the View Log button only when the log file exists. It is called at start-up and
    ''' after each run, because Write_Out_Array ignores its own errors and may leave no file.
    ''' </summary>
    Private Sub Check_For_OutputLog(sOutputLog As String)
        If IO.File.Exists(sOutputLog) Then
            ViewLogBtn.Enabled = True
        Else
            ViewLogBtn.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Writes each element as one line in the system default encoding, creating the folder first.
    ''' With bAppend False the file is replaced; with True the lines are added at its end. Errors in
    ''' either step are caught here and not reported to the caller.
    ''' </summary>
    Public Sub Write_Out_Array(sFilename As String, aOutputArray As ArrayList, bAppend As Boolean)
        Dim i As Integer = 0
        Try
            Dim file As New System.IO.FileInfo(sFilename)
            If Not file.Directory.Exists Then
                file.Directory.Create()
            End If
        Catch ex As Exception

        End Try

        Try
            Dim sStr As System.IO.StreamWriter
            sStr = New System.IO.StreamWriter(sFilename,
             bAppend, System.Text.Encoding.Default)

            For i = 0 To aOutputArray.Count - 1
                sStr.WriteLine(aOutputArray(i))
            Next i
            sStr.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Single-line form of Write_Out_Array, with the same folder creation, encoding, append rule
    ''' and error handling, for one message.
    ''' </summary>
    Public Sub Write_To_Output_No_Quote(sFilename As String, sMsg As String, bAppend As Boolean)
        Try
            Dim file As New System.IO.FileInfo(sFilename)
            If Not file.Directory.Exists Then
                file.Directory.Create()
            End If
        Catch ex As Exception

        End Try

        Try
            Dim sStr As System.IO.StreamWriter

            sStr = New System.IO.StreamWriter(sFilename,
             bAppend, System.Text.Encoding.Default)

            sStr.WriteLine(sMsg)
            sStr.Close()
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Turns the validated lines of one input file into rows of one or two workbooks, named after
    ''' the input and suffixed _Inch or _Metric by Write_Excel_XLSX. Data lines are buffered in
    ''' column lists, and each buffer is written to the threaded sheet when its section closes.
    ''' Standard threads are written at a pipe section start or a unit end, pipe threads at their
    ''' own end marker. The diameters seen in those writes go to the Simple sheet after the last
    ''' line.
    ''' </summary>
    Private Sub Write_Out_File_Data(sOriginalFile_Name As String, aData As ArrayList, ByRef bFailure As Boolean)
        'Array elements
        'after split size equals five Standard or Straight Pipe Data
        'after split size equals eight Taper Pipe Data

        Dim sMsg As String = Nothing
        Dim i As Integer = 0
        Dim nRow As Integer = 0
        Dim sCheckLine As String = Nothing
        Dim bInchSection As Boolean = False
        Dim bMetricSection As Boolean = False
        Dim bStraightPipeSection As Boolean = False
        Dim bTaperPipeSection As Boolean = False
        Dim nFooterRow As Integer
        Dim aSplitLine() As String = Nothing

        '##########################################################################
        'Declare them last so if processing a new file I can clear what contains of the array.

        Dim aColumn1 As New ArrayList
        Dim aColumn2 As New ArrayList
        Dim aColumn3 As New ArrayList
        Dim aColumn4 As New ArrayList
        Dim aColumn5 As New ArrayList
        Dim aColumn14 As New ArrayList
        Dim aColumn15 As New ArrayList
        Dim aFit As New ArrayList


        ' Each list holds one field of the buffered data lines, and the same index in every list
        ' belongs to the same input line. That is why a line with the wrong field count is kept
        ' out of all of them.
        aColumn1.Clear()
        aColumn2.Clear()
        aColumn3.Clear()
        aColumn4.Clear()
        aColumn5.Clear()
        aColumn14.Clear()
        aColumn15.Clear()
        aFit.Clear()

        Dim aBlank As New ArrayList
        aBlank.Clear()
        Dim aColumn6 As New ArrayList
        aColumn6.Clear()
        Dim aColumn7 As New ArrayList
        aColumn7.Clear()
        Dim aColumn8 As New ArrayList
        aColumn8.Clear()
        Dim aColumn9 As New ArrayList
        aColumn9.Clear()
        Dim aColumn10 As New ArrayList
        aColumn10.Clear()
        Dim aColumn11 As New ArrayList
        aColumn11.Clear()
        Dim aColumn12 As New ArrayList
        aColumn12.Clear()
        ' Cleared per file because Write_Excel_XLSX adds to these form fields on every threaded
        ' write. Without this, a file's Simple sheet would also list the previous file's
        ' diameters.
        aMetricSimpleDia.Clear()
        aStandardSimpleDia.Clear()

        '##########################################################################

        Dim aLocalInfo As New ArrayList
        aLocalInfo.Clear()
        Dim sFile_Name As String = Nothing
        Dim sOutputFile As String = Nothing
        Dim sExtension As String = Nothing

        Try
            ' Builds the output base path from the output folder and the input name without its
            ' extension. Example: input C:\Data\M6.txt and output folder C:\Out give C:\Out\M6,
            ' which becomes C:\Out\M6_Metric.xlsx once Write_Excel_XLSX adds the suffix.
            Dim fi As New System.IO.FileInfo(sOriginalFile_Name)
            sFile_Name = fi.Name
            sExtension = fi.Extension
            sFile_Name = sFile_Name.Replace(sExtension, "")
            sFile_Name = Output_Directory_TB.Text & "\" & sFile_Name
            sOutputFile = sFile_Name
        Catch ex As Exception
            bFailure = True
            Exit Sub
        End Try

        nFooterRow = 3
        'aData contains the information to be written out.

        'Writes the standard threads read so far (type 1) and clears them: at a section's end and before a pipe block.
        Dim Write_Standard_Threads As Action =
            Sub()
                ' Writes only when at least one line is buffered and all five lists have the same
                ' length, which holds whenever whole 5-field lines were added. The pipe end
                ' markers clear all lists themselves, and taper lines fill only aColumn1 and
                ' aColumn5, so this only ever writes lines read outside pipe sections.
                If aColumn1.Count > 0 And aColumn1.Count = aColumn2.Count And aColumn1.Count = aColumn3.Count And aColumn1.Count = aColumn4.Count And aColumn1.Count = aColumn5.Count Then
                    nFooterRow = 3
                    'do the insert.
                    'I need to fill out the array for ThreadType - all standard
                    'I need to fill out the array for SubType - All standard
                    aColumn14.Clear()
                    aColumn15.Clear()
                    ' Thread type 1 and the sub type "Standard Thread" are repeated once per
                    ' buffered row, so these two lists line up row by row with the data columns.
                    For nRow = 0 To aColumn5.Count - 1
                        aColumn14.Add("1")
                    Next
                    For nRow = 0 To aColumn5.Count - 1
                        aColumn15.Add("Standard Thread")
                    Next

                    Write_Excel_XLSX(4, sUnit, aColumn14, aColumn15, aColumn5, aColumn4, aColumn1, aColumn2, aColumn3, aBlank, aColumn7, aColumn8,
                         aColumn9, aColumn10, aColumn11, aColumn12, sOutputFile, nFooterRow, bInchFile, bMetricFile, sMsg)
                    If sMsg IsNot Nothing Then
                        Add_Msg_To_Array(aFailed_LogInfo, sOriginalFile_Name & " - failed to be converted.  " & sMsg)
                        sMsg = Nothing
                    Else
                        Add_Msg_To_Array(aPassed_LogInfo, sOriginalFile_Name & " has been converted to " & sOutputFile)
                    End If
                    ' Write_Excel_XLSX appends the unit suffix to its ByRef file name, so the base
                    ' name is restored after every call. Otherwise the next write would target a
                    ' name like C:\Out\M6_Metric.xlsx_Metric.xlsx.
                    sOutputFile = sFile_Name
                    aColumn1.Clear()
                    aColumn2.Clear()
                    aColumn3.Clear()
                    aColumn4.Clear()
                    aColumn5.Clear()
                End If
            End Sub

        ' Walks every line once. Markers are compared after trimming and lower-casing, so "
        ' BeginInch " and "begininch" are the same marker.
        Dim bLastSimpleUnitLine As Boolean = False
        For i = 0 To aData.Count - 1
            sCheckLine = aData(i).ToString.Trim
            ' VB string literals have no escapes, so this matches lines that begin with two
            ' backslash characters. Such comment lines are skipped here, just as Check_Line_Format
            ' skips them.
            If sCheckLine.StartsWith("\\") Then
                Continue For
            ElseIf sCheckLine.ToLower = "beginstraightpipe" Then
                ' Standard thread lines read so far are written before the pipe section starts,
                ' because pipe lines reuse the same column lists.
                bStraightPipeSection = True
                Write_Standard_Threads()

            ElseIf sCheckLine.ToLower = "endstraightpipe" Then
                ' Writes the straight pipe rows with the same column mapping as standard threads,
                ' only with thread type 2. It then clears every list, the taper ones included, so
                ' nothing carries into the next block.
                bStraightPipeSection = False
                nFooterRow = 3

                'Write Out threaded into the threaded sheet
                'I need to fill out the array for ThreadType - all straight pipe
                'I need to fill out the array for SubType - All straight pipe
                aColumn14.Clear()
                aColumn15.Clear()
                For nRow = 0 To aColumn5.Count - 1
                    aColumn14.Add("2")
                Next
                For nRow = 0 To aColumn5.Count - 1
                    aColumn15.Add("Straight Pipe Thread")
                Next

                ' Straight pipe lines took the 5-field path, so they map exactly as in
                ' Write_Standard_Threads: field 1 goes to column 5 and also into the simple
                ' diameter list.
                Write_Excel_XLSX(4, sUnit, aColumn14, aColumn15, aColumn5, aColumn4, aColumn1, aColumn2, aColumn3, aBlank, aColumn7, aColumn8,
                     aColumn9, aColumn10, aColumn11, aColumn12, sOutputFile, nFooterRow, bInchFile, bMetricFile, sMsg)
                If sMsg IsNot Nothing Then
                    Add_Msg_To_Array(aFailed_LogInfo, sOriginalFile_Name & " - failed to be converted.  " & sMsg)
                    sMsg = Nothing
                Else
                    Add_Msg_To_Array(aPassed_LogInfo, sOriginalFile_Name & " has been converted to " & sOutputFile)
                End If
                sOutputFile = sFile_Name

                aColumn1.Clear()
                aColumn2.Clear()
                aColumn3.Clear()
                aColumn4.Clear()
                aColumn5.Clear()
                aColumn7.Clear()
                aColumn8.Clear()
                aColumn9.Clear()
                aColumn10.Clear()
                aColumn11.Clear()
                aColumn12.Clear()

            ElseIf sCheckLine.ToLower = "begintaperpipe" Then
                ' Same flush as at a straight pipe start. Afterwards, data lines take the 8-field
                ' path until EndTaperPipe.
                bTaperPipeSection = True
                Write_Standard_Threads()
            ElseIf sCheckLine.ToLower = "endtaperpipe" Then
                ' Closes a taper block: the rows get thread type 3 and their own column mapping,
                ' and all lists are cleared afterwards.
                bTaperPipeSection = False
                nFooterRow = 3

                'Write Out into the threaded sheet
                'I need to fill out the array for ThreadType - all taper pipe
                'I need to fill out the array for SubType - All taper pipe
                aColumn14.Clear()
                aColumn15.Clear()
                For nRow = 0 To aColumn5.Count - 1
                    aColumn14.Add("3")
                Next
                For nRow = 0 To aColumn5.Count - 1
                    aColumn15.Add("Tapered Pipe Thread")
                Next

                ' Taper mapping: columns 4 to 8 stay empty, field 1 goes to column 9, fields 2 to
                ' 7 to columns 10 to 15, and field 8 to column 3. Fields 1 to 5 are converted to
                ' numbers, while fields 6 and 7 are stored as text. Example:
                ' 1.05;0.5;0.9;0.5;0.08;X;Y;NPT puts NPT in column 3 and 1.05 in column 9. Because
                ' column 5 stays empty, taper rows add nothing to the simple diameter lists.
                Write_Excel_XLSX(4, sUnit, aColumn14, aColumn15, aColumn5, aBlank, aBlank, aBlank, aBlank, aColumn1, aColumn7, aColumn8,
                     aColumn9, aColumn10, aColumn11, aColumn12, sOutputFile, nFooterRow, bInchFile, bMetricFile, sMsg)
                If sMsg IsNot Nothing Then
                    Add_Msg_To_Array(aFailed_LogInfo, sOriginalFile_Name & " - failed to be converted.  " & sMsg)
                    sMsg = Nothing
                Else
                    Add_Msg_To_Array(aPassed_LogInfo, sOriginalFile_Name & " has been converted to " & sOutputFile)
                End If
                sOutputFile = sFile_Name


                aColumn1.Clear()
                aColumn2.Clear()
                aColumn3.Clear()
                aColumn4.Clear()
                aColumn5.Clear()
                aColumn7.Clear()
                aColumn8.Clear()
                aColumn9.Clear()
                aColumn10.Clear()
                aColumn11.Clear()
                aColumn12.Clear()
            ElseIf sCheckLine.ToLower = "begininch" Then
                ' Starts an inch section. It sets the unit used by the following writes and drops
                ' anything buffered, so data lines placed before this marker are never written
                ' under it.
                bInchSection = True
                sUnit = "inch"
                aColumn1.Clear()
                aColumn2.Clear()
                aColumn3.Clear()
                aColumn4.Clear()
                aColumn5.Clear()
                aColumn7.Clear()
                aColumn8.Clear()
                aColumn9.Clear()
                aColumn10.Clear()
                aColumn11.Clear()
                aColumn12.Clear()

            Else
                ' The end markers of either unit write the pending standard threads. Because this
                ' Else branch does not stop after an end marker, the marker also reaches the split
                ' below, where its single field is parked in aColumn6 and never written.
                If sCheckLine.ToLower = "endinch" Then
                    Write_Standard_Threads()
                    If bInchSection Then
                        bInchSection = False
                    End If
                End If

                If sCheckLine.ToLower = "endmetric" Then
                    Write_Standard_Threads()
                    If bMetricSection Then
                        bMetricSection = False
                    End If
                End If

                ' Starts a metric section the same way BeginInch does, with the unit "mm".
                If sCheckLine.ToLower = "beginmetric" Then
                    bMetricSection = True
                    sUnit = "mm"
                    aColumn1.Clear()
                    aColumn2.Clear()
                    aColumn3.Clear()
                    aColumn4.Clear()
                    aColumn5.Clear()
                    aColumn7.Clear()
                    aColumn8.Clear()
                    aColumn9.Clear()
                    aColumn10.Clear()
                    aColumn11.Clear()
                    aColumn12.Clear()

                Else
                    'Read in the next line and split up its components into the arrays

                    aSplitLine = Split(sCheckLine, ";")

                    Try
                        ' Standard and straight pipe lines share the 5-field path; 8 fields are
                        ' expected only inside a taper section. A line with any other count is
                        ' parked in aColumn6 and not written. For example, 6;5.2;4.9 passes
                        ' Check_Line_Format but yields no row.
                        If bStraightPipeSection Or Not bTaperPipeSection Then
                            'The string isn't in proper format,  It should be broken into 5 parts.
                            If aSplitLine.Count <> 5 Then
                                aColumn6.Add(aSplitLine)
                                Continue For
                            End If

                            ' Fields are stored as trimmed text. Numeric conversion happens only
                            ' when Write_Excel_XLSX writes them, so a non-numeric field is
                            ' reported there, not here.
                            aColumn1.Add(aSplitLine(0).Trim)
                            aColumn2.Add(aSplitLine(1).Trim)
                            aColumn3.Add(aSplitLine(2).Trim)
                            aColumn4.Add(aSplitLine(3).Trim)
                            aColumn5.Add(aSplitLine(4).Trim)
                            Continue For
                        End If
                        If bTaperPipeSection Then
                            'The string isn't in proper format,  It should be broken into 8 parts.
                            If aSplitLine.Count <> 8 Then
                                aColumn6.Add(aSplitLine)
                            Else
                                ' Taper fields 1 to 7 go to aColumn1 and aColumn7 to aColumn12,
                                ' and field 8 goes to aColumn5, leaving aColumn2 to aColumn4
                                ' empty. This mismatch in list lengths is what keeps
                                ' Write_Standard_Threads from writing taper rows.
                                aColumn1.Add(aSplitLine(0).Trim)
                                aColumn7.Add(aSplitLine(1).Trim)
                                aColumn8.Add(aSplitLine(2).Trim)
                                aColumn9.Add(aSplitLine(3).Trim)
                                aColumn10.Add(aSplitLine(4).Trim)
                                aColumn11.Add(aSplitLine(5).Trim)
                                aColumn12.Add(aSplitLine(6).Trim)
                                aColumn5.Add(aSplitLine(7).Trim)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If

        Next
        'All of the lines were read in, check to see if there were any simple shapes to write out.
        If aMetricSimpleDia.Count > 0 Then
            ' Simple rows are written once per file, after all threaded writes, because the
            ' diameter lists are filled by those writes. sOutputFile is reset to the base name so
            ' the _Metric suffix is added only once. bMetricFile is already True from the threaded
            ' writes that collected these diameters, so this write appends to that workbook.
            sUnit = "mm"
            nFooterRow = 2
            sOutputFile = sFile_Name
            'fill out the sub type and fit columns
            aFit.Clear()
            aColumn15.Clear()

            For nRow = 0 To aMetricSimpleDia.Count - 1
                aColumn15.Add("Nominal Thread dia.")
            Next
            For nRow = 0 To aMetricSimpleDia.Count - 1
                aFit.Add("Exact")
            Next

            ' Simple sheet mapping: the sub type goes to column 1, the diameter text to column 2
            ' (Size), "Exact" to column 3, and the same diameters as numbers to column 4 (Hole
            ' Diameter). Example: diameters "6" and "8" give two rows, "Nominal Thread dia., 6,
            ' Exact, 6" and "Nominal Thread dia., 8, Exact, 8". A successful write adds no passed
            ' line; only failures are logged.
            Write_Excel_XLSX(3, sUnit, aColumn15, aMetricSimpleDia, aFit, aMetricSimpleDia, aBlank, aBlank, aBlank, aBlank, aBlank, aBlank,
                             aBlank, aBlank, aBlank, aBlank, sOutputFile, nFooterRow, bInchFile, bMetricFile, sMsg)
            If sMsg IsNot Nothing Then
                Add_Msg_To_Array(aFailed_LogInfo, sOriginalFile_Name & " - failed to be converted.  " & sMsg)
                sMsg = Nothing
            End If

        End If

        ' The same simple pass for the inch diameters, written into the _Inch workbook.
        If aStandardSimpleDia.Count > 0 Then
            sUnit = "inch"
            nFooterRow = 2
            sOutputFile = sFile_Name
            'fill out the sub type and fit columns
            aFit.Clear()
            aColumn15.Clear()
            For nRow = 0 To aStandardSimpleDia.Count - 1
                aColumn15.Add("Nominal Thread dia.")
            Next
            For nRow = 0 To aStandardSimpleDia.Count - 1
                aFit.Add("Exact")
            Next

            Write_Excel_XLSX(3, sUnit, aColumn15, aStandardSimpleDia, aFit, aStandardSimpleDia, aBlank, aBlank, aBlank, aBlank, aBlank, aBlank,
                             aBlank, aBlank, aBlank, aBlank, sOutputFile, nFooterRow, bInchFile, bMetricFile, sMsg)
            If sMsg IsNot Nothing Then
                Add_Msg_To_Array(aFailed_LogInfo, sOriginalFile_Name & " - failed to be converted.  " & sMsg)
                sMsg = Nothing
            End If
        End If


    End Sub
    ''' <summary>
    ''' Appends a message unless an equal string is already in the list, found by a linear scan.
    ''' Example: two writes to the same workbook both produce "X has been converted to
    ''' C:\Out\X_Inch.xlsx", and the second is dropped. Process_Click classifies a file by whether
    ''' the list counts grew, so only new texts count for the current file.
    ''' </summary>
    Private Sub Add_Msg_To_Array(ByRef aLogInfo As ArrayList, sMessage As String)
        Dim i As Integer = 0
        Dim bFound As Boolean = False
        'Check to see that sMessage hasn't been added already.
        For i = 0 To aLogInfo.Count - 1
            If aLogInfo(i) = sMessage Then
                bFound = True
                Exit For
            End If
        Next
        If Not bFound Then
            aLogInfo.Add(sMessage)
        End If
    End Sub

    ''' <summary>
    ''' Converts a 1-based column number to letters, using base-26 digits with no zero. Example 28:
    ''' (28-1) Mod 26 = 1 gives B, then (28-1)/26 rounds to 1, then (1-1) Mod 26 = 0 gives A, so the
    ''' result is AB. The division is floating point, but its result is always exactly 1/26 above a
    ''' whole number, so the conversion to UInteger rounds down to that number. Zero gives an empty
    ''' string.
    ''' </summary>
    Public Shared Function ColumnNameFromIndex(ByVal columnIndex As UInteger) As String
        Dim combinedCol As String = ""
        While (columnIndex > 0)
            Dim modVal As UInteger = (columnIndex - 1) Mod 26
            combinedCol = Convert.ToChar(65 + modVal) & combinedCol
            columnIndex = CType((columnIndex - modVal) / 26, UInteger)
        End While
        Return combinedCol
    End Function

    Private Function InsertCellInWorksheet(columnName As String, rowIndex As UInteger,
                                                worksheetPart As WorksheetPart, worksheet As Worksheet, sheetData As SheetData) As DocumentFormat.OpenXml.Spreadsheet.Cell

        ' Returns the cell at a column and row, creating the row and the cell if needed. A new row
        ' is appended at the end of SheetData, so rows stay in order only while callers ask for
        ' rising row numbers. An existing cell is returned as it is, so writing again to the same
        ' position replaces its value.
        Dim cellReference As String = columnName & rowIndex.ToString()
        Dim row As Row
        Dim refCell As Cell = Nothing
        Dim newCell As Cell = Nothing

        ' Check if the worksheet contains a row object with the specified row index. If not, create a new row object.
        If sheetData.Elements(Of Row)().Where(Function(r) r.RowIndex.Value = rowIndex).Count() <> 0 Then
            ' The same filter runs twice, once to test and once to take the match; with duplicate
            ' row indexes the first one wins.
            row = sheetData.Elements(Of Row)().Where(Function(r) r.RowIndex.Value = rowIndex).First()
        Else
            row = New Row() With {
                .RowIndex = rowIndex
                }
            sheetData.Append(row)
        End If

        ' Check if row contains the specified column cell
        If row.Elements(Of Cell)().Where(Function(c) c.CellReference.Value = columnName & rowIndex.ToString()).Count() > 0 Then
            Return row.Elements(Of Cell)().Where(Function(c) c.CellReference.Value = cellReference).First()
        Else
            ' If the worksheet doesn't already contain a cell with the specified column name, insert one.
            ' Create the Cell object ( newCell )  and find the cell with the next highest column index in 
            ' the row object and insert newCell before it.  If there is no cell with a larger column reference, 
            ' the new cell is appended to the end of the row.
            For Each cell In row.Elements(Of Cell)()
                ' Cell references are compared as strings, ignoring case. With the single-letter
                ' columns used here (at most 15, A to O) and the row part equal, this matches
                ' column order. For example, C5 is placed before an existing E5.
                If [String].Compare(cell.CellReference.Value, cellReference, True) > 0 Then
                    refCell = cell
                    Exit For
                End If
            Next

            newCell = New Cell With {
                .CellReference = cellReference
                }
            row.InsertBefore(newCell, refCell)
            Return newCell
        End If
    End Function

    ' Given a string, this function checks if the SharedStringTablePart already contains the string in the SharedStringTable.
    ' If it does, then it returns the SharedStringItem id value (index).
    ' If doesn't, the new string is added to the SharedStringTablePart with an index in the SharedStringTable.
    Private Function InsertSharedStringItem(text As String, shareStringPart As SharedStringTablePart) As Integer
        ' If the part doesn't contain shared string table yet, create it.
        If shareStringPart.SharedStringTable Is Nothing Then
            shareStringPart.SharedStringTable = New SharedStringTable()
        End If
        ' i counts items as they are scanned, so on a match it is that item's index, and after the
        ' loop it equals the table size, which is the index the appended item gets. Example: a
        ' table holding Size and Fit returns 1 for Fit, and for Hole it appends the string and
        ' returns 2.
        Dim i As Integer = 0

        ' Find the specified string.
        ' See it it's already in the table.
        For Each item In shareStringPart.SharedStringTable.Elements(Of SharedStringItem)()
            If item.InnerText = text Then
                Return i
            End If

            i += 1
        Next

        ' The strings aren't in the table,  Insert text and return
        shareStringPart.SharedStringTable.AppendChild(New SharedStringItem(New Text(text)))
        ' The table part is saved after each append. Lookups are linear, so each new string costs
        ' a scan of the whole table.
        shareStringPart.SharedStringTable.Save()
        Return i

    End Function

    Private Sub SetCellValue(loc As String, Val As String)
        Dim c As New Cell() With {
        .CellReference = loc,
        .DataType = CellValues.String,
        .CellValue = New CellValue(Val)
        }
    End Sub

    ''' <summary>
    ''' Writes the same value into nCount consecutive rows of one column in the sheet at position
    ''' nSheet, opening and saving the workbook once for the whole batch. Its row rules match
    ''' InsertArray_Column; numbers written here also get StyleIndex 1.
    ''' </summary>
    Public Function InsertValue_Column(docName As String, nSheet As Integer, nColumn As Integer, nValueType As Integer, oValue As Object, nCount As Integer, ByRef nInitalRow As Integer)
        'nValueType. 0 = String. 1 = Number
        'nSheet is sheet to look in.

        Dim i As Integer = 0
        Dim nRow As Integer = 0
        Dim nSheetId As Integer = 1
        Dim doc As SpreadsheetDocument = Nothing


        Try
            ' Open the document for editing.
            doc = SpreadsheetDocument.Open(docName, True)
        Catch ex As Exception
            i = 0
        End Try

        Dim workbookPart As WorkbookPart
        Dim nSharedString_ID As Integer

        Dim stringTablePart As SharedStringTablePart
        Dim worksheetPart As WorksheetPart
        Dim sheetName As String

        Dim sheets As Sheets
        Dim worksheet As Worksheet
        Dim sheetData As DocumentFormat.OpenXml.Spreadsheet.SheetData
        Dim cell As Cell
        Dim lastRow As Row
        Dim sColLetter As String

        Using (doc)
            stringTablePart = Nothing
            nSharedString_ID = 0
            workbookPart = Nothing
            workbookPart = doc.WorkbookPart
            worksheetPart = Nothing
            sheets = doc.WorkbookPart.Workbook.GetFirstChild(Of Sheets)()

            ' Get the correct worksheet.
            For Each sheet As Sheet In sheets
                sheetName = sheet.Name
                If nSheetId = nSheet Then
                    worksheetPart = doc.WorkbookPart.GetPartById(sheet.Id)
                    Exit For
                End If
                nSheetId += 1
            Next sheet

            ' Get the worksheet and sheetData.
            worksheet = worksheetPart.Worksheet
            sheetData = worksheet.GetFirstChild(Of SheetData)()
            sColLetter = ColumnNameFromIndex(nColumn)

            ' Get/create the SharedStringTable content part.
            If nValueType = 0 Then
                If doc.WorkbookPart.GetPartsOfType(Of SharedStringTablePart).Count() > 0 Then
                    stringTablePart = doc.WorkbookPart.GetPartsOfType(Of SharedStringTablePart).First()
                Else
                    stringTablePart = doc.WorkbookPart.AddNewPart(Of SharedStringTablePart)()
                End If

            End If


            For i = 0 To nCount - 1
                If nValueType = 0 Then
                    nSharedString_ID = InsertSharedStringItem(oValue.ToString, stringTablePart)

                End If

                'Get last row with data + 1

                Try
                    If nInitalRow = -1 Then
                        lastRow = sheetData.Elements(Of Row).LastOrDefault()
                        If lastRow Is Nothing Then
                            nInitalRow = i + 2
                        Else
                            Dim c As UInt32Value
                            c = lastRow.RowIndex
                            If nInitalRow = -1 Then
                                nInitalRow = c.Value + 1
                            End If
                        End If
                        nRow = nInitalRow
                    Else
                        If nRow = 0 Then
                            nRow = nInitalRow
                        Else
                            nRow = nRow + 1
                        End If
                    End If
                Catch ex As Exception

                End Try

                cell = InsertCellInWorksheet(sColLetter, nRow, worksheetPart, worksheet, sheetData)

                If nValueType = 0 Then
                    'oValue is s string and needs to be converted to shared string table entry
                    cell.StyleIndex = 0
                    cell.CellValue = New CellValue(nSharedString_ID.ToString)
                    cell.DataType = New EnumValue(Of CellValues)(CellValues.SharedString)
                ElseIf nValueType = 1 Then
                    'Not needed to be converted to string.
                    cell.DataType = New EnumValue(Of DocumentFormat.OpenXml.Spreadsheet.CellValues)(CellValues.Number)
                    cell.StyleIndex = 1
                    cell.CellValue = New CellValue(CStr(DoubleValue.FromDouble(Convert.ToDouble(oValue, Globalization.CultureInfo.InvariantCulture))))
                End If

            Next
            doc.WorkbookPart.Workbook.Save()
            doc.Close()
        End Using
        Return 0
    End Function
    ''' <summary>
    ''' Writes one list into one column of the sheet at position nSheet, one element per row, and
    ''' returns 0 in every case. Strings (nValueType 0) go through the shared string table. Numbers
    ''' (1) are parsed with the invariant culture, so the input must use a point as its decimal
    ''' separator, and a non-numeric value throws to the caller. The workbook is opened, saved and
    ''' closed on each call.
    ''' </summary>
    Public Function InsertArray_Column(docName As String, nSheet As Integer, nColumn As Integer, nValueType As Integer, aValues As ArrayList, ByRef nInitalRow As Integer)
        'nValueType. 0 = String. 1 = Number
        'nSheet is sheet to look in.

        Dim i As Integer = 0
        Dim nRow As Integer = 0
        Dim nSheetId As Integer = 1
        Dim doc As SpreadsheetDocument = Nothing

        ' If opening fails, doc stays Nothing. The Using block accepts that, but the first use of
        ' doc then throws a NullReferenceException to the caller.
        Try
            ' Open the document for editing.
            doc = SpreadsheetDocument.Open(docName, True)
        Catch ex As Exception

        End Try

        Dim workbookPart As WorkbookPart
        Dim nSharedString_ID As Integer

        Dim stringTablePart As SharedStringTablePart
        Dim worksheetPart As WorksheetPart
        Dim sheetName As String

        Dim sheets As Sheets
        Dim worksheet As Worksheet
        Dim sheetData As DocumentFormat.OpenXml.Spreadsheet.SheetData
        Dim cell As Cell
        Dim lastRow As Row
        Dim sColLetter As String

        Using (doc)
            stringTablePart = Nothing
            nSharedString_ID = 0
            workbookPart = Nothing
            workbookPart = doc.WorkbookPart
            worksheetPart = Nothing
            ' Sheets are picked by their position in the workbook's sheet list, counted from 1,
            ' not by SheetId or name. A position beyond the list leaves worksheetPart Nothing, and
            ' the next use of it throws.
            sheets = doc.WorkbookPart.Workbook.GetFirstChild(Of Sheets)()

            ' Get the correct worksheet.
            For Each sheet As Sheet In sheets
                sheetName = sheet.Name
                If nSheetId = nSheet Then
                    worksheetPart = doc.WorkbookPart.GetPartById(sheet.Id)
                    Exit For
                End If
                nSheetId += 1
            Next sheet

            ' Get the worksheet and sheetData.
            worksheet = worksheetPart.Worksheet
            sheetData = worksheet.GetFirstChild(Of SheetData)()
            sColLetter = ColumnNameFromIndex(nColumn)

            ' Get/create the SharedStringTable content part.
            If nValueType = 0 Then
                If doc.WorkbookPart.GetPartsOfType(Of SharedStringTablePart).Count() > 0 Then
                    stringTablePart = doc.WorkbookPart.GetPartsOfType(Of SharedStringTablePart).First()
                Else
                    stringTablePart = doc.WorkbookPart.AddNewPart(Of SharedStringTablePart)()
                End If

            End If

            'Get value of first row used for the column
            'nInitalROw is an out param only if -1 is passed in
            'nRow is the row I'm working on currently
            For i = 0 To aValues.Count - 1
                If nValueType = 0 Then
                    nSharedString_ID = InsertSharedStringItem(aValues(i), stringTablePart)
                End If

                'Get last row with data + 1
                Try
                    ' Row choice, traced: with nInitalRow = -1 on a sheet whose last row is 1
                    ' (titles only), the first value goes to row 2 and nInitalRow becomes 2 for
                    ' the caller; later values go to 3, 4 and so on. A later call that passes 2
                    ' starts at row 2 again, because nRow is 0 only on its first pass. Every
                    ' column of one batch therefore lines up on the same rows. An empty sheet
                    ' gives i + 2 = 2 as well.
                    If nInitalRow = -1 Then
                        lastRow = sheetData.Elements(Of Row).LastOrDefault()
                        If lastRow Is Nothing Then
                            nInitalRow = i + 2
                        Else
                            Dim c As UInt32Value
                            c = lastRow.RowIndex
                            If nInitalRow = -1 Then
                                nInitalRow = c.Value + 1
                            End If
                        End If
                        nRow = nInitalRow
                    Else
                        If nRow = 0 Then
                            nRow = nInitalRow
                        Else
                            nRow = nRow + 1
                        End If
                    End If
                Catch ex As Exception

                End Try

                cell = InsertCellInWorksheet(sColLetter, nRow, worksheetPart, worksheet, sheetData)

                ' The shared string index was looked up above for this same element, so the cell
                ' stores that index as text with type SharedString. Numbers store the value itself
                ' with type Number.
                If nValueType = 0 Then
                    'oValue is s string and needs to be converted to shared string table entry
                    cell.StyleIndex = 0
                    cell.CellValue = New CellValue(nSharedString_ID.ToString)
                    cell.DataType = New EnumValue(Of CellValues)(CellValues.SharedString)
                ElseIf nValueType = 1 Then
                    'Not needed to be converted to string.
                    cell.CellValue = New CellValue(CStr(DoubleValue.FromDouble(Convert.ToDouble(aValues(i), Globalization.CultureInfo.InvariantCulture))))
                    cell.DataType = New EnumValue(Of DocumentFormat.OpenXml.Spreadsheet.CellValues)(CellValues.Number)
                End If

            Next
            doc.WorkbookPart.Workbook.Save()
            doc.Close()
        End Using
        Return 0
    End Function

    Public Shared Sub InsertRow(worksheetPart As WorksheetPart, LastRowofSection As Integer)

        Dim sheetData As SheetData = worksheetPart.Worksheet.GetFirstChild(Of SheetData)()
        Dim lastRow As Row = sheetData.Elements(Of Row).LastOrDefault()
        sheetData.InsertAfter(New Row() With {
                .RowIndex = LastRowofSection
                }, lastRow)


    End Sub


    ''' <summary>
    ''' Writes a single cell at a column and row of the sheet at position nSheet: text through the
    ''' shared string table (type 0), nValue as a number (type 1), or dValue as a number (any other
    ''' type). Each call opens and saves the workbook, so writing the 21 threaded titles opens the
    ''' file 21 times.
    ''' </summary>
    Public Function InsertValue(docName As String, nSheet As Integer, nColumn As Integer, nRow As Integer, nValueType As Integer, sValue As String, nValue As Integer, dValue As Double)
        Dim i As Integer = 0
        Dim nSheetId As Integer = 1
        Dim doc As SpreadsheetDocument = Nothing

        Try
            ' Open the document for editing.
            doc = SpreadsheetDocument.Open(docName, True)
        Catch ex As Exception
            i = 0
        End Try

        Using (doc)
            'Value type 0 = string and converts to a shared
            'Value type 1 = interger
            'Value type 2 = floating point

            Dim oCell As DocumentFormat.OpenXml.Spreadsheet.Cell
            Dim nSharedString_ID As Integer = 0
            Dim stringTablePart As SharedStringTablePart
            Dim workbookPart As WorkbookPart

            Dim worksheetPart As WorksheetPart
            Dim sheets As Sheets
            Dim worksheet As Worksheet
            Dim sheetData As DocumentFormat.OpenXml.Spreadsheet.SheetData
            Dim sheetName As String

            Dim lastRow As Row
            Dim lastRowIndex As UInt32Value

            Dim sCell_Insert_name As String
            'nSheet_ID This is the index of the sheets in the sheets collection.
            'nSheet_ID starts at 1

            If nValueType = 0 Then
                'Insert a SharedString test into the shared string part and get nSharedString_ID.
                'This references the new element in the shared string part.
                If doc.WorkbookPart.GetPartsOfType(Of SharedStringTablePart).Count > 0 Then
                    ' The shared string part is created on first use if the workbook has none, and
                    ' the string is added before the target sheet is looked up.
                    stringTablePart = doc.WorkbookPart.GetPartsOfType(Of SharedStringTablePart).First()
                Else
                    stringTablePart = doc.WorkbookPart.AddNewPart(Of SharedStringTablePart)()
                End If

                nSharedString_ID = InsertSharedStringItem(sValue, stringTablePart)
            End If

            workbookPart = Nothing
            workbookPart = doc.WorkbookPart

            worksheetPart = Nothing
            ' Position lookup as in InsertArray_Column: nSheet 2 means the second entry of the
            ' sheet list.
            sheets = doc.WorkbookPart.Workbook.GetFirstChild(Of Sheets)()

            ' Get the correct worksheet.
            For Each sheet As Sheet In sheets
                sheetName = sheet.Name
                If nSheetId = nSheet Then
                    worksheetPart = doc.WorkbookPart.GetPartById(sheet.Id)
                    Exit For
                End If
                nSheetId += 1
            Next sheet

            ' Use the Worksheet and SheetData objects.
            worksheet = worksheetPart.Worksheet
            sheetData = worksheet.GetFirstChild(Of SheetData)()

            Try
                ' nRow = -1 means the last existing row itself, not the next one, so the value
                ' goes into that row.
                If nRow = -1 Then
                    lastRow = sheetData.Elements(Of Row).LastOrDefault()
                    If lastRow IsNot Nothing Then
                        lastRowIndex = lastRow.RowIndex
                        nRow = lastRowIndex.Value
                    End If
                End If
            Catch ex As Exception

            End Try

            sCell_Insert_name = ColumnNameFromIndex(nColumn)

            'Do the insert into the worksheet part
            oCell = InsertCellInWorksheet(sCell_Insert_name, nRow, worksheetPart, worksheet, sheetData)

            If nValueType = 0 Then
                'Create a new cell with the information
                oCell.CellValue = New CellValue(nSharedString_ID.ToString)
                oCell.DataType = New EnumValue(Of CellValues)(CellValues.SharedString)
            Else
                If nValueType = 1 Then
                    oCell.CellValue = New CellValue(CStr(nValue))
                Else
                    oCell.CellValue = New CellValue(CStr(dValue))
                End If

                'Cell value is a number.
                oCell.DataType = New EnumValue(Of DocumentFormat.OpenXml.Spreadsheet.CellValues)(CellValues.Number)
            End If

            doc.WorkbookPart.Workbook.Save()
            doc.Close()
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' Appends an empty worksheet with the given name to the end of the sheet list, so call order
    ''' sets its position. CreateFile_From_Scratch's calls after Information give Units 2, Simple 3,
    ''' Threaded 4, Counterbore 5 and Countersink 6, the positions the writers address. Any error,
    ''' including a file that cannot be opened, is caught here, and the sheet is then not added.
    ''' </summary>
    Public Sub Add_Sheet_To_Workbook(sFileName As String, sSheetName As String)
        ' Given a document name and a sheet name, 
        ' inserts a new worksheet with that name into the workbook.

        ' Open the document for editing.
        Try
            Using spreadSheet1 As SpreadsheetDocument = SpreadsheetDocument.Open(sFileName, True)
                ' Add a new worksheet part to the workbook.
                Dim newWorksheetPart As WorksheetPart = spreadSheet1.WorkbookPart.AddNewPart(Of WorksheetPart)()
                newWorksheetPart.Worksheet = New Worksheet(New SheetData())

                Dim sheets As Sheets = spreadSheet1.WorkbookPart.Workbook.GetFirstChild(Of Sheets)()
                Dim relationshipId As String = spreadSheet1.WorkbookPart.GetIdOfPart(newWorksheetPart)

                'Get a unique id for the added worksheet
                Dim sheetId As UInteger = 1
                If sheets.Elements(Of Sheet)().Count > 0 Then
                    ' SheetId must be unique within the workbook, so the new one is one above the
                    ' largest in use. After CreateSpreadsheetWorkbook's sheet 1, the five calls
                    ' get 2 to 6.
                    sheetId = sheets.Elements(Of Sheet)().Select(Function(s) s.SheetId.Value).Max() + 1
                End If

                Dim sheetName As String = sSheetName

                ' Append the new worksheet and associate it with the workbook.
                Dim sheet As New Sheet() With {
                    .Id = relationshipId,
                    .SheetId = sheetId,
                    .Name = sheetName
                    }
                ' There is no explicit save here; the changes are written when the Using block
                ' disposes the document opened for editing.
                sheets.Append(sheet)
            End Using
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the empty stylesheet from CreateSpreadsheetWorkbook with one number format, one font
    ''' (Calibri 11), one fill (none), one empty border and one cell style format. It also adds one
    ''' cell format at index 0, the one used by cells with StyleIndex 0. It returns True even when
    ''' an exception was caught.
    ''' </summary>
    Public Shared Function AddBasicStyles(spreadsheet As SpreadsheetDocument) As Boolean
        Dim s2 As Stylesheet

        'NOTES:
        'http://msdn.microsoft.com/en-us/library/documentformat.openxml.spreadsheet.fonts.aspx

        Try
            s2 = spreadsheet.WorkbookPart.WorkbookStylesPart.Stylesheet


            ' The collections are inserted at fixed indexes 0 to 5, in the order the spreadsheet
            ' schema requires: numFmts, fonts, fills, borders, cellStyleXfs, cellXfs. The custom
            ' format shows the current UI culture's currency symbol after the number.
            s2.InsertAt(New NumberingFormats(), 0)
            'numFmtId="164" Start at 164 for custom formats
            s2.GetFirstChild(Of NumberingFormats)().InsertAt(New NumberingFormat() _
                                         With {.NumberFormatId = 164,
                                         .FormatCode = "#,##0.00 " & Chr(34) & Globalization.CultureInfo.CurrentUICulture.NumberFormat.CurrencySymbol & "  " & Chr(34)}, 0)

            ' Font: character formatting
            ' FontSize: Font Size , FontName: font name, Calibri
            s2.InsertAt(New DocumentFormat.OpenXml.Spreadsheet.Fonts(), 1)

            Dim fnt As New DocumentFormat.OpenXml.Spreadsheet.Font() With {
                .FontSize = New FontSize() With {.Val = 11},
                .FontName = New FontName() With {.Val = "Calibri"}
            }
            s2.GetFirstChild(Of DocumentFormat.OpenXml.Spreadsheet.Fonts)().InsertAt(fnt, 0)

            'Fill background color FgColor
            s2.InsertAt(New Fills(), 2)

            Dim fill As New Fill() With {
             .PatternFill = New PatternFill() With {.PatternType = New EnumValue(Of PatternValues)() With {.Value = PatternValues.None}}
            }
            s2.GetFirstChild(Of Fills)().InsertAt(fill, 0)


            'Borders
            s2.InsertAt(New Borders(), 3)

            Dim border As Border = New Border() With {
             .LeftBorder = New LeftBorder(),
             .RightBorder = New RightBorder(), .TopBorder = New TopBorder(),
              .BottomBorder = New BottomBorder(), .DiagonalBorder = New DiagonalBorder()
             }
            s2.GetFirstChild(Of Borders)().InsertAt(border, 0)

            'cellFormatStyle
            s2.InsertAt(New CellStyleFormats(), 4)


            Dim cfs As New CellFormat() With {
                .NumberFormatId = 0,
                .FontId = 0,
                .FillId = 0,
                .BorderId = 0
            }
            s2.GetFirstChild(Of CellStyleFormats)().InsertAt(cfs, 0)

            'CellFormats
            s2.InsertAt(New CellFormats(), 5)

            'General  - Formats
            cfs = New CellFormat() With {
                .FormatId = 0,
                .NumberFormatId = 0
            }
            s2.GetFirstChild(Of CellFormats)().InsertAt(cfs, 0)

            s2.Save()

        Catch

        End Try
        Return True

    End Function

    ''' <summary>
    ''' Creates a new workbook file with one sheet named sSheetName (SheetId 1, position 1) and a
    ''' basic stylesheet. It then closes the file so later calls can reopen it by path.
    ''' CreateFile_From_Scratch calls it only when the file is absent.
    ''' </summary>
    Public Sub CreateSpreadsheetWorkbook(sFileName As String, sSheetName As String)
        ' Create a spreadsheet document by supplying the filepath.
        ' By default, AutoSave = True, Editable = True, and Type = xlsx.
        Dim spreadsheetDocument As SpreadsheetDocument = SpreadsheetDocument.Create(sFileName, SpreadsheetDocumentType.Workbook)

        ' Add a WorkbookPart to the document.
        Dim workbookPart As WorkbookPart = spreadsheetDocument.AddWorkbookPart()
        workbookPart.Workbook = New Workbook()
        workbookPart.Workbook.Save()

        ' Add a WorksheetPart to the WorkbookPart.
        Dim worksheetPart As WorksheetPart = spreadsheetDocument.WorkbookPart.AddNewPart(Of WorksheetPart)()
        worksheetPart.Worksheet = New Worksheet(New SheetData())
        worksheetPart.Worksheet.Save()


        ' Add Sheets to the Workbook.
        Dim sheets As Sheets = spreadsheetDocument.WorkbookPart.Workbook.AppendChild(Of Sheets)(New Sheets())

        ' Append a new worksheet and associate it with the workbook.
        Dim sheet As New Sheet() With {
            .Id = spreadsheetDocument.WorkbookPart.GetIdOfPart(worksheetPart),
            .SheetId = 1,
            .Name = sSheetName
        }
        sheets.Append(sheet)
        workbookPart.Workbook.Save()

        'Add empty workbook styles part here.
        Dim workbookStylesPart As WorkbookStylesPart = spreadsheetDocument.WorkbookPart.AddNewPart(Of WorkbookStylesPart)()
        ' An empty Stylesheet is saved first so that AddBasicStyles has a part to fill;
        ' AddBasicStyles saves it again after adding its entries.
        workbookStylesPart.Stylesheet = New Stylesheet()
        workbookStylesPart.Stylesheet.Save()

        AddBasicStyles(spreadsheetDocument)

        spreadsheetDocument.Close()
    End Sub
    'Used for debugging
    Public Sub GetSheetInfo(fileName As String)
        ' Open the spreadsheet document.
        Dim aSheetName As New ArrayList
        Dim i As Integer = 0

        Using document As SpreadsheetDocument = SpreadsheetDocument.Open(fileName, True)
            ' Get the sheets collection.
            Dim sheets As Sheets = document.WorkbookPart.Workbook.Sheets

            ' Iterate through the sheets collection and output data for
            ' each sheet.

            For Each element In sheets
                i += 1
                For Each attribute In element.GetAttributes()
                    aSheetName.Add("LocalName: " & attribute.LocalName & ",Value: " & attribute.Value)
                Next
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Creates sFileName as a copy of the template. It copies the template to Temp\Holes.xlsx under
    ''' the executable folder, renames that copy to the target's file name, and moves it to the
    ''' target path. Any failure sets bFailed and passes the exception text back in sMsg. One such
    ''' failure is an existing Temp\Holes.xlsx, which File.Copy won't overwrite.
    ''' </summary>
    Private Sub CreateFile_From_Template(ByRef sFileName As String, ByRef bFailed As Boolean, ByRef sMsg As String)
        Dim fi As IO.FileInfo = Nothing

        Try
            IO.Directory.CreateDirectory(sEXEPath & "\Temp")
            fi = New IO.FileInfo(sFileName)
            IO.File.Copy(sLocalizedTemplate, sEXEPath & "\Temp\Holes.xlsx")
            My.Computer.FileSystem.RenameFile(sEXEPath & "\Temp\Holes.xlsx", fi.Name)
            IO.File.Move(sEXEPath & "\Temp\" & fi.Name, sFileName)
            bFileCreated = True
        Catch ex As Exception
            bFailed = True
            sMsg = ex.Message
        End Try

    End Sub
    'if file doesn't exist, create it
    'create the work sheets needed for Units, Simple, Threaded, Counterbore and Countersink
    Private Sub CreateFile_From_Scratch(sFileName As String, ByRef bFailed As Boolean, ByRef sMsg As String)
        Dim d As Double
        Dim nSheet As Integer = 1
        Dim nCol As Integer = 1
        Dim nRow As Integer = 1
        Dim i As Integer
        Dim array As String()
        'Value type 0 = string and converts to a shared
        'Value type 1 = interger
        'Value type 2 = floating point
        Dim sValue As String = ""
        Dim nValue_Column As Integer
        Dim nValueType As Integer

        nValue_Column = 0
        d = 0.0
        nValueType = 0
        i = 0
        array = Nothing

        ' Check to see if I need to crate the file
        If System.IO.File.Exists(sFileName) = False Then
            'if file doesn't exist, create it
            'create the work sheets needed for Units, Simple, Threaded, Counterbore and Countersink

            Try
                ' Builds the workbook without a template. Information is created first as position
                ' 1, and the five Add_Sheet_To_Workbook calls follow in the order that gives the
                ' positions the writers use. Only the title rows are written here; the Units cell
                ' and the data rows come later from Write_Excel_XLSX. Nothing happens when the
                ' file already exists, and errors inside Add_Sheet_To_Workbook never reach this
                ' Catch.
                CreateSpreadsheetWorkbook(sFileName, "Information")

                Add_Sheet_To_Workbook(sFileName, "Units")
                Add_Sheet_To_Workbook(sFileName, "Simple")
                Add_Sheet_To_Workbook(sFileName, "Threaded")
                Add_Sheet_To_Workbook(sFileName, "Counterbore")
                Add_Sheet_To_Workbook(sFileName, "Countersink")

                'Set up Simple sheet

                array = Split(sSimple_Header, ",")
                ' Each title string is split on commas and written left to right into row 1 with
                ' nValueType 0 (shared string). Sheet positions 3 to 6 are Simple, Threaded,
                ' Counterbore and Countersink. Example: the first Simple title goes to A1 and the
                ' tenth to J1.
                nSheet = 3
                nRow = 1

                For i = 1 To array.Count
                    nCol = i
                    sValue = array(i - 1)
                    InsertValue(sFileName, nSheet, nCol, nRow, nValueType, sValue, 0, 0.0)
                Next

                'Set up Threaded sheet
                array = Split(sThreaded_Header, ",")
                nSheet = 4
                nRow = 1

                For i = 1 To array.Count
                    nCol = i
                    sValue = array(i - 1)
                    InsertValue(sFileName, nSheet, nCol, nRow, nValueType, sValue, 0, 0.0)
                Next

                'Set up counter bore sheet
                array = Split(sCounterbore, ",")
                nSheet = 5
                nRow = 1

                For i = 1 To array.Count

                    nCol = i
                    sValue = array(i - 1)
                    InsertValue(sFileName, nSheet, nCol, nRow, nValueType, sValue, 0, 0.0)
                Next

                'Set up countersink sheet
                array = Split(sCountersink, ",")
                nSheet = 6
                nRow = 1

                For i = 1 To array.Count
                    nCol = i
                    sValue = array(i - 1)
                    InsertValue(sFileName, nSheet, nCol, nRow, nValueType, sValue, 0, 0.0)
                Next

            Catch ex As Exception
                bFailed = True
                sMsg = ex.Message
                Exit Sub

            End Try

        End If
    End Sub


    ''' <summary>
    ''' Writes one batch of rows to the sheet at position nSheet of the unit's workbook. It first
    ''' adds _Metric.xlsx or _Inch.xlsx to sFileName, which is ByRef so the caller sees the full
    ''' name. It creates the workbook on the unit's first write and writes the unit into the Units
    ''' sheet. Then it writes each non-empty list to the column named by its parameter, starting on
    ''' the row after the sheet's last row. Errors come back through sMsg, and a later error
    ''' replaces an earlier one.
    ''' </summary>
    Private Sub Write_Excel_XLSX(nSheet As Integer, sUnit As String, aColumn1 As ArrayList,
                                 aColumn2 As ArrayList, aColumn3 As ArrayList,
                                 aColumn4 As ArrayList, aColumn5 As ArrayList,
                                 aColumn7 As ArrayList, aColumn8 As ArrayList,
                                 aColumn9 As ArrayList, aColumn10 As ArrayList,
                                 aColumn11 As ArrayList, aColumn12 As ArrayList, aColumn13 As ArrayList, aColumn14 As ArrayList, aColumn15 As ArrayList, ByRef sFileName As String, nFooterRow As Integer, ByRef bInchFile As Boolean, ByRef bMetricFile As Boolean, ByRef sMsg As String
                                 )

        'Value type 0 = string and converts to a shared
        'Value type 1 = interger
        'Value type 2 = floating point

        Dim bFailed As Boolean = False
        Dim bInchFile_Exists As Boolean = False
        Dim bMetricFile_Exists As Boolean = False
        Dim d As Double
        Dim nCol As Integer = 1
        Dim nRow As Integer = 1
        Dim i As Integer
        Dim array As String()
        Dim sValue As String = ""
        Dim nValue As Integer
        Dim nValue_Column As Integer

        nValue = 0
        d = 0.0
        nValue_Column = 0
        i = 0
        array = Nothing

        'Decide if the header needs to be written out for the file.
        If sUnit.ToLower = "mm" Then
            sFileName = sFileName & "_Metric.xlsx"
            ' On the first write of a unit, the workbook must not exist yet. An existing file,
            ' such as output from an earlier run, is refused with a message and nothing is
            ' written. Creation failures also return at once, leaving bMetricFile False.
            If bMetricFile = False Then
                ' Check if the file exists.  If it does throw error, since it shouldn't exist yet.
                If System.IO.File.Exists(sFileName) = True Then
                    'The file you are creating already exists.  Try again.
                    sMsg = sFileName & ": File already exists."
                    Exit Sub
                Else
                    'Create the file since it doesn't exist yet.
                    If bHoleTemplate_Found = True Then
                        CreateFile_From_Template(sFileName, bFailed, sMsg)
                        If bFailed Then
                            sMsg = "Problem trying to create database file template.  " & sMsg
                            Exit Sub
                        End If
                    Else
                        CreateFile_From_Scratch(sFileName, bFailed, sMsg)
                        If bFailed Then
                            sMsg = "Problem trying to create database file from scratch.  " & sMsg
                            Exit Sub
                        End If
                    End If
                End If
            End If
            bMetricFile_Exists = True
        ElseIf sUnit.ToLower = "inch" Then
            sFileName = sFileName & "_Inch.xlsx"
            If bInchFile = False Then
                ' Check if the file exists.  If it does throw error, since it shouldn't exist yet.
                If System.IO.File.Exists(sFileName) = True Then
                    'The file you are creating already exists.  Try again.
                    sMsg = sFileName & ": File already exists."
                    Exit Sub
                Else
                    'Create the file since it doesn't exist yet.
                    If bHoleTemplate_Found = True Then
                        CreateFile_From_Template(sFileName, bFailed, sMsg)
                        If bFailed Then
                            sMsg = "Problem trying to create database file template.  " & sMsg
                            Exit Sub
                        End If
                    Else
                        CreateFile_From_Scratch(sFileName, bFailed, sMsg)
                        If bFailed Then
                            sMsg = "Problem trying to create database file from scratch.  " & sMsg
                            Exit Sub
                        End If
                    End If
                End If

            End If
            bInchFile_Exists = True

        End If

        nCol = 1
        nRow = 1

        'Insert the value of the unit this file belongs to into cell A1 of the Units sheet.
        Try
            sValue = sUnit.ToLower
            ' The unit text goes to A1 of sheet position 2 (Units) on every batch, stored as a
            ' shared string because nValue_Column is still 0 here.
            InsertValue(sFileName, 2, nCol, nRow, nValue_Column, sValue, 0, 0.0)
        Catch ex As Exception
            sMsg = ex.Message
        End Try


        ''Insert the items into the file
        Try


            ' -1 makes the first column written find the next free row and return it through nRow.
            ' Every later column of this batch reuses that row, so the values of one input line
            ' share a row.
            nRow = -1
            Try
                'aColumn1 - Sub Type
                If aColumn1.Count > 0 Then
                    nCol = 1
                    nValue_Column = 0
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn1, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                'aColumn2 - Size
                If aColumn2.Count > 0 Then
                    nCol = 2
                    nValue_Column = 0
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn2, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                'aColumn3 - Fit
                If aColumn3.Count > 0 Then
                    nCol = 3
                    nValue_Column = 0
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn3, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                'aColumn4 - Hole Diameter / Nominal Diameter
                If aColumn4.Count > 0 Then
                    nCol = 4
                    ' Column 4 is numeric on the Simple sheet (Hole Diameter) but text on the
                    ' Threaded sheet (Size, such as M6).
                    If nSheet = 3 Then
                        nValue_Column = 1
                    ElseIf nSheet = 4 Then
                        nValue_Column = 0
                    End If
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn4, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                'aColumn5 - diameter, also collected for the simple sheet
                If aColumn5.Count > 0 Then
                    nCol = 5
                    nValue_Column = 1
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn5, nRow)
                    'Here for metric and inch.  Added to metric and Standard dia array.
                    For i = 0 To aColumn5.Count - 1
                        If sUnit.ToLower = "mm" Then
                            If aMetricSimpleDia.Contains(aColumn5(i)) = False Then
                                aMetricSimpleDia.Add(aColumn5(i))
                            End If
                        ElseIf sUnit.ToLower = "inch" Then
                            If aStandardSimpleDia.Contains(aColumn5(i)) = False Then
                                aStandardSimpleDia.Add(aColumn5(i))
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                sMsg = ex.Message
                MsgBox(ex.Message)
            End Try
            Try
                If aColumn7.Count > 0 Then
                    nCol = 7
                    nValue_Column = 1
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn7, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                If aColumn8.Count > 0 Then
                    nCol = 8
                    nValue_Column = 1
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn8, nRow)

                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                If aColumn9.Count > 0 Then
                    nCol = 9
                    nValue_Column = 1
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn9, nRow)

                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                If aColumn10.Count > 0 Then
                    nCol = 10
                    nValue_Column = 1
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn10, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                If aColumn11.Count > 0 Then
                    nCol = 11
                    nValue_Column = 1
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn11, nRow)

                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                If aColumn12.Count > 0 Then
                    nCol = 12
                    nValue_Column = 1
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn12, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                If aColumn13.Count > 0 Then
                    nCol = 13
                    nValue_Column = 1
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn13, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                If aColumn14.Count > 0 Then
                    nCol = 14
                    nValue_Column = 0
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn14, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

            Try
                If aColumn15.Count > 0 Then
                    nCol = 15
                    nValue_Column = 0
                    InsertArray_Column(sFileName, nSheet, nCol, nValue_Column, aColumn15, nRow)
                End If
            Catch ex As Exception
                sMsg = ex.Message
            End Try

        Catch ex As Exception
            sMsg = ex.Message
        End Try


        'Clean up anything with the memory
        CleanupObjects()

        'Check if the inch or metric file was created and if so update the file boolean variable
        If bInchFile_Exists Then
            ' The flags are set even when some column failed, because the workbook now exists. A
            ' later write in the same unit must then append to it rather than be refused as
            ' already existing.
            bInchFile = True
        ElseIf bMetricFile_Exists Then
            bMetricFile = True
        End If

    End Sub

    ''' <summary>
    ''' Runs two full garbage collections, each followed by a wait for pending finalizers. A
    ''' finalizer that runs after the first pass can release objects that the second pass then
    ''' collects. Any error is ignored.
    ''' </summary>
    Public Sub CleanupObjects()
        Try
            GC.Collect(GC.MaxGeneration)
            GC.WaitForPendingFinalizers()
            GC.Collect(GC.MaxGeneration)
            GC.WaitForPendingFinalizers()
        Catch Ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Appends each line of a text file to aReport, read in the system default encoding.
    ''' Zero-length lines are skipped, and whitespace-only lines are kept unless bParseInput is
    ''' True, which also removes every double quote and trims. A missing file or a read error sets
    ''' bFailure, and any lines read before the error stay in aReport.
    ''' </summary>
    Public Sub ReadInFile(strFilename As String, ByRef aReport As ArrayList, bParseInput As Boolean, ByRef bFailure As Boolean)
        Dim sLine As String
        Dim sStr As System.IO.StreamReader
        Dim i As Integer = 0
        sStr = Nothing

        If System.IO.File.Exists(strFilename) Then
            Try

                sStr = New System.IO.StreamReader(strFilename,
                              System.Text.Encoding.Default)

                i = 0
                Dim sString As String = Nothing

                sLine = sStr.ReadLine()
                Do While Not sLine Is Nothing
                    If bParseInput Then
                        sLine = sLine.Replace(ControlChars.Quote, "")
                        sLine = sLine.Trim()
                    End If
                    If sLine.Length <> 0 Then
                        aReport.Add(sLine)
                    End If

                    sLine = Nothing
                    sLine = sStr.ReadLine()
                Loop

            Catch ex As Exception
                bFailure = True
            Finally
                If sStr IsNot Nothing Then
                    sStr.Close()
                End If
            End Try

            If sStr IsNot Nothing Then
                sStr.Close()
            End If

        Else
            bFailure = True
        End If

    End Sub

    ''' <summary>
    ''' Adds the chosen text files to the list. A file is refused when its file name, without
    ''' folder, matches any entry already listed or picked earlier in the same dialog. This matters
    ''' because the output workbook name is built from the file name alone: two M6.txt files from
    ''' different folders would both target M6_Metric.xlsx, and the second would be refused as
    ''' already existing. All refused paths are shown together in one message.
    ''' </summary>
    Private Sub BrowseBtn_Click(sender As System.Object, e As System.EventArgs) Handles BrowseBtn.Click

        'aExisting_items - What is already in the file list in the GUI
        'aDuplicates - selected files whose names are already in the list

        'This gets the filenames selcted from the open file dialog. Use FileName, FileNames

        Dim fi As System.IO.FileInfo = Nothing
        Dim sFilter As String = "Text File (*.txt)|*.txt"
        Dim sFile_Name As String = Nothing
        Dim sFile_Fullpath As String = Nothing
        Dim bValidItem As Boolean = True
        Dim i As Integer = 0
        Dim aExisting_items As New ArrayList
        aExisting_items.Clear()
        Dim aDuplicates As New ArrayList
        aDuplicates.Clear()
        Dim sDups As String = Nothing

        'Start with a clean list each time

        Try

            OpenFileDialog1.FileName = Nothing
            OpenFileDialog1.Multiselect = True
            OpenFileDialog1.Filter = sFilter
            ' The dialog opens in the Holes folder found at start-up.
            OpenFileDialog1.InitialDirectory = sSolidEdgePref
        Catch

        End Try

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            'Keep track of what has been added so far.
            ListBox1.BeginUpdate()
            ' Names of the entries already listed are collected first, so the check below covers
            ' both the old entries and earlier picks from this dialog.
            For i = 0 To ListBox1.Items.Count - 1
                fi = New System.IO.FileInfo(ListBox1.Items(i))
                aExisting_items.Add(fi.Name)
            Next

            For Each sFile_Fullpath In OpenFileDialog1.FileNames
                bValidItem = True
                fi = New System.IO.FileInfo(sFile_Fullpath)
                sFile_Name = fi.Name

                ' A path that is already listed is refused; a path new to the list may still be
                ' refused below because of its name.
                If sFile_Fullpath Is Nothing Or ListBox1.Items.Contains(fi.FullName) Then
                    bValidItem = False
                End If
                'Need to see if the file name is in the list of total file names.
                'If it is then populate a list.  If it isn't put it into the main list.
                'At the end show the populated list to the user.
                If aExisting_items.Contains(sFile_Name) Then
                    bValidItem = False
                    aDuplicates.Add(sFile_Fullpath)
                Else
                    aExisting_items.Add(sFile_Name)
                End If

                If bValidItem Then
                    'Add the FI.Name otherwise mutliple files in a single directory with the same name in subdirectories are added
                    ListBox1.Items.Add(fi.FullName)
                End If
            Next
            ListBox1.EndUpdate()
        End If

        If aDuplicates.Count > 0 Then
            For i = 0 To aDuplicates.Count - 1
                sDups = sDups & aDuplicates(i) & Environment.NewLine
            Next

            MsgBox("The following files could not be added because they are already in the list or have the same name as a file already in the list." + Environment.NewLine + sDups)
        End If

    End Sub


    ''' <summary>
    ''' The Delete key removes every selected entry. Indices are walked from the last selected one
    ''' down, because SelectedIndices is in ascending order and removing an item shifts only the
    ''' items after it. The lower indices therefore still point at the right entries.
    ''' </summary>
    Private Sub ListBox1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyUp

        If e.KeyCode = Keys.Delete Then
            'Delete key
            Dim i As Integer = ListBox1.SelectedIndices.Count
            If i > 0 Then
                ListBox1.BeginUpdate()
                For y As Integer = i - 1 To 0 Step -1
                    ListBox1.Items.RemoveAt(ListBox1.SelectedIndices(y))
                Next
                ListBox1.EndUpdate()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Validates one line and advances eCurrentHeader. Comment lines that start with two
    ''' backslashes, and empty lines, are accepted. A line containing a semicolon is data and is
    ''' accepted whatever the current marker is; its field count is checked only when the file is
    ''' written. Any other line must be one of the eight markers and follow an allowed previous
    ''' marker. Example: BeginMetric, a data line, BeginTaperPipe, a data line, EndTaperPipe,
    ''' EndMetric is valid and ends on EndMetric, as Process_Click requires.
    ''' </summary>
    Private Sub Check_Line_Format(sInputLine As String, ByRef bValid As Boolean, ByRef sMsg As String)
        ' do a check on the line and see if it is one of the headers.
        'If it is one of the headers check that it is in the proper location.
        'Lines without ';' that aren't headers are invalid.

        Dim sItem As String = Nothing
        Dim Item_Type As Header = Header.NotDefined
        Dim array As String() = Nothing
        sItem = sInputLine.ToString.Trim

        'Don't check backslash stuff
        If sItem.StartsWith("\\") Then
            Exit Sub
        End If
        If sItem.Length = 0 Then
            Exit Sub
        End If
        Try
            array = Split(sItem, ";")
        Catch ex As Exception
            sMsg = "Exception: trying to split - " + sItem
            bValid = False
            Exit Sub
        End Try

        ' A line counts as a marker only if it equals one as a whole, in any letter case.
        ' "BeginInch;" contains a semicolon and is treated as data, and an unknown line without
        ' semicolons, such as "Begin Inch", is rejected.
        Select Case sItem.ToLower
            Case "begininch"
                Item_Type = Header.BeginInch
            Case "endinch"
                Item_Type = Header.EndInch
            Case "beginmetric"
                Item_Type = Header.BeginMetric
            Case "endmetric"
                Item_Type = Header.EndMetric
            Case "beginstraightpipe"
                Item_Type = Header.BeginStraightPipe
            Case "endstraightpipe"
                Item_Type = Header.EndStraightPipe
            Case "begintaperpipe"
                Item_Type = Header.BeginTaperPipe
            Case "endtaperpipe"
                Item_Type = Header.EndTaperPipe
            Case Else
                If array.Count = 1 Then
                    'Strings without ; are header information
                    'Anything else isn't specified in the input.
                    bValid = False
                    sMsg = "The following line is invalid: " + sItem
                    Exit Sub
                End If
        End Select

        'Check to see if the current header is in the correct location
        Select Case Item_Type
            ' BeginInch is accepted as the first marker or after EndInch or EndMetric, that is,
            ' only when no section is open. On rejection, eCurrentHeader keeps its old value.
            Case Header.BeginInch
                If eCurrentHeader = Header.BeginInch Then
                    'Two beginInch in a row bad format
                    bValid = False
                    sMsg = "There is a BeginInch Header after a BeginInch.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndInch Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.BeginMetric Then
                    bValid = False
                    sMsg = "There is a BeginInch Header after a BeginMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndMetric Then
                    'This is correct the file is in metric then inch format.
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.BeginStraightPipe Then
                    bValid = False
                    sMsg = "There is a BeginInch Header after a BeginStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndStraightPipe Then
                    bValid = False
                    sMsg = "There is a BeginInch Header after a EndStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginTaperPipe Then
                    bValid = False
                    sMsg = "There is a BeginInch Header after a BeginTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndTaperPipe Then
                    bValid = False
                    sMsg = "There is a BeginInch Header after a EndTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.NotDefined Then
                    'First header in the file.  Good to add
                    eCurrentHeader = Item_Type
                Else

                End If
            ' EndInch is accepted after BeginInch, EndStraightPipe or EndTaperPipe.
            Case Header.EndInch
                If eCurrentHeader = Header.BeginInch Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndInch Then
                    'Two EndInch in a row bad format
                    bValid = False
                    sMsg = "There are two EndInch Headers in a row.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginMetric Then
                    bValid = False
                    sMsg = "There is a EndInch Header after a BeginMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndMetric Then
                    bValid = False
                    sMsg = "There is a EndInch Header after a EndMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginStraightPipe Then
                    bValid = False
                    sMsg = "There is a EndInch Header after a BeginStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndStraightPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.BeginTaperPipe Then
                    bValid = False
                    sMsg = "There is a EndInch Header after a BeginTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndTaperPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.NotDefined Then
                    bValid = False
                    sMsg = "There is a EndInch at the begining of the file."
                Else

                End If
            ' BeginMetric follows the BeginInch rules: it may be the first marker or come after
            ' EndInch or EndMetric.
            Case Header.BeginMetric
                If eCurrentHeader = Header.BeginInch Then
                    'two headers without an end in a row - Bad format
                    bValid = False
                    sMsg = "There is a BeginInch Header after a BeginMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndInch Then
                    'This is correct the file is in Inch then mm format.
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.BeginMetric Then
                    bValid = False
                    sMsg = "There is a BeginMetric Header after a BeginMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndMetric Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.BeginStraightPipe Then
                    bValid = False
                    sMsg = "There is a BeginMetric Header after a BeginStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndStraightPipe Then
                    bValid = False
                    sMsg = "There is a BeginMetric Header after a EndStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginTaperPipe Then
                    bValid = False
                    sMsg = "There is a BeginMetric Header after a BeginTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndTaperPipe Then
                    bValid = False
                    sMsg = "There is a BeginMetric Header after a EndTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.NotDefined Then
                    eCurrentHeader = Item_Type
                Else

                End If
            ' EndMetric is accepted after a unit section start or after a closed pipe section.
            Case Header.EndMetric
                If eCurrentHeader = Header.BeginInch Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndInch Then
                    bValid = False
                    sMsg = "There is a EndMetric Header after a EndInch.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginMetric Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndMetric Then
                    bValid = False
                    sMsg = "There is a EndMetric Header after a EndMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginStraightPipe Then
                    bValid = False
                    sMsg = "There is a EndMetric Header after a BeginStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndStraightPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.BeginTaperPipe Then
                    bValid = False
                    sMsg = "There is a EndMetric Header after a BeginTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndTaperPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.NotDefined Then
                    bValid = False
                    sMsg = "There is a EndInch at the begining of the file."

                Else

                End If
            ' A straight pipe section may open right after a unit section starts or after another
            ' pipe section closes. It may never be the first marker or come after a unit has
            ' ended.
            Case Header.BeginStraightPipe
                If eCurrentHeader = Header.BeginInch Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndInch Then
                    bValid = False
                    sMsg = "There is a BeginStraightPipe Header after a EndInch.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginMetric Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndMetric Then
                    bValid = False
                    sMsg = "There is a BeginStraightPipe Header after a EndMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginStraightPipe Then
                    bValid = False
                    sMsg = "There is a BeginStraightPipe Header after a BeginStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndStraightPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.BeginTaperPipe Then
                    bValid = False
                    sMsg = "There is a BeginStraightPipe Header after a BeginTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndTaperPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.NotDefined Then
                    bValid = False
                    sMsg = "There is a BeginStraightPipe at the begining of the file."
                Else

                End If
            ' EndStraightPipe is accepted only directly after BeginStraightPipe, so pipe sections
            ' can neither nest nor overlap.
            Case Header.EndStraightPipe
                If eCurrentHeader = Header.BeginInch Then
                    bValid = False
                    sMsg = "There is a EndStraightPipe Header after a BeginInch.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndInch Then
                    bValid = False
                    sMsg = "There is a EndStraightPipe Header after a EndInch.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginMetric Then
                    bValid = False
                    sMsg = "There is a EndStraightPipe Header after a BeginMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndMetric Then
                    bValid = False
                    sMsg = "There is a EndStraightPipe Header after a EndMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginStraightPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndStraightPipe Then
                    bValid = False
                    sMsg = "There is a EndStraightPipe Header after a EndStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginTaperPipe Then
                    bValid = False
                    sMsg = "There is a EndStraightPipe Header after a BeginTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndTaperPipe Then
                    bValid = False
                    sMsg = "There is a EndStraightPipe Header after a EndTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.NotDefined Then
                    bValid = False
                    sMsg = "There is a EndStraightPipe at the begining of the file."
                Else

                End If
            ' A taper section follows the same opening rules as a straight pipe section.
            Case Header.BeginTaperPipe
                If eCurrentHeader = Header.BeginInch Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndInch Then
                    bValid = False
                    sMsg = "There is a BeginTaperPipe Header after a EndInch.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginMetric Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndMetric Then
                    bValid = False
                    sMsg = "There is a BeginTaperPipe Header after a EndMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginStraightPipe Then
                    bValid = False
                    sMsg = "There is a BeginTaperPipe Header after a BeginStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndStraightPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.BeginTaperPipe Then
                    bValid = False
                    sMsg = "There is a BeginTaperPipe Header after a BeginTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndTaperPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.NotDefined Then
                    bValid = False
                    sMsg = "There is a BeginTaperPipe at the begining of the file."
                Else

                End If
            ' EndTaperPipe is accepted only directly after BeginTaperPipe.
            Case Header.EndTaperPipe
                If eCurrentHeader = Header.BeginInch Then
                    bValid = False
                    sMsg = "There is a EndTaperPipe Header after a BeginInch.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndInch Then
                    bValid = False
                    sMsg = "There is a EndTaperPipe Header after a EndInch.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginMetric Then
                    bValid = False
                    sMsg = "There is a EndTaperPipe Header after a BeginMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndMetric Then
                    bValid = False
                    sMsg = "There is a EndTaperPipe Header after a EndMetric.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginStraightPipe Then
                    bValid = False
                    sMsg = "There is a EndTaperPipe Header after a BeginStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.EndStraightPipe Then
                    bValid = False
                    sMsg = "There is a EndTaperPipe Header after a EndStraightPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.BeginTaperPipe Then
                    eCurrentHeader = Item_Type
                ElseIf eCurrentHeader = Header.EndTaperPipe Then
                    bValid = False
                    sMsg = "There is a EndTaperPipe Header after a EndTaperPipe.  " & _
                    "This isn't a valid format for this file."
                ElseIf eCurrentHeader = Header.NotDefined Then
                    bValid = False
                    sMsg = "There is a EndTaperPipe at the begining of the file."
                Else

                End If
        End Select

    End Sub

    ''' <summary>
    ''' Same highest-first removal as the Delete key in ListBox1_KeyUp, so several selected entries
    ''' can be removed at once.
    ''' </summary>
    Private Sub RemoveBtn_Click(sender As System.Object, e As System.EventArgs) Handles RemoveBtn.Click
        'Using multiselect this handles removing multiple items from the list box
        Dim ic As Integer = 0
        ic = ListBox1.SelectedIndices.Count


        If ic > 0 Then
            ListBox1.BeginUpdate()
            For y As Integer = ic - 1 To 0 Step -1
                ListBox1.Items.RemoveAt(ListBox1.SelectedIndices(y))
            Next
            ListBox1.EndUpdate()
        End If


    End Sub

    ''' <summary>
    ''' Keeps the Remove button enabled only while something is selected, so RemoveBtn_Click always
    ''' has indices to work on.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'If any items are selected in the list box enable the remove button
        Dim ic As Integer = 0
        ic = ListBox1.SelectedIndices.Count
        If ic > 0 Then
            RemoveBtn.Enabled = True
        Else
            RemoveBtn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The browser starts at the current output folder. The chosen folder is copied into the text
    ''' box, which Process_Click reads and Form1_FormClosing saves.
    ''' </summary>
    Private Sub SaveToBrowseBtn_Click(sender As System.Object, e As System.EventArgs) Handles SaveToBrowseBtn.Click

        FolderBrowserDialog1.SelectedPath = sDirectoryLocation

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            sDirectoryLocation = FolderBrowserDialog1.SelectedPath
            If sDirectoryLocation Is Nothing Then

            Else
                Output_Directory_TB.Text = sDirectoryLocation
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the start-up lookups, each in its own Try so one failure does not stop the rest. It
    ''' finds a Holes folder near the install path reported by a COM object's GetInstalledPath, sets
    ''' the output folder, and sets the template and log paths beside the executable.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'This routine gets the users main language folder on the system 
        Dim objSE As Object = Nothing
        Dim sSESetup As String = Nothing
        Dim dir_Install As IO.DirectoryInfo = Nothing
        Dim dir_Install_Parent As IO.DirectoryInfo = Nothing
        Dim dirList() As IO.DirectoryInfo = Nothing
        Dim uDir As IO.DirectoryInfo = Nothing
        Dim i As Integer = 0

        Try
            objSE = CreateObject("SolidEdge.InstallData")
            sSESetup = objSE.GetInstalledPath()

            dir_Install = New System.IO.DirectoryInfo(sSESetup)
            dir_Install_Parent = dir_Install.Parent
            dirList = dir_Install_Parent.GetDirectories()


            ' Takes the first folder among the install folder's siblings, in GetDirectories order,
            ' that contains a Holes subfolder. If the COM object can't be created, this whole
            ' block is skipped and sSolidEdgePref stays Nothing.
            For Each uDir In dirList
                If IO.Directory.Exists(uDir.FullName & "\Holes") Then
                    sSolidEdgePref = uDir.FullName & "\Holes"
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try


        'The program has the output directory stored for the computer
        Try
            ' An empty saved setting falls back to the Holes folder found above, which may be
            ' Nothing.
            If My.Settings.sOutputLoc = "" Then
                'If there are no values in the User settings - output directory
                sDirectoryLocation = sSolidEdgePref
            Else
                'The diretory location variable is used as the inital directory for the folder dialog box.
                sDirectoryLocation = My.Settings.sOutputLoc
            End If
            Output_Directory_TB.Text = sDirectoryLocation
        Catch ex As Exception

        End Try

        'At run time check to see if the template spreadsheet file is there
        Try
            Dim fi As New System.IO.FileInfo(Application.ExecutablePath)
            sEXEPath = fi.DirectoryName
            ' check the template
            sOutputLog = sEXEPath & "\Output_Log.txt"
            sLocalizedTemplate = sEXEPath & "\Holes.xlsx"
            'added the check for the localized template file.
            If System.IO.File.Exists(sLocalizedTemplate) Then
                ' The template is used only when it exists and has exactly six sheets. The writers
                ' address sheets by positions 2 to 4, and the scratch layout also has six sheets.
                If TemplateFile_Format_Correct(sLocalizedTemplate) Then
                    bHoleTemplate_Found = True
                Else
                    bHoleTemplate_Found = False
                End If
            Else
                bHoleTemplate_Found = False
            End If

            If bHoleTemplate_Found = False Then
                'Output Message to the user - which template failed
                MsgBox("The localized template file: " & sLocalizedTemplate & " could not be found or the format isn't correct." & Environment.NewLine & "The utility will create a holes database file using the English language.")
            End If
        Catch ex As Exception

        End Try

        Check_For_OutputLog(sOutputLog)

    End Sub

    ''' <summary>
    ''' Accepts a workbook only if it opens and its sheet list has exactly six entries; sheet names
    ''' and contents are not checked. If opening fails, doc stays Nothing, the first use of it
    ''' throws inside the Try, and the result is False.
    ''' </summary>
    Private Function TemplateFile_Format_Correct(sFilename As String) As Boolean
        Dim workbookPart As WorkbookPart
        Dim sheets As Sheets
        Dim worksheet As WorksheetPart
        Dim nSheetCount As Integer = 1
        Dim stringTablePart As SharedStringTablePart
        Dim doc As SpreadsheetDocument = Nothing

        Try
            ' Open the document for editing.
            doc = SpreadsheetDocument.Open(sFilename, True)
        Catch ex As Exception

        End Try

        Try
            Using (doc)
                stringTablePart = Nothing
                workbookPart = Nothing
                workbookPart = doc.WorkbookPart
                sheets = Nothing
                worksheet = Nothing
                sheets = doc.WorkbookPart.Workbook.GetFirstChild(Of Sheets)()
                ' Counts the child elements of the Sheets list, one per sheet entry.
                nSheetCount = sheets.Count
                If nSheetCount <> 6 Then
                    Return False
                End If
            End Using
        Catch ex As Exception
            Return False
        Finally

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Saves the trimmed output folder to the user settings only when it differs from the stored
    ''' value; Form1_Load reads it back on the next start.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If My.Settings.sOutputLoc = Output_Directory_TB.Text.Trim Then
            'The Output locaiton hasn't changed
        Else
            My.Settings.sOutputLoc = Output_Directory_TB.Text.Trim
            My.Settings.Save()

        End If
    End Sub

    ''' <summary>
    ''' The path is wrapped in quotes so that a folder with spaces reaches Notepad as one argument.
    ''' </summary>
    Private Sub ViewLogBtn_Click(sender As Object, e As EventArgs) Handles ViewLogBtn.Click
        Try
            If System.IO.File.Exists(sOutputLog) = True Then
                System.Diagnostics.Process.Start("notepad", """" & sOutputLog & """")
            Else
                MsgBox("Could not find the file: " & sOutputLog)
            End If
        Catch ex As System.Exception
            MsgBox("Error trying to open the file: " & sOutputLog)
        End Try

    End Sub

    ''' <summary>
    ''' Marker states for Check_Line_Format, numbered from 1. NotDefined is the start state that
    ''' Process_Click sets before each file.
    ''' </summary>
    Public Enum Header As Integer
        BeginInch = 1
        EndInch
        BeginMetric
        EndMetric
        BeginStraightPipe
        EndStraightPipe
        BeginTaperPipe
        EndTaperPipe
        NotDefined
    End Enum

    Public Enum SheetName
        Units = 1
        Simple
        Threaded

    End Enum

End Class
