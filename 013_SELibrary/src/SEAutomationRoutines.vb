Option Strict Off
Option Explicit On

Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports SolidEdgeFramework
Imports SolidEdgePart

''' <summary>
''' Module-level state shared by the Solid Edge routines; objApp, objDoc, intVersion and SECurrent
''' are assigned here and read by callers.
''' </summary>
Module SEAutomationRoutines
    Private strLocale As String
    Private WithEvents objFileUIEvents As SolidEdgeFramework.ISEFileUIEvents_Event
    Sub GetSEVersion()
        'this function will obtain the version of Solid Edge that is currently running.
        'values 16 and higher are supported in this library

        'variables used
        Dim strVersion As String

        On Error Resume Next

        strVersion = objApp.Version

        ' The major version is taken from the digits before the first dot, for example "19.00.1"
        ' gives 19 and "110.00" gives 110.
        If strVersion.Substring(2, 1) = "." Then
            intVersion = CShort(strVersion.Substring(0, 2))

        End If

        ' Both checks run, so a three-digit major version overwrites nothing from the first check
        ' because its third character is not a dot.
        If strVersion.Substring(3, 1) = "." Then
            intVersion = CShort(strVersion.Substring(0, 3))

        End If

        Exit Sub

    End Sub
    Function SEConnect() As Short
        'this function will connect to an active session of Solid Edge

        On Error Resume Next
        SEConnect = ER_NOERROR

        ' GetObject with no path attaches only to an already running Solid Edge and does not start
        ' one; failure returns 1.
        objApp = GetObject(, "SolidEdge.Application")
        ' Events are hooked before the error check so the place-part dialog handler is live for
        ' the whole session.
        objFileUIEvents = objApp

        AddOrRemoveEventHandlers(True)

        If Err.Number Then
            SEConnect = ER_FATALERROR
            Exit Function

        End If

        ' Return 17 means Solid Edge is running but not in an assembly environment.
        If UCase(objApp.ActiveEnvironment) <> "ASSEMBLY" And UCase(objApp.ActiveEnvironment) <> "DMASSEMBLY" Then
            SEConnect = ER_NOASSEMBLY

        Else

        End If

    End Function
    Private Sub objFileUIEvents_OnPlacePartUI(ByRef Filename As String, ByRef AppendToTitle As String)
        On Error Resume Next

        ' Filename is passed back to Solid Edge, so the place-part dialog opens on the newly built
        ' child file.
        Filename = strGlobalPath & SECurrent.ChildName

    End Sub
    ''' <summary>
    ''' Hooks objFileUIEvents_OnPlacePartUI to the place-part dialog event of objFileUIEvents (True) or unhooks it
    ''' (False). It sets no error handler, so an error of SEConnect stays in Err.
    ''' </summary>
    Sub AddOrRemoveEventHandlers(ByVal bAdd As Boolean)
        If objFileUIEvents Is Nothing Then Exit Sub
        If bAdd Then
            AddHandler objFileUIEvents.OnPlacePartUI, AddressOf objFileUIEvents_OnPlacePartUI
        Else
            RemoveHandler objFileUIEvents.OnPlacePartUI, AddressOf objFileUIEvents_OnPlacePartUI
        End If
    End Sub
    Function SEBuildPart() As Short
        'this function will create the resulting sub-component in Solid Edge

        'variables used
        Dim k As Short
        Dim strResult As String
        Dim strChildFile As String
        Dim strFilename As String
        Dim dblResult As Double

        Dim objTmp As Object
        Dim objProperties As Object
        Dim objProperty As Object
        Dim objVar As Object

        On Error Resume Next
        SEBuildPart = ER_NOERROR

        strFilename = strGlobalPath & SECurrent.ParentName
        strChildFile = strGlobalPath & SECurrent.ChildName

        ' CheckForFile result 5 means the template part is missing; result 12 on the child file
        ' stops with 7 and no message.
        If CheckForFile(strFilename) = ER_FILENOTFOUND Then
            MsgBox("The file: '" & strFilename & "' was not found. The file is require to continue.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            SEBuildPart = ER_NOSOURCEFILE
            Err.Clear()
            GoTo EndRoutine

        End If

        If CheckForFile(strChildFile) = ER_FILEFOUND Then
            SEBuildPart = ER_FILEEXISTS
            Err.Clear()
            GoTo EndRoutine

        End If

        frmSELibrary.lblMessage.Text = "Creating the new part, please wait..."
        ' The template is copied and only the copy is opened, so the template file itself is never
        ' edited.
        FileCopy(strFilename, strChildFile)
        System.Windows.Forms.Application.DoEvents()

        If Err.Number Then
            MsgBox("The file: '" & strChildFile & "' could not be created. Can't continue this process.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            SEBuildPart = ER_COPYFAIL
            Err.Clear()
            GoTo EndRoutine

        End If

        objDoc = objApp.Documents.Open(strChildFile)
        System.Windows.Forms.Application.DoEvents()

        If Err.Number Then
            MsgBox("The file: '" & strFilename & "' could not be opened in Solid Edge. Can't continue this process.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            SEBuildPart = ER_NOOPEN
            Err.Clear()
            GoTo EndRoutine

        End If

        objDoc.Save()
        System.Windows.Forms.Application.DoEvents()

        'hides the document.
        'if the prop form is visible then as document becomes
        'activated, the form is hidden.
        objApp.ActiveWindow.Visible = False
        System.Windows.Forms.Application.DoEvents()

        frmSELibrary.lblMessage.Text = "Updating the new part, please wait..."
        ' DelayCompute stops a recompute after each variable is set; the model is recomputed once
        ' after the loop.
        objApp.DelayCompute = True
        objVariables = objDoc.Variables

        If objVariables.Count + 1 < UBound(SECurrent.Variables) Then
            ' The message offers only OK (it answers no question), so however it is closed the process ends.
            If MsgBox("The file: '" & strChildFile & "' has less variables than required. The part will not recompute properly. Please update the base part with the correct variables. Process ending.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager") <> MsgBoxResult.No Then
                objApp.DelayCompute = False
                objApp.ActiveDocument.Models(1).Recompute()
                objApp.ActiveDocument.Close()
                objApp.ActiveDocument.Windows(1).View.Fit()
                objApp.ActiveDocument.Save()
                SEBuildPart = ER_NOUPDATE
                If Err.Number Then
                    MsgBox("The file: '" & strChildFile & "' could not be updated in Solid Edge. Can't continue this process.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                    SEBuildPart = ER_NOUPDATE
                    Err.Clear()
                    'At this point, the model will need to be deleted from the file system.
                    'The deletion is for maintenance, as this is a replacement file.
                    GoTo EndRoutine

                Else
                    GoTo EndRoutine

                End If

            End If

        End If

        ' Index 0 of SECurrent.Variables and Sizes is not used, and the last entry is not applied.
        For k = 1 To UBound(SECurrent.Variables) - 1
            strResult = ConvertValues(SECurrent.Sizes(k))
            dblResult = CDbl(strResult)

            ' A zero or negative size is reported and skipped, leaving the template value for that
            ' variable.
            If dblResult <= 0 Then
                MsgBox("The file: '" & strChildFile & vbLf & "' has a dimension of " & Str(dblResult) & " can't be used. The model will not be dimensionally correct.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            Else
                objVar = objVariables.Query(SECurrent.Variables(k))
                objVar.Item(1).Value = objApp.ActiveDocument.UnitsOfMeasure.ParseUnit(1, dblResult)
                System.Windows.Forms.Application.DoEvents()

                objVar = Nothing

            End If

        Next k


        objApp.DelayCompute = False
        objDoc.Models(1).Recompute()
        objDoc.Save()
        System.Windows.Forms.Application.DoEvents()

        If Err.Number Then
            MsgBox("The file: '" & strChildFile & "' could not be updated in Solid Edge. Can't continue this process.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            SEBuildPart = ER_NOUPDATE
            Err.Clear()
            objApp.ActiveDocument.Close()
            GoTo EndRoutine

        End If

        'save default properties
        objProperties = objDoc.Properties
        ' The title joins the part class with the first size entry, separated by a space.
        objProperties.Item("SummaryInformation")("Title").Value = SEData(intCurrentPartID).PartClass & " " & SECurrent.Sizes(1)

        objProperties.Item("SummaryInformation")("Author").Value = GetUser()

        objProperties.Item("DocumentSummaryInformation")("Category").Value = SEData(intCurrentPartID).Type

        objProperties.Save()
        objProperties = Nothing

        'enables the document to be saved.
        objDoc.Save()
        System.Windows.Forms.Application.DoEvents()

        If Err.Number Then
            MsgBox("The file: '" & strChildFile & "' could not be updated with default properties, add manually.", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            SEBuildPart = ER_NOUPDATE
            Err.Clear()

        End If

        'if the properties is checked then the properties dialog will be shown
        'during the process.
        If frmSELibrary.chkProperties.CheckState = CheckState.Checked Then
            objApp.ActiveWindow.Visible = True
            System.Windows.Forms.Application.DoEvents()
            objDoc.Windows.Item(1).View.Fit()
            frmSELibrary.Enabled = False
            frmSELibrary.Visible = False
            objDoc.EditProperties()
            frmSELibrary.Enabled = True
            frmSELibrary.Visible = True

        End If

        ' Errors from the property dialog are discarded so only the final save decides the result.
        Err.Clear()

        objDoc.Save()
        System.Windows.Forms.Application.DoEvents()

        frmSELibrary.lblMessage.Text = "Saving the new part, please wait..."
        If Err.Number Then
            MsgBox("The file: '" & strFilename & "' could not be saved. Can't continue this process.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            SEBuildPart = ER_NOSAVE
            Err.Clear()
            objApp.ActiveDocument.Close()
            GoTo EndRoutine

        End If

        objApp.ActiveDocument.Close()

' All exits come here to release the COM references held by this routine.
EndRoutine:
        objVariables = Nothing
        objProperties = Nothing
        objProperty = Nothing
        objTmp = Nothing
        objDoc = Nothing

    End Function
    Function GetPartObject(ByRef objOccurrence As Object, ByRef strExisting As String, ByRef strNew As String) As Short
        On Error GoTo EndError

        Dim objTmp As Object
        Dim intResult As Short

        ' Subassemblies are searched recursively; only a part occurrence at the level being
        ' checked is compared by name.
        If objOccurrence.Subassembly = True Then
            'iterate through occurrences

            For Each objTmp In objOccurrence.OccurrenceDocument.Occurrences
                intResult = GetPartObject(objTmp, strExisting, strNew)
                ' A replacement (18) or an error (1) inside the subassembly ends the search with its result.
                If intResult <> ER_NOERROR Then
                    GetPartObject = intResult
                    Exit For
                End If

            Next

        Else
            ' Returns 18 when this occurrence was replaced, 1 on any error and 0 otherwise.
            If objOccurrence.Name = strExisting Then
                objOccurrence.Replace(strNew, False)
                GetPartObject = ER_REPLACED
                GoTo EndError

            End If

        End If

EndError:
        If Err.Number Then
            GetPartObject = ER_FATALERROR

        End If
    End Function
    Function ReplacePart() As Short
        'this routine will replace a part in the document
        'variables used
        Dim strTempNew As String
        Dim strTempExisting As String
        Dim objOcc As Object

        On Error Resume Next
        ReplacePart = ER_NOERROR

        Dim objSelectSet As Object
        objSelectSet = objApp.ActiveDocument.SelectSet
        ' The name is read before RemoveAll, which empties the selection.
        strTempExisting = objSelectSet.Item(1).Name

        If objSelectSet.Count <> 1 Then
            MsgBox("Please select a part to be replaced first.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
            ReplacePart = ER_FATALERROR
            Exit Function

        End If

        objSelectSet.RemoveAll()
        objApp.StartCommand(SolidEdgeCommandConstants.seRefreshViewCommand)

        'find part, then replace
        strTempNew = strGlobalPath & SECurrent.ChildName
        Dim objDocument As Object = objApp.ActiveDocument
        Dim i As Short

        For Each objOcc In objDocument.Occurrences
            i = GetPartObject(objOcc, strTempExisting, strTempNew)
            If i = ER_REPLACED Then
                Exit For

            ElseIf i = ER_FATALERROR Then
                MsgBox("The file: '" & strTempNew & " could not be replaced. Process aborting.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                ReplacePart = ER_FATALERROR
                Exit For

            End If

        Next objOcc

        If Err.Number Then
            ReplacePart = ER_FATALERROR

        End If
    End Function
    Function ConvertValues(ByRef strData As String) As String
        ''this function will convert values from the fraction and decimal format
        'variables used
        Dim dblWhole As Double
        Dim intNumerator As Short
        Dim intDiv As Short
        Dim intSpace As Short
        Dim intSlash As Short
        Dim dblResult As Double

        On Error Resume Next

        intDiv = 1

        ' A space marks a whole number before a fraction and a slash marks the fraction, for
        ' example "1 3/4" gives 1 + 3/4 = 1.75 and "3/4" gives 0.75.
        If InStr(1, strData, "/") > 0 Or InStr(1, strData, " ") > 0 Then
            intSpace = InStr(1, strData, " ")

            If intSpace > 0 Then
                'Parse out first numeric value, that will be a whole # in division
                dblWhole = Val(Mid(strData, 1, intSpace - 1))

            End If

            intSlash = InStr(1, strData, "/")

            If intSlash > 0 Then
                ' With no space intSpace is 0, so the numerator is read from the first character.
                intNumerator = Val(Mid(strData, intSpace + 1, intSlash - intSpace - 1))
                intDiv = Val(Mid(strData, intSlash + 1, Len(strData) - intSlash))

                If intDiv = 0 Then
                    MsgBox("One dimensional value entered contains a divide by zero, 1 will be substituted.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                    intNumerator = 1
                    intDiv = 1

                End If

            End If

            If intDiv = 0 Then
                MsgBox("One dimensional value entered contains a divide by zero, 1 will be substituted.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Solid Edge Library Manager")
                intNumerator = 1
                intDiv = 1

            End If

            dblResult = dblWhole + (intNumerator / intDiv)
            ' Up to seven decimals are kept and trailing zeros dropped.
            ConvertValues = Format(dblResult, "0.#######")

        Else
            ConvertValues = Format(Val(strData))

        End If

        ' Any error, including a part above 32767 overflowing a Short, returns "1" as the value.
        If Err.Number Then
            ConvertValues = CStr(1)

        End If
    End Function
    Function GetUser() As String
        'this routine will get the user loging for the person, and place it in the parts
        'property creation, later can be modified as needed.

        'variables used
        Dim strData As String
        Dim intLen As Integer

        On Error Resume Next

        ' A 255-character buffer is passed for the login name; the length returned counts the
        ' terminating null, which is left out. On error or zero length an empty author is returned.
        strData = Space(255)
        intLen = Len(strData)
        GetUserName(strData, intLen)

        If intLen > 0 Then
            GetUser = Left(strData, intLen - 1)

        Else
            GetUser = ""

        End If

        If Err.Number Then
            GetUser = ""

        End If
    End Function
End Module
