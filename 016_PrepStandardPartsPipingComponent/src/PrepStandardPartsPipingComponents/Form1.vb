' Attaches to a running Solid Edge session and prepares its active part document so standard
' piping components can be defined on it. Form1_Load reads localized captions from a resource
' file, switches a synchronous document to ordered mode, removes coordinate systems and variables
' left by earlier runs, and then starts a command whose mouse is used to pick geometry. The radio
' buttons choose the component kind, and the two check boxes choose between one shared diameter
' and one diameter per opening, which decides how many diameter text boxes are enabled.
' AddToVariabletable writes entered values into the document's variable table. Load must run
' first, because every other member relies on objApp, objDoc and objCmd being set there.
Imports SolidEdge.Framework.Interop
Imports _Missing = System.Reflection.Missing

Namespace PrepStandardPartsPipingComponents
Public Class Form1
    ''' <summary>
    ''' Set only in Form1_Load; the radio-button handlers and Button2 write the application's status
    ''' bar through it.
    ''' </summary>
    Public objApp As SolidEdge.Framework.Interop.Application
    ''' <summary>
    ''' Created in Form1_Load by CreateCommand; CleanUp ends it by setting Done.
    ''' </summary>
    Private WithEvents objCmd As Command
    ''' <summary>
    ''' Taken from objCmd in Form1_Load, so it exists only while that command exists.
    ''' </summary>
    Private WithEvents objMouse As Mouse
    Public CTR As Integer = 1
    Public objDoc As SolidEdge.Part.Interop.PartDocument = Nothing


    Public objAdjacentFace As SolidEdge.Geometry.Interop.Face = Nothing
    ''' <summary>
    ''' Declared with upper bound 1, so it holds two elements.
    ''' </summary>
    Public AxisVectorOfInputEdge(1) As Double
    ''' <summary>
    ''' Each of these normal arrays has upper bound 2, so each holds three elements.
    ''' </summary>
    Public dblNormalsFirstOpening(2) As Double
    Public dblNormalsSecondOpening(2) As Double
    Public dblNormalsThirdOpening(2) As Double
    Public dblNormalsFourthOpening(2) As Double

    Public objSelectedObject As Object = Nothing
    Public objModelBody As SolidEdge.Geometry.Interop.Body = Nothing
    Public objModelFaces As SolidEdge.Geometry.Interop.Faces = Nothing

    Public ObjEdge As SolidEdge.Geometry.Interop.Edge = Nothing

    Public Const dTol As Double = 0.00000001

    Public objCoordinateSystems As SolidEdge.Part.Interop.CoordinateSystems = Nothing
    Public objCoordinateSystem As SolidEdge.Part.Interop.CoordinateSystem = Nothing

    Public objRefXaxis As SolidEdge.Geometry.Interop.Edge = Nothing
    Public objCSParent As SolidEdge.Geometry.Interop.Edge = Nothing
    Public objCircle As SolidEdge.Geometry.Interop.Circle = Nothing

    Public objReference As SolidEdge.Framework.Interop.Reference = Nothing
    Public intNumberofConnectedFaces As Integer
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'This resource file support changing the text of the elements in the dialog box
        Try
            ' Get Solid Edge folder.
            GetSEPath()
            ' Find the current language id Ex. English = 0009 German = 0007 Chinese = 0804
            GetLanguageFolder()
            ' A zero handle means the resource file could not be loaded.
            Dim hResourceFile As Integer
            Dim strFile As String
            Dim VersionMainOffice As Integer

            ' Solid Edge ST version. For versions prior to 2009, use 90. For 2009 use 100.
            VersionMainOffice = Convert.ToInt32(strSEMajorVersion)
            ' The language-specific folder is used only when the major version is at least 110 and
            ' a language id was found; every other case falls back to the fixed 0009 folder.
            If VersionMainOffice >= 110 And strLangId IsNot Nothing Then
                strFile = strSEInstalledPath & "ResDLLs\" & strLangId & "\" & "PreparePipingComponents.drx"
            Else
                strFile = strSEInstalledPath & "ResDLLs\0009\PreparePipingComponents.drx"
            End If
            ' The handle is used only to read the captions; the strings are copied into the string
            ' fields, so freeing the library afterwards leaves them usable.
            hResourceFile = WinAPI.LoadResourceFile(strFile)
            If Not hResourceFile = 0 Then
                WinAPI.SetResourceHandle(hResourceFile)
                'UI strings, titles, etc.
                string1 = WinAPI.GetResourceString(1)
                string2 = WinAPI.GetResourceString(2)
                string3 = WinAPI.GetResourceString(3)
                string4 = WinAPI.GetResourceString(4)
                string5 = WinAPI.GetResourceString(5)
                string6 = WinAPI.GetResourceString(6)
                string7 = WinAPI.GetResourceString(7)
                string8 = WinAPI.GetResourceString(8)
                string9 = WinAPI.GetResourceString(9)
                string10 = WinAPI.GetResourceString(10)
                string11 = WinAPI.GetResourceString(11)
                string12 = WinAPI.GetResourceString(12)
                string13 = WinAPI.GetResourceString(13)
                string14 = WinAPI.GetResourceString(14)
                string15 = WinAPI.GetResourceString(15)
                string16 = WinAPI.GetResourceString(16)
                string17 = WinAPI.GetResourceString(17)
                string18 = WinAPI.GetResourceString(18)
                string19 = WinAPI.GetResourceString(19)
                string20 = WinAPI.GetResourceString(20)
                string21 = WinAPI.GetResourceString(21)
                string22 = WinAPI.GetResourceString(22)
                string23 = WinAPI.GetResourceString(23)
                string24 = WinAPI.GetResourceString(24)
                string25 = WinAPI.GetResourceString(25)
                string26 = WinAPI.GetResourceString(26)
                string27 = WinAPI.GetResourceString(27)
                string28 = WinAPI.GetResourceString(28)
                string29 = WinAPI.GetResourceString(29)
                string30 = WinAPI.GetResourceString(30)
                string31 = WinAPI.GetResourceString(31)
                string32 = WinAPI.GetResourceString(32)
                string33 = WinAPI.GetResourceString(33)
                string34 = WinAPI.GetResourceString(34)
                string35 = WinAPI.GetResourceString(35)
            Else
                ' Without the resource file the form has no captions, so the process ends here
                ' instead of continuing with empty text.
                MessageBox.Show("Could not extract the localized string from the file: " & strFile, string8, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                   MessageBoxDefaultButton.Button1)
                End
            End If
            WinAPI.FreeLibrary(hResourceFile)


        Catch ex As Exception
            ' Any failure while locating or reading the resource file also ends the whole process.
            MessageBox.Show(string1 & " " & ex.Message, string8, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                    MessageBoxDefaultButton.Button1)
            End
        End Try

        ' Captions can be applied only after the resource strings have been read above.
        Me.Text = string17
        GroupBox1.Text = string18 ' component names
        GroupBox2.Text = string24 ' Diameter
        Button2.Text = string31 'canel button
        RB_Elbow.Text = string19 ' elbows
        RBValve.Text = String20 ' valves
        RBTee.Text = String21 ' tees
        RBCross.Text = String22 ' cross
        RBPipe.Text = String23
        CBxCommonDiameter2Angled.Text = String25
        CBx2AngledDiffDiameter.Text = String26
        Label2.Text = String27
        Label3.Text = String28
        Label4.Text = String29
        Label5.Text = String30
        ChkBxFlange.Text = String35

        Try
            ' A failure to register the message filter is ignored and loading continues.
            MyMessageFilter.MessageFilter.Register()
        Catch ex As Exception

        End Try

        Try
            ' GetObject with an empty path attaches to a Solid Edge instance that is already
            ' running. If none is running, the exception is caught below and the process ends.
            objApp = GetObject(, "SolidEdge.Application")
            objDoc = objApp.ActiveDocument
            Try
                ' blnSynchronousMode records that the document was synchronous before it is
                ' switched to ordered mode. Any error in this type or mode check is swallowed, so
                ' loading continues with the mode unchanged.
                If objDoc.Type = SolidEdge.Framework.Interop.DocumentTypeConstants.igPartDocument Then
                    If objDoc.ModelingMode = SolidEdge.Part.Interop.ModelingModeConstants.seModelingModeSynchronous Then
                        blnSynchronousMode = True
                        objDoc.ModelingMode = SolidEdge.Part.Interop.ModelingModeConstants.seModelingModeOrdered
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Old piping coordinate systems and variables are removed before the command starts,
            ' so that picks and new values start from a clean document.
            RemovePipingRelatedCoordinateSystems(objDoc)
            RemovePipingRelatedVariables(objDoc)

            ' The command is started and given idle time before its mouse is configured below.
            objCmd = objApp.CreateCommand(2)
            objMouse = objCmd.Mouse

            objCmd.Start()
            objApp.DoIdle()

        Catch ex As Exception
            MsgBox(string2 & " " & string1 & ":" & Err.Description)
            End
        End Try


        objMouse.DynamicsMode = False
        objMouse.ClearLocateFilter()
        objMouse.AddToLocateFilter(31)
        objMouse.LocateMode = 2

        ' The same prompt appears on the form and in the Solid Edge status bar.
        Label1.Text = string3
        objApp.StatusBar = string3
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Requires Form1_Load to have set objCmd. Otherwise setting Done raises a
    ''' NullReferenceException, because only the Revoke call is guarded.
    ''' </summary>
    Public Sub CleanUp()
        Try
            MyMessageFilter.MessageFilter.Revoke()
        Catch ex As Exception

        End Try
        ' Ending the command first stops further mouse events before the held COM references are
        ' passed to Garbage_Collect.
        objCmd.Done = True
        Garbage_Collect(objCoordinateSystem)
        Garbage_Collect(objCoordinateSystems)
        Garbage_Collect(objCSParent)
        Garbage_Collect(objCircle)
        Garbage_Collect(objAdjacentFace)
        Garbage_Collect(ObjEdge)
        Garbage_Collect(objSelectedObject)
        Garbage_Collect(objModelBody)
        Garbage_Collect(objModelFaces)
        Garbage_Collect(objDoc)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button that is cleared and for the one that becomes
    ''' checked, so the reset below runs twice on each switch. Only the newly checked button
    ''' replaces the prompt.
    ''' </summary>
    Private Sub RBTee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBTee.CheckedChanged
        ' Clearing both check boxes also runs their handlers. With Checked False they change
        ' nothing, so every diameter box stays disabled until a check box is chosen again.
        CBxCommonDiameter2Angled.Checked = False
        CBx2AngledDiffDiameter.Checked = False
        TxtDiameter1.Enabled = False
        TxtDiameter2.Enabled = False
        TxtDiameter3.Enabled = False
        TxtDiameter4.Enabled = False
        If RBTee.Checked Then
            Label1.Text = string12
            Label1.Refresh()
            objApp.StatusBar = string12
        End If
    End Sub

    Private Sub RB_Elbow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Elbow.CheckedChanged
        CBxCommonDiameter2Angled.Checked = False
        CBx2AngledDiffDiameter.Checked = False
        TxtDiameter1.Enabled = False
        TxtDiameter2.Enabled = False
        TxtDiameter3.Enabled = False
        TxtDiameter4.Enabled = False
        If RB_Elbow.Checked Then
            Label1.Text = string13
            Label1.Refresh()
            objApp.StatusBar = string13
        End If
    End Sub

    ''' <summary>
    ''' The flange check box can be used only while the valve button is checked; every other change
    ''' disables it.
    ''' </summary>
    Private Sub RBValve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBValve.CheckedChanged
        CBxCommonDiameter2Angled.Checked = False
        CBx2AngledDiffDiameter.Checked = False
        TxtDiameter1.Enabled = False
        TxtDiameter2.Enabled = False
        TxtDiameter3.Enabled = False
        TxtDiameter4.Enabled = False
        If RBValve.Checked Then
            Label1.Text = string14
            Label1.Refresh()
            objApp.StatusBar = string14
            ChkBxFlange.Enabled = True
        End If
        If RBValve.Checked = False Then
            ChkBxFlange.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' End terminates the process at once, after the status bar prompt has been cleared.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        objApp.StatusBar = ""
        End
    End Sub

    Public Sub RemovePipingRelatedCoordinateSystems(ByVal oDoc As SolidEdge.Part.Interop.PartDocument)


        Try
            Dim oCoordinateSystem As SolidEdge.Part.Interop.CoordinateSystem = Nothing
            Dim oCoordinateSystems As SolidEdge.Part.Interop.CoordinateSystems = Nothing
            Dim oSelectSet As SolidEdge.Framework.Interop.SelectSet = Nothing
            ' The current selection is emptied first, so that only coordinate systems chosen below
            ' are deleted.
            oSelectSet = oDoc.SelectSet
            oCoordinateSystems = oDoc.CoordinateSystems

            oSelectSet.RemoveAll()


            For Each oCoordinateSystem In oCoordinateSystems
                ' InStr returns the 1-based match position, or 0, and a nonzero position counts as
                ' True. A case-insensitive match anywhere in the edge bar name therefore
                ' qualifies.
                If InStr(oCoordinateSystem.EdgebarName, "INPUT_POINT", CompareMethod.Text) Then
                    oSelectSet.Add(oCoordinateSystem)
                End If
                If InStr(oCoordinateSystem.EdgebarName, "OUTPUT_POINT", CompareMethod.Text) Then
                    oSelectSet.Add(oCoordinateSystem)
                End If
            Next

            ' The first pass deletes every input and output point system.
            If oSelectSet.Count > 0 Then
                oSelectSet.Delete()
            End If

            ' The count is read again after the first deletion. If more than one system remains,
            ' every system except COORDINATESYSTEM_1 is selected and deleted. For example, with
            ' CoordinateSystem_1, CoordinateSystem_2 and one input point system, the first pass
            ' removes the input point and leaves two, and this pass then removes
            ' CoordinateSystem_2.
            If oCoordinateSystems.Count > 1 Then
                For Each oCoordinateSystem In oCoordinateSystems
                    ' The first Case has no body, so COORDINATESYSTEM_1 is matched and kept.
                    Select Case oCoordinateSystem.SystemName.ToUpper
                        Case Is = "COORDINATESYSTEM_1"
                        Case Is <> "COORDINATESYSTEM_1"
                            oSelectSet.Add(oCoordinateSystem)
                    End Select
                Next

                If oSelectSet.Count > 0 Then
                    oSelectSet.Delete()
                End If

            End If


            Garbage_Collect(oSelectSet)
            Garbage_Collect(oCoordinateSystem)
            Garbage_Collect(oCoordinateSystems)

        Catch ex As Exception
            ' A failed cleanup shows string4 and ends the process, so the form never runs against
            ' a half-cleaned document.
            MessageBox.Show(string4, string8, MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                             MessageBoxDefaultButton.Button1, _
                            MessageBoxOptions.ServiceNotification)
            End
        End Try
    End Sub

    Public Sub RemovePipingRelatedVariables(ByVal oDoc As SolidEdge.Part.Interop.PartDocument)
        Dim ov As SolidEdge.Framework.Interop.Variables = Nothing
        Dim ovl As SolidEdge.Framework.Interop.VariableList = Nothing
        Try
            ' The variables are read from objDoc; the oDoc argument is used only in the final
            ' Garbage_Collect call.
            ov = objDoc.Variables
            ' delete variable Rotation

            ovl = ov.Query("LL", _Missing.Value, _Missing.Value, _Missing.Value)

            ' A variable is deleted only when the query returns exactly one match. Zero matches,
            ' or several, leave the variable table unchanged for that name. The same rule applies
            ' to each name below.
            If ovl.Count = 1 Then
                ovl.Item(1).delete()
            End If

            Garbage_Collect(ovl)
            ' delete variable Diameter

            ovl = ov.Query("Diameter", _Missing.Value, _Missing.Value, _Missing.Value)

            If ovl.Count = 1 Then
                ovl.Item(1).delete()
            End If
            Garbage_Collect(ovl)
            ' delete variable Diameter_1
            ovl = ov.Query("Diameter_1", _Missing.Value, _Missing.Value, _Missing.Value)

            If ovl.Count = 1 Then
                ovl.Item(1).delete()
            End If

            Garbage_Collect(ovl)
            ' delete variable Diameter_2
            ovl = ov.Query("Diameter_2", _Missing.Value, _Missing.Value, _Missing.Value)

            If ovl.Count = 1 Then
                ovl.Item(1).delete()
            End If

            Garbage_Collect(ovl)
            ' delete variable Diameter_3
            ovl = ov.Query("Diameter_3", _Missing.Value, _Missing.Value, _Missing.Value)

            If ovl.Count = 1 Then
                ovl.Item(1).delete()
            End If

            Garbage_Collect(ovl)
            ' delete variable Diameter_4
            ovl = ov.Query("Diameter_4", _Missing.Value, _Missing.Value, _Missing.Value)

            If ovl.Count = 1 Then
                ovl.Item(1).delete()
            End If

            Garbage_Collect(ovl)
            Garbage_Collect(ov)
            Garbage_Collect(oDoc)
        Catch ex As Exception
            ' Any failure while deleting shows string5 and ends the process.
            MessageBox.Show(string5, string8, MessageBoxButtons.OK,
                             MessageBoxIcon.Error,
                             MessageBoxDefaultButton.Button1,
                           MessageBoxOptions.ServiceNotification)
            End
        End Try
    End Sub


    Private Sub objCmd_Activate()

    End Sub

    Private Sub objCmd_Terminate()

    End Sub

    Private Sub RBCross_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCross.CheckedChanged
        CBxCommonDiameter2Angled.Checked = False
        CBx2AngledDiffDiameter.Checked = False
        TxtDiameter1.Enabled = False
        TxtDiameter2.Enabled = False
        TxtDiameter3.Enabled = False
        TxtDiameter4.Enabled = False
        If RBCross.Checked Then
            Label1.Text = string15
            Label1.Refresh()
            objApp.StatusBar = string15
        End If
    End Sub


    ''' <summary>
    ''' For a valve, elbow, tee or cross, checking this box enables only the first diameter box and
    ''' clears the other check box, so the two boxes exclude each other. Unchecking it changes
    ''' nothing here. The pipe case is not handled here; RBPipe_CheckedChanged enables the first box
    ''' itself.
    ''' </summary>
    Private Sub CBxCommonDiameter2Angled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxCommonDiameter2Angled.CheckedChanged
        If RBValve.Checked Or RB_Elbow.Checked Then
            If CBxCommonDiameter2Angled.Checked Then
                TxtDiameter1.Enabled = True
                TxtDiameter2.Enabled = False
                TxtDiameter3.Enabled = False
                TxtDiameter4.Enabled = False
                CBx2AngledDiffDiameter.Checked = False
            End If
        End If
        If RBTee.Checked Then
            If CBxCommonDiameter2Angled.Checked Then
                TxtDiameter1.Enabled = True
                TxtDiameter2.Enabled = False
                TxtDiameter3.Enabled = False
                TxtDiameter4.Enabled = False
                CBx2AngledDiffDiameter.Checked = False
            End If
        End If
        If RBCross.Checked Then
            If CBxCommonDiameter2Angled.Checked Then
                TxtDiameter1.Enabled = True
                TxtDiameter2.Enabled = False
                TxtDiameter3.Enabled = False
                TxtDiameter4.Enabled = False
                CBx2AngledDiffDiameter.Checked = False
            End If
        End If
    End Sub

    Private Sub CBx2AngledDiffDiameter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBx2AngledDiffDiameter.CheckedChanged
        ' A pipe never takes separate diameters. Clearing the box reenters this handler with
        ' Checked False, and that call changes nothing.
        If RBPipe.Checked Then CBx2AngledDiffDiameter.Checked = False
        ' The number of enabled diameter boxes matches the number of openings: two for a valve or
        ' elbow, three for a tee and four for a cross.
        If RBValve.Checked Or RB_Elbow.Checked Then
            If CBx2AngledDiffDiameter.Checked Then
                TxtDiameter1.Enabled = True
                TxtDiameter2.Enabled = True
                TxtDiameter3.Enabled = False
                TxtDiameter4.Enabled = False
                CBxCommonDiameter2Angled.Checked = False
            End If
        End If
        If RBTee.Checked Then
            If CBx2AngledDiffDiameter.Checked Then
                TxtDiameter1.Enabled = True
                TxtDiameter2.Enabled = True
                TxtDiameter3.Enabled = True
                TxtDiameter4.Enabled = False
                CBxCommonDiameter2Angled.Checked = False
            End If
        End If
        If RBCross.Checked Then
            If CBx2AngledDiffDiameter.Checked Then
                TxtDiameter1.Enabled = True
                TxtDiameter2.Enabled = True
                TxtDiameter3.Enabled = True
                TxtDiameter4.Enabled = True
                CBxCommonDiameter2Angled.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates every variable that the query returns for the name, or creates the variable when the
    ''' query returns none.
    ''' </summary>
    Public Sub AddToVariabletable(ByVal STRVariableName As String, ByVal strValue As String)
        Dim ov As SolidEdge.Framework.Interop.Variables = Nothing
        Dim ovl As SolidEdge.Framework.Interop.VariableList = Nothing
        Try

            Dim intCounter As Integer
            Dim strItemName As String
            ov = objDoc.Variables



            ovl = ov.Query(STRVariableName, _Missing.Value, _Missing.Value, _Missing.Value)


            For intCounter = 1 To ovl.Count
                strItemName = ovl.Item(intCounter).name
                ' IsFlange is stored as a whole number through CLng. Every other value is parsed
                ' as a distance, so a string that carries units is converted into the document's
                ' internal units. For example, "1" stores 1 in IsFlange, while "abc" makes CLng
                ' throw.
                If strItemName = "IsFlange" Then
                    ovl.Item(intCounter).value = CLng(strValue)
                Else : ovl.Item(intCounter).value = objApp.ActiveDocument.unitsofmeasure.parseunit(SolidEdge.Constant.Interop.UnitTypeConstants.igUnitDistance, strValue)

                End If

            Next

            ' A new IsFlange variable is created as a scalar, and any other new name is created as
            ' a distance. The string is passed unchanged as the variable's value.
            If ovl.Count = 0 Then
                If STRVariableName = "IsFlange" Then
                    ov.Add(STRVariableName, strValue, SolidEdge.Constant.Interop.UnitTypeConstants.igUnitScalar)
                Else
                    ov.Add(STRVariableName, strValue, SolidEdge.Constant.Interop.UnitTypeConstants.igUnitDistance)
                End If
            End If

        Catch ex As Exception

        End Try
        ' Exceptions above are swallowed silently, so a value that cannot be parsed leaves the
        ' variable as it was. Both references are released whether or not the update succeeded.
        Garbage_Collect(ovl)
        Garbage_Collect(ov)
    End Sub

    Private Sub RBPipe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBPipe.CheckedChanged
        CBxCommonDiameter2Angled.Checked = False
        CBx2AngledDiffDiameter.Checked = False
        TxtDiameter1.Enabled = False
        TxtDiameter2.Enabled = False
        TxtDiameter3.Enabled = False
        TxtDiameter4.Enabled = False
        ' Checking the common-diameter box runs its handler, but that handler ignores the pipe
        ' case. The first diameter box is therefore enabled explicitly here.
        If RBPipe.Checked Then
            CBxCommonDiameter2Angled.Checked = True
            TxtDiameter1.Enabled = True
            Label1.Text = string16
            Label1.Refresh()
            objApp.StatusBar = string16
        End If
    End Sub
End Class
End Namespace
