' Loads the part library. GetGlobalPath sets strGlobalPath from an INI file beside the executable,
' and GetData reads strDataFile into the global SEData array, one entry per NEW_PART...END_PART
' block. While a block is parsed, GetData calls GetVariables for the HEADING line and collects
' DATA rows. It also asks GetNextTypeID to share one TypeID among parts with the same PART_TYPE,
' and at END_PART it calls TransferSizes to build the Sizes dictionary. These helpers work on
' SEData(intParts), so intParts must point at the part being read, and strGlobalPath should be set
' before GetData joins it to each drawing and template name.
Option Strict Off
Option Explicit On

Module GetRoutines

    '*******************************************************************************
    'GetRoutines 
    'This module reads the library data file
    ' Functions:
    '         GetData

    '   reads the data file and sends the data to the structure
    '   Returns ER_FATALERROR incase of error, ER_NOERROR if successful

    '
    ' GetVariables

    '   this routine is called to parse the heading of each part

    '

    ' TransferSizes

    '   this routine is called at the end to set the array for each parts
    '   size table. The array is a different size for each part

    '

    ' GetNextTypeID

    '   this routine is called repeatedly by GetData. 


    ' GetFileName

    '   builds the part file name from the template name and the part number

    '*******************************************************************************


    Function GetGlobalPath() As Object

        ' Errors do not stop the routine; any error along the way is reported only at the end,
        ' through Err.Number, as ER_FATALERROR.
        On Error Resume Next
        GetGlobalPath = ER_NOERROR

        Dim intCount As Short

        ' Slashes become backslashes so the backward scan finds the last separator; e.g.
        ' C:/Apps/SELib/SELib.exe yields C:\Apps\SELib, the folder without a trailing backslash.
        strAppPath = System.Windows.Forms.Application.ExecutablePath.Replace("/", "\")

        For intCount = strAppPath.Length - 1 To 0 Step -1
            If strAppPath.Substring(intCount, 1) = "\" Then
                strAppPath = strAppPath.Substring(0, intCount)
                Exit For
            End If
        Next

        strINIFile = strAppPath & "\Se-Library.ini"

        ' Dir returns an empty string when the INI file is missing, so a new one is created
        ' holding the executable folder as the default library path.
        If Dir(strINIFile).Length = 0 Then
            FileOpen(1, strINIFile, OpenMode.Output)
            PrintLine(1, strAppPath)
        End If

        ' LO_OPEN is 1, the file number used by FileOpen, so this releases the INI file before it
        ' is reopened in another mode.
        FileClose(LO_OPEN)

        FileOpen(1, strINIFile, OpenMode.Input)

        ' Only the first line of the INI file is read; it names the folder holding templates,
        ' drawings and readme.txt.
        strGlobalPath = LineInput(1)

        FileClose(LO_OPEN)

        ' An empty first line falls back to the executable folder and rewrites the INI file with
        ' it.
        If strGlobalPath = vbNullString Then
            FileOpen(1, strINIFile, OpenMode.Output)
            strGlobalPath = strAppPath
            PrintLine(1, strAppPath)
        End If

        FileClose(LO_OPEN)

        ' The trailing backslash is removed because drawing and template names are stored with a
        ' leading one and appended directly; e.g. C:\Lib\ becomes C:\Lib and joins \Flange.dft as
        ' C:\Lib\Flange.dft.
        If strGlobalPath.Substring(strGlobalPath.Length - 1, 1) = "\" Then
            strGlobalPath = strGlobalPath.Substring(0, strGlobalPath.Length - 1)
        End If

        If Err.Number Then GetGlobalPath = ER_FATALERROR

    End Function

    ''' <summary>
    ''' intCurrent comes in as the 1-based PartID of SEData(intParts), whose Type must already be
    ''' set, and goes out as its TypeID; intTotalTabs tracks the highest TypeID so far.
    ''' </summary>
    Function GetNextTypeID(ByRef intCurrent As Short) As Short

        Dim nCount As Short

        On Error GoTo ErrorHandler

        GetNextTypeID = ER_NOERROR

        ' The first part (PartID 1) starts the numbering at TypeID 1.
        If intCurrent = 1 Then
            intLastTypeID = intCurrent
            intTotalTabs = intLastTypeID
            Exit Function
        End If

        ' An earlier part with the same Type lends its TypeID; e.g. types Flanges, Fittings,
        ' Flanges get TypeIDs 1, 2, 1 and intTotalTabs ends at 2.
        For nCount = 0 To intParts - 1
            If SEData(nCount).Type = SEData(intParts).Type Then
                intCurrent = SEData(nCount).TypeID
                Exit Function
            End If
        Next

        ' A type not seen before takes the next number after intLastTypeID.
        intLastTypeID = intLastTypeID + 1
        intCurrent = intLastTypeID
        intTotalTabs = intLastTypeID

        Exit Function

ErrorHandler:
        GetNextTypeID = ER_FATALERROR

    End Function

    ''' <summary>
    ''' Returns ER_FATALERROR when a helper reports a fatal error or a runtime error occurs; invalid
    ''' data instead shows a message and, in most cases, ends the program with End.
    ''' </summary>
    Function GetData() As Short

        Dim nTypeID As Short
        Dim nStatus As Short
        Dim nIndex As Short
        Dim intVarCount As Short
        Dim strTest As String
        Dim strFileName As String
        Dim strTemp() As String

        On Error GoTo ErrorHandler

        ' intParts starts at -1 so the first NEW_PART makes it 0; after the loop it is the index
        ' of the last part read, or -1 if none.
        intParts = -1
        intLastTypeID = 0

        GetData = ER_NOERROR

        ReDim SEData(1)

        FileOpen(1, strDataFile, OpenMode.Input)

        ' This outer loop skips lines outside a NEW_PART block and resumes the search after each
        ' END_PART.
        Do Until EOF(1) = True

            strTest = LineInput(1)

            If strTest = "NEW_PART" Then
                intParts = intParts + 1
                ' The array is kept one slot larger than the current part index.
                ReDim Preserve SEData(intParts + 1)
                ' PartID is 1-based, one more than the array index.
                SEData(intParts).PartID = intParts + 1
                intVarCount = 0
                nIndex = 0

                ' Each pass handles the current line, then reads the next; the first pass sees
                ' NEW_PART itself, which matches no branch. Keys are found with IndexOf and tried
                ' in this order, so the first key contained in the line wins, and the value is
                ' everything after the key's length.
                Do

                    If strTest = "" Or strTest = "*" Then

                        'do nothing here 

                    ElseIf strTest.IndexOf("PART_TYPE=") > -1 Then

                        strTest = strTest.Substring("PART_TYPE=".Length, strTest.Length - "PART_TYPE=".Length)

                        If strTest.Length = 0 Then
                            MsgBox("One part type doesn't contain 'PART_TYPE=' information, edit the data file and add the information. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            FileClose(LO_OPEN)
                            End
                        ElseIf Not SEData(intParts).Type = "" Then
                            ' A second PART_TYPE line within the same block ends the program
                            ' whichever button is pressed.
                            MsgBox(SEData(intParts).Type & " -  is already in use. Make sure 'NEW_PART' is included the part definition. Add the information to the data file. Process ending.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            End
                        Else
                            SEData(intParts).Type = strTest
                        End If

                        ' GetNextTypeID receives the PartID and returns the TypeID through the
                        ' same ByRef variable.
                        nTypeID = intParts + 1
                        nStatus = GetNextTypeID(nTypeID)
                        ' GetNextTypeID returns ER_FATALERROR on failure; raising sends
                        ' control to the handler below.
                        If nStatus = ER_FATALERROR Then Err.Raise(ER_FATALERROR)
                        SEData(intParts).TypeID = nTypeID

                    ElseIf strTest.IndexOf("PART_CLASS=") > -1 Then

                        strTest = strTest.Substring("PART_CLASS=".Length, strTest.Length - "PART_CLASS=".Length) & ""

                        If strTest.Length = 0 Then
                            MsgBox("One part type doesn't contain 'PART_CLASS=' information, edit the data file and add the information. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            FileClose(LO_OPEN)
                            End
                        Else
                            SEData(intParts).PartClass = strTest
                        End If

                    ElseIf strTest.IndexOf("PART_DRAWING=") > -1 Then

                        strTest = strTest.Substring("PART_DRAWING=".Length, strTest.Length - "PART_DRAWING=".Length) & ""

                        If strTest.Length = 0 Then
                            MsgBox("One part type doesn't contain 'PART_DRAWING=' information, edit the data file and add the information. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            FileClose(LO_OPEN)
                            End
                        ElseIf strTest.Substring(0, 1) <> "\" Then
                            SEData(intParts).DraftName = "\" & strTest
                        Else
                            SEData(intParts).DraftName = strTest
                        End If

                    ElseIf strTest.IndexOf("PART_TEMPLATE=") > -1 Then

                        strTest = strTest.Substring("PART_TEMPLATE=".Length, strTest.Length - "PART_TEMPLATE=".Length) & ""

                        If strTest.Length = 0 Then
                            MsgBox("One part type doesn't contain 'PART_TEMPLATE=' information, edit the data file and add the information. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            FileClose(LO_OPEN)
                            End
                        ElseIf strTest.Substring(0, 1) <> "\" Then
                            SEData(intParts).BasePart = "\" & strTest
                        Else
                            SEData(intParts).BasePart = strTest
                        End If

                    ElseIf strTest.IndexOf("HEADING=") > -1 Then

                        strTest = strTest.Substring("HEADING=".Length, strTest.Length - "HEADING=".Length) & ""

                        If strTest.Length = 0 Then
                            MsgBox("One part type doesn't contain 'HEADING=' information, edit the data file and add the information. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            FileClose(LO_OPEN)
                            End
                        Else
                            ' GetVariables fills Variables and VariableCount for this part; later
                            ' DATA rows are checked against that count, so HEADING must come
                            ' before any DATA line.
                            nStatus = GetVariables(strTest, SEData(intParts).Variables, SEData(intParts).VariableCount)

                            If nStatus = ER_FATALERROR Then
                                Err.Raise(ER_FATALERROR)
                            ElseIf nStatus = ER_NOVARIABLES Then
                                ' Only a Yes answer ends the program here; No lets parsing
                                ' continue with no variables.
                                If MsgBox("One part type contains no size variables, at least a 'NOMINAL'field is required, edit the data file. Exiting Program.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager") = MsgBoxResult.Yes Then
                                    FileClose(LO_OPEN)
                                    End
                                End If
                            End If
                        End If

                    ElseIf strTest.IndexOf("DATA=") > -1 Then

                        strTest = strTest.Substring("DATA=".Length, strTest.Length - "DATA=".Length) & ""

                        If strTest.Length = 0 Then
                            MsgBox("One part type doesn't contain 'DATA=' information, edit the data file and add the information. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            FileClose(LO_OPEN)
                            End
                        Else

                            ' The count ArrayCount returns for the row must equal the heading's
                            ' VariableCount, otherwise the program ends.
                            nStatus = ArrayCount(strTest, ",")

                            If nStatus <> SEData(intParts).VariableCount Then
                                MsgBox(SEData(intParts).PartClass & " - One part type contains different numbers of variables and dimensions,  edit the data file. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                                FileClose(LO_OPEN)
                                End
                            End If

                            ' Rows are kept as raw strings in strTemp at index SizeCount - 1,
                            ' growing the array by one per row; they are split into Sizes only at
                            ' END_PART.
                            SEData(intParts).SizeCount = SEData(intParts).SizeCount + 1

                            ReDim Preserve strTemp(SEData(intParts).SizeCount)

                            strTemp(SEData(intParts).SizeCount - 1) = strTest
                        End If

                    ElseIf strTest = "END_PART" Then

                        ' END_PART validates the block: Type and PartClass must be set and at
                        ' least one DATA row read, otherwise the program ends.
                        If SEData(intParts).Type = "" Or SEData(intParts).PartClass = "" Then
                            MsgBox("Information for either 'PART_TYPE=, or 'PART_CLASS=' is missing in one of the part definitions. Add the information to the data file. Process ending.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            FileClose(LO_OPEN)
                            End
                        End If

                        If SEData(intParts).SizeCount = 0 Then
                            MsgBox(" part type doesn't contain any sizes. Edit the data file and add the data. Exiting Program.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                            FileClose(LO_OPEN)
                            End
                        End If

                        ' TransferSizes writes into SEData(intParts), so it must run before
                        ' intParts moves to the next part.
                        TransferSizes(strTemp, SEData(intParts).SizeCount, SEData(intParts).VariableCount)

                        strFileName = strGlobalPath & SEData(intParts).DraftName

                        ' A missing drawing or template file only warns; Yes keeps loading, No
                        ' ends the program.
                        If CheckForFile(strFileName) = ER_FILENOTFOUND Then
                            If MsgBox("The file: '" & strFileName & "' was not found. Click Yes to continue, No to exit the program.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager") = MsgBoxResult.No Then
                                FileClose(LO_OPEN)
                                End
                            End If
                        End If

                        strFileName = strGlobalPath & SEData(intParts).BasePart

                        If CheckForFile(strFileName) = ER_FILENOTFOUND Then
                            If MsgBox("The file: '" & strFileName & "' was not found. Click Yes to continue, No to exit the program.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Solid Edge Library Manager") = MsgBoxResult.No Then
                                FileClose(LO_OPEN)
                                End
                            End If
                        End If

                        ' Leaves the block and returns to the outer loop to look for the next
                        ' NEW_PART.
                        Exit Do

                    End If
                    ' A file ending inside a block stops reading without the END_PART checks, so
                    ' that part gets no Sizes dictionary.
                    If EOF(1) Then Exit Do
                    strTest = LineInput(1)
                Loop
            End If
        Loop

        FileClose(LO_OPEN)
        System.Windows.Forms.Application.DoEvents()

        Exit Function

ErrorHandler:
        GetData = ER_FATALERROR

    End Function

    ''' <summary>
    ''' Splits each collected DATA row into a dictionary keyed row_column, both 1-based; e.g. rows
    ''' 1/2,10,20 and 3/4,15,25 with three variables give 1_1=1/2, 1_3=20 and 2_1=3/4. Errors are
    ''' ignored under Resume Next.
    ''' </summary>
    Sub TransferSizes(ByRef strTemp() As String, ByRef intSizeCount As Short, ByRef intVarCount As Short)

        Dim nLine As Short
        Dim nVar As Short
        Dim strDimension As String
        Dim strArray() As String

        'transfer to a VB array so the array is the right size.  

        On Error Resume Next

        ReDim strArray(intVarCount)

        ' A new dictionary replaces any earlier one for this part.
        SEData(intParts).Sizes = New Dictionary(Of String, String)

        For nLine = 1 To intSizeCount

            ' strArray is reused for every row and refilled by ArrayParse with comma as separator.
            ArrayParse(strArray, strTemp(nLine - 1), ",")

            For nVar = 1 To intVarCount
                strDimension = nLine & "_" & nVar
                SEData(intParts).Sizes.Add(strDimension, strArray(nVar - 1))
            Next
        Next

    End Sub

    ''' <summary>
    ''' Sets intVariableCount from the heading and fills strVariables with its comma-separated
    ''' names; a zero count returns ER_NOVARIABLES and leaves the array untouched, and a runtime
    ''' error returns ER_FATALERROR.
    ''' </summary>
    Function GetVariables(ByRef strData As String, ByRef strVariables() As String, ByRef intVariableCount As Short) As Short

        'extract the variables from the text string, pass it to the array

        On Error GoTo ErrorHandler

        GetVariables = ER_NOERROR

        intVariableCount = ArrayCount(strData, ",")

        If intVariableCount = 0 Then
            GetVariables = ER_NOVARIABLES
            Exit Function
        End If

        ' The array is sized to the count before ArrayParse fills it.
        ReDim Preserve strVariables(intVariableCount)

        ArrayParse(strVariables, strData, ",")

        Exit Function

ErrorHandler:
        GetVariables = ER_FATALERROR

    End Function

    ''' <summary>
    ''' Builds a part file name from the template of SEData(intIndex) and the first value in
    ''' strData; e.g. template \Flange.par and value 1/2 give \Flange_1l2.PAR.
    ''' </summary>
    Function GetFileName(ByRef intIndex As Short, ByRef strData() As String) As String

        Dim nIndex As Short
        Dim strChar As String
        Dim strPartNumber As String
        Dim strName As String
        Dim strPart As String

        ' Errors are ignored, so a template name shorter than four characters leaves strName empty
        ' instead of raising.
        On Error Resume Next


        strPart = strData(0)
        ' Drops the last four characters of the template name, e.g. its .par extension.
        strName = SEData(intIndex).BasePart.Substring(0, SEData(intIndex).BasePart.Length - 4)
        strPartNumber = "_"

        For nIndex = 0 To strPart.Length - 1

            strChar = strPart.Substring(nIndex, 1)

            ' Characters not allowed in Windows file names are each replaced by the letter l; all
            ' others are copied unchanged.
            If "/\:*?<>|".IndexOf(strChar) > -1 Then
                strChar = "l"
            End If

            strPartNumber = strPartNumber & strChar

        Next

        GetFileName = strName & strPartNumber & ".PAR"

    End Function


End Module
