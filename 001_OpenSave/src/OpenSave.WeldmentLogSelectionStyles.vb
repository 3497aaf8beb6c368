Option Explicit On

Imports System.IO
Imports SolidEdgeFramework
Imports SolidEdgeFileProperties
Imports SolidEdgeConstants
Imports System.Runtime.InteropServices

Partial Public Class OpenSave
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' write the name and error message of a bad document into log file
    ''' </summary>
    ''' <param name="LogFile">Message log file number</param>
    ''' <param name="DocName">Filename of the document</param>
    Private Sub WriteBadDocumentLogInformation(ByRef LogFile As Integer,
                                               ByRef DocName As String,
                                               ByRef ErrorMessage As String)

        ' Each entry takes three lines, the name, the indented error and a blank line, so entries
        ' stay separate when several documents fail in one run.
        PrintLine(LogFile, "BadDocument> " & DocName)
        PrintLine(LogFile, "    Error> " & ErrorMessage)
        PrintLine(LogFile, "")

        Return
    End Sub

    ''' <summary>
    ''' write the link and feature status of the weldment models into log file
    ''' </summary>
    ''' <param name="objDoc">Weldment document</param>
    ''' <param name="LogFile">Message log file number</param>
    Public Function WriteWeldmentLogInfo(ByRef objDoc As Object,
                                         ByRef LogFile As Integer) As Object
        Dim strStatus As String = ""
        Dim i As Integer
        Dim objFeatures As Object
        Dim objWeldmentModel As Object
        Dim objWeldmentDoc As New clsWeldmentDocument
        Dim objWeldmentModels As Object

        ' The header line always goes out, even for a document with no weldment models; then only
        ' the closing blank line follows it.
        PrintLine(LogFile, "Weldment Document> " & objDoc.FullName)
        objWeldmentModels = objDoc.WeldmentModels
        i = objWeldmentModels.count

        If objDoc.WeldmentModels.Count > 0 Then
            For Each objWeldmentModel In objWeldmentModels
                ' Each model gets its own failed and warned lists.
                objWeldmentDoc = New clsWeldmentDocument
                i = objWeldmentModel.assemblyweldments.count
                ' Only the first assembly weldment of each model is checked for a broken link, and a
                ' model without one has no link. COM collections here start at 1.
                If i > 0 AndAlso objWeldmentModel.AssemblyWeldments.Item(1).LinkStatus =
                   SolidEdgeConstants.WeldmentLinkStatusConstants.seWeldmentLinkStatusBroken Then
                    PrintLine(LogFile, "   Broken Link.  Can not find : " & objWeldmentModel.filename)
                End If

                ' Features are read by index from 1 to Count, the COM collection's range, so a
                ' model with zero features skips this loop.
                objFeatures = objWeldmentModel.Features
                For i = 1 To objFeatures.Count
                    ' Some feature types raise an error from the status call, and Resume Next
                    ' keeps the loop going past them.
                    On Error Resume Next
                    ' strStatus is passed into the status call, and its value is appended after
                    ' the feature name in the stored entry.
                    If objFeatures.Item(i).status(strStatus) =
                       SolidEdgeConstants.FeatureStatusConstants.igFeatureFailed Then
                        ' Not binds to the comparison first, so this is Err.Number And (Not (i =
                        ' 1)). For i = 1 the right side is 0 and nothing prints; for other
                        ' features it is all bits set, so the skip line prints whenever an error
                        ' number is present.
                        If Err.Number And Not i = 1 Then
                            PrintLine(LogFile, "    ******* Skipping status reporting for feature # " &
                                               i & ": Automation interface not implemented for this feature type.")
                        End If
                        ' The failed entry is stored only when the status call raised no error.
                        If Err.Number = 0 Then objWeldmentDoc.FailedItems.Add(objFeatures.Item(i).Name & ", " & strStatus)
                    ElseIf objFeatures(i).status(strStatus) =
                           SolidEdgeConstants.FeatureStatusConstants.igFeatureWarned Then
                        objWeldmentDoc.WarnedItems.Add(objFeatures.Item(i).Name & ", " & strStatus)
                    End If
                Next i

                ' The count line is written even when it is zero, and the entries follow one per
                ' line. The lists are read by index starting at 1.
                PrintLine(LogFile, "   Number of Failed Features = " & objWeldmentDoc.FailedItems.Count)
                If objWeldmentDoc.FailedItems.Count > 0 Then
                    For i = 1 To objWeldmentDoc.FailedItems.Count
                        PrintLine(LogFile, "     " & objWeldmentDoc.FailedItems(i).Name)
                    Next i
                End If

                PrintLine(LogFile, "   Number of Warned Features = " & objWeldmentDoc.WarnedItems.Count)
                If objWeldmentDoc.WarnedItems.Count > 0 Then
                    For i = 1 To objWeldmentDoc.WarnedItems.Count
                        PrintLine(LogFile, "     " & objWeldmentDoc.WarnedItems(i).Name)
                    Next i
                End If
            Next objWeldmentModel
        End If

        PrintLine(LogFile, "     ")
    End Function

    ''' <summary>
    ''' Selected listbox item changed by user.  Determine if more than one file selected
    ''' Save the selected file(s) name, including path, into the array strTempFileNames()
    ''' </summary>
    Private Sub lstFiles_SelectedIndexChanged(ByVal sender As System.Object,
                                              ByVal e As System.EventArgs) _
                                              Handles lstFiles.SelectedIndexChanged
        Dim i As Integer

        ' The array gets room for every listed file. intFileNameCount starts at -1 and ends as the
        ' index of the last selected file, so -1 means nothing is selected.
        ReDim strTempFilenames(intTotFileNameCount)
        intFileNameCount = -1

        ' Example: with items 2 and 5 selected out of 10, entries 0 and 1 are filled and
        ' intFileNameCount ends at 1.
        For i = 0 To intTotFileNameCount - 1
            If lstFiles.GetSelected(i) Then
                intFileNameCount += 1
                If chkInsight.Checked Then
                    ' In managed mode the list items are used unchanged, with no FolderPath
                    ' prefix.
                    strTempFilenames(intFileNameCount) = CType(lstFiles.Items(i), String)
                Else
                    ' TopLevelFolder means FolderPath already ends in the separator, as with a
                    ' drive root, so only the name is appended. "C:\" and "a.par" give "C:\a.par",
                    ' while "C:\Parts", "\" and "a.par" give "C:\Parts\a.par".
                    If TopLevelFolder Then
                        strTempFilenames(intFileNameCount) = FolderPath &
                                                             CType(lstFiles.Items(i), String)
                    Else
                        strTempFilenames(intFileNameCount) = FolderPath & Slash &
                                                             CType(lstFiles.Items(i), String)
                    End If
                End If
            End If
        Next i

        txtStatus.Text = "Files found, proceed with processing or select options"
        txtStatus.Update()

        Return
    End Sub
    ''' <summary>
    ''' Check to see if the Insight Check Box is checked or unchecked
    ''' </summary>
    Private Sub chkInsight_CheckedChanged(ByVal sender As System.Object,
                                          ByVal e As System.EventArgs) _
                                          Handles chkInsight.CheckedChanged
        Dim i As Integer
        Dim strTmp As String
        Dim hKey As Integer
        Dim strKey As String
        Dim strEntry As String

        lstPath.Items.Clear()
        lstFiles.Items.Clear()


        If chkInsight.Checked Then
            lstFiles.Items.Clear()
            ' Managed locations take "/" between folder and name, and
            ' lstFiles_SelectedIndexChanged uses the same Slash.
            Slash = "/"
            ' The registry is read only when no managed folder is cached. Leaving managed mode
            ' clears the cache, so the next switch reads the registry again.
            If StrMngdFolder = "" Then
                hKey = &H80000001
                strKey = strRegistryBase & "\Global"
                strEntry = "Searchscope"
                strSearchScopeFile = modRegistry.QueryValue(hKey,
                                                                        strKey,
                                                                        strEntry)

                ' A missing value is turned into an empty string so the Length test below cannot
                ' fail on Nothing.
                If strSearchScopeFile = Nothing Then strSearchScopeFile = ""

                ' The last character of the stored value is dropped, so a 20-character value keeps
                ' its first 19 characters.
                If strSearchScopeFile.Length > 0 Then _
                                            strSearchScopeFile =
                                            strSearchScopeFile.Substring(0,
                                            strSearchScopeFile.
                                            Length - 1)
                ' Returning here leaves both lists cleared and skips the button states and file
                ' loading at the end of this handler.
                If Not FileExists(strSearchScopeFile) Then
                    txtStatus.Text = "Cannot find SearchScope.txt file, " &
                                     "browse to file"
                    txtStatus.Update()
                    Return 'exit sub
                Else
                    txtStatus.Text = "Reading SearchScope.txt"
                    txtStatus.Update()
                    btnBrowse.Text = "Browse to SearchScope"
                    lstFiles.MultiColumn = False
                    lstFiles.HorizontalScrollbar = False
                End If
            End If
        Else
            Slash = "\"
            ' The box is already unchecked in this branch, so setting it again changes nothing and
            ' does not raise this event again.
            chkInsight.Checked = False
            btnBrowse.Text = "Browse to Folder"
            lstFiles.MultiColumn = True
            ' On first use in folder mode with no folder chosen, the application's startup folder
            ' is used.
            If strFolders(0) = "" Then
                FolderPath = System.Windows.Forms.Application.StartupPath
                strFolders(0) = FolderPath
                TopLevelFolder = False
                strTmp = FolderPath.Substring(FolderPath.Length - 1, 1)
                ' A path ending in "\" (for example "C:\") is marked as top level, so file names
                ' are later appended without another separator.
                If strTmp = Slash Then TopLevelFolder = True
            End If
            ' The last slot of strFolders is kept as a spare, so the loop stops one short of
            ' UBound.
            If optAllInDirectory.Checked Then
                lstPath.Items.Add(strFolders(0))
            Else
                For i = 0 To UBound(strFolders) - 1
                    lstPath.Items.Add(strFolders(i))
                Next i
            End If
            FolderPath = strFolders(0)
            ' Clearing the managed cache makes the next switch to managed mode load its paths
            ' again.
            StrMngdFolder = ""
        End If

        If chkInsight.Checked Then
            ' Cached managed folders are shown again without rereading the SearchScope file;
            ' FolderPath takes the cached ";"-joined string.
            If StrMngdFolder = "" Then
                LoadInsightPaths()
            Else
                FolderPath = StrMngdFolder
                For i = 0 To UBound(StrMngdFolders)
                    lstPath.Items.Add(StrMngdFolders(i))
                Next i
            End If
        End If

        btnUpdateFiles.Enabled = False
        btnProcess.Enabled = True
        LoadFileList()

        Return
    End Sub
    ''' <summary>
    ''' Checks to see if the option button to search all files in main folder and subfolders is checked
    ''' </summary>
    Private Sub optAllFiles_CheckedChanged(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) _
                                           Handles optAllFiles.CheckedChanged

        ' Checking the box loads files from the folder and its subfolders. Unchecking only resets
        ' the label, and it narrows the path list to the current FolderPath when files are
        ' selected.
        if optAllFiles.Checked Then
            lstFiles.SelectedItems.Clear()
            If chkInsight.Checked Then
                SetFileList(FolderPath)
            Else
                GetSubFolders(FolderPath)
                FolderList()
                LoadSEFiles()
            End If
        Else
            If Not chkInsight.Checked Then
                lblFileList.Text = strProcessFiles
                lblFileList.Update()
                If lstFiles.SelectedItems.Count > 0 Then
                    lstPath.Items.Clear()
                    lstPath.Items.Add(FolderPath)
                End If
            End If
        End If

        Return
    End Sub
    ''' <summary>
    ''' Checks to see if the option button to search all files in the main folder is checked
    ''' </summary>
    Private Sub optAllInDirectory_CheckedChanged(ByVal sender As System.Object,
                                                 ByVal e As System.EventArgs) _
                                                 Handles optAllInDirectory.CheckedChanged

        If optAllInDirectory.Checked Then
            lstFiles.SelectedItems.Clear()
            lstPath.Items.Clear()
            If Not FolderPath = "" Then lstPath.Items.Add(FolderPath)
            ' The box is already checked here, so this sets no new value and does not raise the
            ' event again.
            optAllInDirectory.Checked = True
            If chkInsight.Checked Then
                SetFileList(FolderPath)
            Else
                ' strFolders is cut down to the current folder plus the spare last slot that the
                ' other loops expect.
                ReDim strFolders(1)
                strFolders(0) = FolderPath
                LoadSEFiles()
            End If
        End If

        Return
    End Sub

    Private Sub lstPath_SelectedIndexChanged(ByVal sender As System.Object,
                                             ByVal e As System.EventArgs) _
                                             Handles lstPath.SelectedIndexChanged
        Dim i As Integer
        Dim intFilePathCount As Integer
        Dim intIndex As Integer = lstPath.Items.Count - 1

        If lstPath.SelectedItems.Count > 0 Then
            ' On the first selection in folder mode, the full folder list is saved to
            ' StrUnMngdFolders. bolFolder makes sure this happens once, so that clearing the
            ' selection later can restore every folder.
            If Not chkInsight.Checked And Not bolFolder Then
                bolFolder = True
                ReDim StrUnMngdFolders(intIndex + 1)
                For i = 0 To intIndex
                    StrUnMngdFolders(i) = strFolders(i)
                Next i
            End If
            ReDim strFolders(0)
            intFilePathCount = -1
            ' Managed mode builds FolderPath from the selected paths joined with ";". For example,
            ' selecting "p1" and "p3" gives "p1;p3". Folder mode puts the selected paths in
            ' strFolders and grows it to keep a spare last slot.
            For i = 0 To intIndex
                If lstPath.GetSelected(i) Then
                    intFilePathCount += 1
                    If chkInsight.Checked Then
                        If intFilePathCount = 0 Then
                            FolderPath = CType(lstPath.Items(i), String)
                        Else
                            FolderPath = FolderPath & ";" &
                                                     CType(lstPath.Items(i),
                                                     String)
                        End If
                    Else
                        ReDim Preserve strFolders(intFilePathCount + 1)
                        strFolders(intFilePathCount) =
                                             CType(lstPath.Items(i), String)
                    End If
                End If
            Next i
            ' In managed mode the new selection only takes effect after Update Files is clicked,
            ' so processing stays disabled until then.
            If chkInsight.Checked Then
                btnUpdateFiles.Enabled = True
                btnProcess.Enabled = False
                lblFileList.Text = strUpdateFileList
                lblFileList.Update()
            Else
                LoadFileList()
                btnUpdateFiles.Enabled = False
                btnProcess.Enabled = True
                lblFileList.Text = strProcessFiles
                lblFileList.Update()
            End If
        Else
            If chkInsight.Checked Then
                btnUpdateFiles.Enabled = True
                btnProcess.Enabled = False
                lblFileList.Text = strUpdateFileList
                lblFileList.Update()
            Else
                ' With nothing selected, strFolders is rebuilt from the saved snapshot. This
                ' relies on lstPath still holding as many entries as when the snapshot was taken.
                ReDim strFolders(intIndex + 1)
                For i = 0 To intIndex
                    strFolders(i) = StrUnMngdFolders(i)
                Next i
                LoadFileList()
                btnUpdateFiles.Enabled = False
                btnProcess.Enabled = True
                lblFileList.Text = strProcessFiles
                lblFileList.Update()
            End If
        End If

        Return
    End Sub
    ''' <summary>
    ''' Loads the insight paths found in the SearchScope.txt file
    ''' </summary>
    Private Sub LoadInsightPaths()
        Dim strLine As String
        Dim bolPath As Boolean
        Dim i As Integer

        lstPath.Items.Clear()

        Try
            ' File number 1 is fixed, so no other file may be open under that number while this
            ' runs.
            FileOpen(1, strSearchScopeFile, OpenMode.Input, OpenAccess.Default)
        Catch ex As Exception
            MsgBox("error opening file")
            Return
        End Try


        While Not EOF(1)
            strLine = LineInput(1)
            If strLine.Length > 7 Then
                If strLine.Substring(0, 7) = "http://" Then
                    lstPath.Items.Add(strLine)
                    ' FolderPath is reset to the first path each time a path is found, so after
                    ' the loop it holds the first path only.
                    FolderPath = CType(lstPath.Items(0), String)
                    bolPath = True
                End If
            End If
        End While

        ' With two or more paths, StrMngdFolders is filled and FolderPath becomes all of them
        ' joined with ";". Three paths give "p0;p1;p2". With exactly one path, FolderPath is that
        ' path and StrMngdFolders is left as it was.
        If lstPath.Items.Count > 1 Then
            StrMngdFolders(0) = CType(lstPath.Items(0), String)
            For i = 1 To lstPath.Items.Count - 1
                ReDim Preserve StrMngdFolders(i)
                StrMngdFolders(i) = CType(lstPath.Items(i), String)
                FolderPath = FolderPath & ";" & CType(lstPath.Items(i), String)
            Next i
        End If
        ' The result is cached so that chkInsight_CheckedChanged can reuse it instead of reading
        ' the file again.
        StrMngdFolder = FolderPath

        FileClose(1)
        If bolPath = False Then
            MsgBox("No path entries in SearchScope.txt, " &
                   "browse to file")
        Else
        End If

        Return
    End Sub
    ''' <summary>
    ''' Insight File locations button clicked
    ''' </summary>
    Private Sub btnUpdateFiles_Click(ByVal sender As System.Object,
                                     ByVal e As System.EventArgs) _
                                     Handles btnUpdateFiles.Click
        ' This applies the ";"-joined managed selection built in lstPath_SelectedIndexChanged,
        ' then enables Process again.
        lstFiles.Items.Clear()
        LoadFileList()
        btnProcess.Enabled = True
        lblFileList.Text = strProcessFiles
        lblFileList.Update()
        btnUpdateFiles.Enabled = False

        Return
    End Sub
    ''' <summary>
    ''' Load the file list
    ''' </summary>
    Private Sub LoadFileList()
        ' The list is always cleared first; the mode then decides whether it is filled from the
        ' managed path string or from the folder settings.
        lstFiles.Items.Clear()

        If chkInsight.Checked Then
            SetFileList(FolderPath)
        Else
            LoadSEFiles()
        End If

        Return
    End Sub
    ''' <summary>
    ''' Update the styles for the document being processed
    ''' </summary>
    Private Sub Update3DStyles(ByRef pDoc As Object)
        Dim bDefaultStyle As Boolean = True

        Dim i As Integer
        Dim pStyle As SolidEdgeFramework.ViewStyle
        Dim dRed As Single
        Dim dGreen As Single
        Dim dBlue As Single
        Dim Intensity As Single
        Dim Cone As Single
        Dim ViewStyles As SolidEdgeFramework.ViewStyles
        Dim pNewStyle As SolidEdgeFramework.ViewStyle
        Dim NewLightIndex As Integer

        ' The style sheet must sit beside the executable; without it, or if the import fails, the
        ' method returns and leaves the document unchanged.
        Dim sourceStyleSheet As String = System.Windows.Forms.Application.StartupPath & "\SourceStyles.asm"


        If Not System.IO.File.Exists(sourceStyleSheet) Then
            Exit Sub
        End If


        Try
            pDoc.ImportStyles(sourceStyleSheet,
                              bDefaultStyle)

        Catch
            Exit Sub
        End Try

        ' The document is activated before its ViewStyles collection is read and changed.
        pDoc.Activate()
        ViewStyles = pDoc.ViewStyles

        ' Any existing "High Quality" style is deleted and then added again from the sheet, so the
        ' document ends up with the sheet's version. The Catch covers documents that have no such
        ' style.
        Try
            pNewStyle = ViewStyles.Item("High Quality")
            pNewStyle.Delete()

        Catch
            pNewStyle = Nothing
        End Try


        pNewStyle = ViewStyles.AddFromFile(sourceStyleSheet,
                                           "High Quality")

        Try
            pNewStyle = ViewStyles.Item("Rendering")
            pNewStyle.Delete()

        Catch
            pNewStyle = Nothing
        End Try

        pNewStyle = ViewStyles.AddFromFile(sourceStyleSheet, _
                                           "Rendering")

        ' "Default" is handled differently. If it exists, the sheet's Default is loaded into
        ' pNewStyle, its settings are copied onto the existing style, and pNewStyle is deleted at
        ' the end. If it does not exist, it is added straight from the sheet and nothing else is
        ' done.
        Try
            pStyle = ViewStyles.Item("Default")
            pNewStyle = ViewStyles.AddFromFile(sourceStyleSheet,
                                               "Default")
        Catch
            pStyle = ViewStyles.AddFromFile(sourceStyleSheet,
                                            "Default")
            Exit Sub
        End Try

        Try
            pStyle.AmbientRed = pNewStyle.AmbientRed
            pStyle.AmbientBlue = pNewStyle.AmbientBlue
            pStyle.AmbientGreen = pNewStyle.AmbientGreen
            pStyle.BackgroundImageFile = pNewStyle.BackgroundImageFile
            pStyle.Perspective = pNewStyle.Perspective
            pStyle.AntialiasLevel = pNewStyle.AntialiasLevel
            pStyle.RenderMode = pNewStyle.RenderMode
            pStyle.RenderModeType = pNewStyle.RenderModeType
            pStyle.HiddenLineMode = pNewStyle.HiddenLineMode
            pStyle.HiddenLines = pNewStyle.HiddenLines
            pStyle.DimPercentage = pNewStyle.DimPercentage
            pStyle.Textures = pNewStyle.Textures
            pStyle.Silhouettes = pNewStyle.Silhouettes
            pStyle.SilhouettesEnabled = pNewStyle.SilhouettesEnabled
            pStyle.Reflections = pNewStyle.Reflections
            pStyle.DropShadow = pNewStyle.DropShadow
            pStyle.FloorReflection = pNewStyle.FloorReflection
            pStyle.DepthFading = pNewStyle.DepthFading
            pStyle.CastShadows = pNewStyle.CastShadows

            ' A light counts as a match when its cone is within EPSILON of the target. Here 3π/4 ≈
            ' 2.3562 and 7π/4 ≈ 5.4978.
            Dim PI As Double = 3.141592653589793
            Dim PI_4 As Double = PI / 4
            Dim EPSILON As Double = 0.0001
            Dim FourLights1 As Boolean = True
            Dim FourLights2 As Boolean = True

            i = 0
            While i < pStyle.NumLights
                pStyle.GetLight(i,
                                dRed,
                                dGreen,
                                dBlue,
                                Cone,
                                Intensity)

                ' Every existing light's colour is first set to zero. Only the two matching cone
                ' angles get fixed colours, with intensities of 20·π/180 ≈ 0.349 and 50·π/180 ≈
                ' 0.873, and a match clears the flag so that light is not added again.
                dRed = 0.0
                dGreen = 0.0
                dBlue = 0.0
                If (Cone - 3.0 * PI_4 < EPSILON) And (Cone - 3.0 * PI_4 > -EPSILON) Then
                    dRed = 0.53
                    dGreen = 0.52
                    dBlue = 0.6
                    Intensity = CSng(20.0 * PI / 180.0)
                    FourLights1 = False

                ElseIf (Cone - 7.0 * PI_4 < EPSILON) And (Cone - 7.0 * PI_4 > -EPSILON) Then
                    dRed = 0.9
                    dGreen = 0.9
                    dBlue = 0.9
                    Intensity = CSng(50.0 * PI / 180.0)
                    FourLights2 = False
                End If

                pStyle.SetLight(i,
                                     dRed,
                                     dGreen,
                                     dBlue,
                                     Cone,
                                     Intensity)
                i += 1
            End While

            ' A missing matched light is added only while the style has fewer than eight lights. A
            ' style with two non-matching lights ends with both at zero colour and two lights
            ' added, four in total.
            If FourLights1 And pStyle.NumLights < 8 Then

                dRed = 0.53
                dGreen = 0.52
                dBlue = 0.6
                Cone = CSng(3.0 * PI_4)
                Intensity = CSng(20.0 * PI / 180.0)
                pStyle.AddLight(dRed, dGreen, dBlue, Cone, Intensity, NewLightIndex)
            End If

            If FourLights2 And pStyle.NumLights < 8 Then

                dRed = 0.9
                dGreen = 0.9
                dBlue = 0.9
                Cone = CSng(7.0 * PI_4)
                Intensity = CSng(50.0 * PI / 180.0)
                pStyle.AddLight(dRed, dGreen, dBlue, Cone, Intensity, NewLightIndex)
            End If

            ' An error anywhere in the copy or the light changes is swallowed, which leaves any
            ' changes already made and skips this delete.
            pNewStyle.Delete()


        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkUpdate3DStyles_CheckedChanged(ByVal sender As System.Object,
                                                 ByVal e As System.EventArgs) _
                                                 Handles chkUpdate3DStyles.CheckedChanged
        ' The styles label is shown only while the box is checked.
        If chkUpdate3DStyles.Checked Then
            lblStyles.Visible = True
        Else
            lblStyles.Visible = False
        End If
        Return
    End Sub
End Class
