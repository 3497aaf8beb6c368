Imports System.Windows.Forms
Imports System.IO

Imports SolidEdgeConstants

Imports Microsoft.Win32

Partial Public Class OpenSave
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one log block for a draft. V4Dimensions is read from 0 to DimensionCount - 1 and
    ''' ConfigurationExists from 1 to AssemblyCount. The deleted count is only right if every
    ''' Validated flag starts False, because this routine only ever sets them True.
    ''' </summary>
    Private Sub WriteDraftLogInformation(
        ByRef objDoc As Object,
        ByRef ViewCount As Integer,
        ByRef LogFile As Integer,
        ByRef V4Dimensions() As DimensionData,
        ByRef DimensionCount As Integer,
        ByRef ConfigurationExists() As AssemblyConfigurationsExist,
        ByRef AssemblyCount As Integer)

        Dim strFileName As String
        Dim strName As String
        Dim boolFileError As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim FileNumber As Integer
        Dim strDimensionName As String
        Dim indx As Integer
        Dim objSheets As Object
        Dim FileLink As Object

        PrintLine(LogFile, "DraftDocument> " & objDoc.FullName)
        ' With the box unchecked, only the header and this note are written, and no link or
        ' dimension checks run.
        If chkUpdateDV.Checked = False Then
            PrintLine(LogFile, "   Drawing views not updated.")
        Else
            'Verify the drawing views updates
            PrintLine(LogFile, "   Processed " & CStr(ViewCount) & " drawing views.")

            'Next step is to check to make sure all of the configuration files exist.
            'This needs to be done for both versise 4 and version 5+ files.
            For i = 1 To objDoc.ModelLinks.Count
                strFileName = objDoc.ModelLinks.Item(i).filename

                ' A model that cannot be loaded raises an error here. The error is logged and the
                ' loop goes on to the next link.
                On Error Resume Next
                FileLink = objDoc.ModelLinks.Item(i).ModelDocument
                If Err.Number <> 0 Then
                    PrintLine(LogFile, "   The referenced document '" & strFileName & "' is not accessible.")
                Else
                    ' EndsWith is case-sensitive, so a name ending in "ASM" skips the
                    ' configuration check.
                    If strFileName.EndsWith("asm") Then
                        boolFileError = False
                        For j = 1 To AssemblyCount
                            If (ConfigurationExists(j).AssemblyName = strFileName) And (ConfigurationExists(j).ConfigurationExists = False) Then
                                'Error in this file
                                boolFileError = True
                                PrintLine(LogFile, "   The configuration file for '" & strFileName & "' is missing.")
                                PrintLine(LogFile, "      If there are exploded views of this assembly they will be incorrect.")
                                Exit For
                            End If
                        Next j

                        If boolFileError = False Then
                            'open the cfg file
                            strName = strFileName.Substring(0, strFileName.Length - 3) & "cfg"
                            On Error Resume Next
                            FileNumber = FreeFile()
                            FileOpen(FileNumber, strName, OpenMode.Input)

                            If Err.Number <> 0 Then
                                'File is missing
                                PrintLine(LogFile, "   The configuration file for '" & strFileName & "' is missing.")
                                PrintLine(LogFile, "      If there are exploded views of this assembly they will be incorrect.")
                            Else
                                    FileClose(FileNumber)
                            End If
                        End If

                    End If
                End If
                ' Clearing and restoring here keeps a stale Err.Number from tripping the next
                ' link's test and stops later errors from being silently ignored.
                Err.Clear()
                On Error GoTo 0
            Next i

            For i = 1 To objDoc.Sheets.Count
                For j = 1 To objDoc.Sheets.Item(i).DrawingViews.Count
                    ' Views of type 7 are skipped and never tested for a reachable model.
                    If objDoc.Sheets.Item(i).DrawingViews.Item(j).DrawingViewType <> SolidEdgeConstants.DrawingViewTypeConstants.ig2dDrawingView Then
                        On Error Resume Next
                        FileLink = objDoc.Sheets.Item(i).DrawingViews.Item(j).ModelLink.ModelDocument
                        If Err.Number <> 0 Then
                            'File is not accessible
                            PrintLine(LogFile, "   Document '" & objDoc.Sheets.Item(i).DrawingViews.Item(j).ModelLink.filename & "' referenced by drawing view '" & objDoc.Sheets(i).DrawingViews(j).Caption & "' is not accessible.")
                        End If
                        Err.Clear()
                        On Error GoTo 0
                    End If
                Next j
            Next i

            PrintLine(LogFile, "   Total number of dimensions> " & CStr(DimensionCount))

            'For Version 4 and earlier files
            'First check to make sure that the only dimensions which are dimensioning have changed are kept
            'If this method is used no extension dimensions will be lost.
            'The first check will be to compare the dimensional value and if no value dimensional value change occurs then
            'the dimension will not be checked for interference
            k = 0
            For i = 1 To objDoc.Sheets.Count
                For j = 1 To objDoc.Sheets.Item(i).Dimensions.Count
                    strDimensionName = objDoc.Sheets.Item(i).Dimensions.Item(j).Name
                    For indx = 0 To DimensionCount - 1
                        If (strDimensionName = V4Dimensions(indx).Name) Then
                            'The name matches lets compare the distance.
                            V4Dimensions(indx).Validated = True
                            ' The tolerance ignores floating noise, so 25.4 against
                            ' 25.40000000000001 is not counted as changed.
                            If Math.Abs(V4Dimensions(indx).Value - objDoc.Sheets.Item(i).Dimensions.Item(j).Value) > 0.0000000001 Then
                                'The values are not the same it could be a dimensioning dimension
                                k = k + 1

                                ' This replaces the displayed text of the dimension in the open
                                ' document.
                                objDoc.Sheets.Item(i).Dimensions.Item(j).OverrideString = "**Value Changed**"
                                ' The search stops only on a changed value. When the values are
                                ' equal, it keeps looking, so later entries with the same name are
                                ' also validated.
                                Exit For
                            End If
                        End If
                    Next indx
                Next j
            Next i
            PrintLine(LogFile, "   Number of dimensions where value changed> " & CStr(k))

            'handle version 5 and later files
            'Next check the sheet groups and see if they contain dimensions since the V5+ drawings do not seem to
            'show up with Sheet.Dimensions
            objSheets = objDoc.Sheets
            k = 0
            For i = 1 To objSheets.Count
                For j = 1 To objSheets.Item(i).Groups.Count
                    FileLink = objSheets.Item(i).Groups.Item(j)
                    For l = 1 To FileLink.Count
                        ' Every object of this type found in a group counts as dropped, even if it
                        ' also matched an entry below.
                        If FileLink(l).Type = SolidEdgeConstants.ObjectType.igDimension Then
                            strDimensionName = FileLink(l).Name
                            k = k + 1

                            'Validate that the dimension is actually present in the original file
                            'if it is mark it as validated if it is not then we skip over it as deleted
                            For indx = 0 To DimensionCount - 1
                                If (strDimensionName = V4Dimensions(indx).Name) Then
                                    'The name matches lets compare the distance.
                                    V4Dimensions(indx).Validated = True
                                    ' Marking the entry here keeps it out of the deleted count.
                                    Exit For
                                End If
                            Next indx
                        End If
                    Next l
                Next j
            Next i
            PrintLine(LogFile, "   Number of dimensions that were dropped> " & CStr(k))
            'This should represent all of the dimensions that a user can delete from the system.
            k = 0
            ' Entries that neither pass matched by name are counted as deleted.
            For i = 0 To DimensionCount - 1
                If V4Dimensions(i).Validated = False Then
                    k = k + 1
                End If
            Next i
            PrintLine(LogFile, "   Number of dimensions that were deleted> " & CStr(k))
        End If
        ' A blank line separates the blocks of different documents.
        PrintLine(LogFile, "")
    End Sub

End Class
