' Writes a text log on the health of Solid Edge part and assembly documents, and records assembly
' occurrence state so two passes can be compared. WritePartLogInformation reports the failed and
' warned features of a part's first model. GetCurrentAssemblyState walks an assembly tree
' recursively, adding one AssemblyData entry per distinct document with each occurrence's name,
' object, matrix and classified PartState. WriteAssemblyLogInformation either compares an old
' record with a new one, logging state changes and moves and optionally grounding moved parts, or
' lists the problem occurrences of the new record. Both modes mark entries Processed, so a later
' call over the same arrays skips them.
Option Strict Off
Option Explicit On
Imports SolidEdgeConstants
Partial Class OpenSave
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Logs the document name, then counts and lists the features of the first model whose status
	''' is failed or warned, each stored as "name, status text". A document with no models gets only
	''' its name and the blank separator line.
	''' </summary>
	Private Sub WritePartLogInformation(ByRef objDoc As Object, ByRef LogFile As Integer)
		Dim i As Integer
		Dim objFeatures As Object
		Dim objPartDoc As New clsPartDocument
		Dim strStatus As String

		On Error GoTo ErrHandler

		strStatus = ""

		PrintLine(LogFile, "Part/Sheetmetal Document> " & objDoc.FullName)

		If objDoc.Models.Count > 0 Then
			objFeatures = objDoc.Models.Item(1).Features

			For i = 1 To objFeatures.Count
				' From here on, errors resume at the next statement instead of reaching
				' ErrHandler. A feature whose status call raises therefore falls into the Then
				' block below, where Err.Number chooses a skip note instead of recording the
				' feature.
				On Error Resume Next
				If objFeatures(i).status(strStatus) = FeatureStatusConstants.igFeatureFailed Then
					If Err.Number Then PrintLine(LogFile, "    ******* Skipping status reporting for feature # " & CStr(i) & ": Automation interface not implemented for this feature type.")
					If Err.Number = 0 Then objPartDoc.FailedItems.Add(objFeatures(i).Name & ", " & strStatus)
				ElseIf objFeatures(i).status(strStatus) = FeatureStatusConstants.igFeatureWarned Then
					objPartDoc.WarnedItems.Add(objFeatures(i).Name & ", " & strStatus)
				End If
			Next i

			PrintLine(LogFile, "   Number of Failed Features = " & CStr(objPartDoc.FailedItems.Count))
			If objPartDoc.FailedItems.Count > 0 Then
				For i = 1 To objPartDoc.FailedItems.Count
					PrintLine(LogFile, "     " & objPartDoc.FailedItems.Item(i).Name)
				Next i
			End If
			PrintLine(LogFile, "   Number of Warned Features = " & CStr(objPartDoc.WarnedItems.Count))
			If objPartDoc.WarnedItems.Count > 0 Then
				For i = 1 To objPartDoc.WarnedItems.Count
					PrintLine(LogFile, "     " & objPartDoc.WarnedItems.Item(i).Name)
				Next i
			End If
		End If

		' A blank line separates one document's entry from the next.
		PrintLine(LogFile, "")

		Exit Sub

ErrHandler:
		MsgBox("WritePartLogInformation Procedure caused the following error: " & vbNewLine & vbNewLine & Err.Description)
	End Sub

	''' <summary>
	''' Assemblies and AssemblyCount are shared by reference across the recursive calls, so nested
	''' sub-assemblies are added after their parent. The name search stops a document used in
	''' several places from being recorded twice.
	''' </summary>
	Private Sub GetCurrentAssemblyState(ByRef objDoc As Object, ByRef Assemblies() As AssemblyData, ByRef AssemblyCount As Integer, ByRef Version As Integer)
		Dim i As Integer
		Dim j As Integer
		Dim objOcc As Object
		Dim objPartDoc As Object
		Dim NameFound As Boolean
		Dim freef As Integer

		txtSubAsm.Text = "ASM Loop " & CStr(Version - 3) & ": " & objDoc.FullName
		txtSubAsm.Update()

		NameFound = False
		' The search runs from 0 through AssemblyCount, so the caller's starting count decides
		' which slots count as filled.
		For i = 0 To AssemblyCount
			If objDoc.FullName = Assemblies(i).Name Then
				NameFound = True
				Exit For
			End If
		Next i
		If Not NameFound Then
			AssemblyCount = AssemblyCount + 1
			' Preserve keeps the earlier entries, and the array is sized one past the new last
			' index.
			ReDim Preserve Assemblies(AssemblyCount + 1)
			Assemblies(AssemblyCount).Name = objDoc.FullName
			Assemblies(AssemblyCount).PartCount = objDoc.Occurrences.Count
			Assemblies(AssemblyCount).Processed = False
			' An assembly with no occurrences gets no Occurrences array, and the loop below never
			' runs for it.
			If (objDoc.Occurrences.Count > 0) Then ReDim Assemblies(AssemblyCount).Occurrences(CInt(objDoc.Occurrences.Count))

			'the index "i" is the AssemblyData subscript of this sub-assembly
			i = AssemblyCount
			' Occurrences are stored from index 0 but read from the 1-based collection through j +
			' 1.
			For j = 0 To objDoc.Occurrences.Count - 1
				objOcc = objDoc.Occurrences.Item(j + 1)

				Assemblies(i).Occurrences(j).Name = objOcc.Name
				Assemblies(i).Occurrences(j).Occurrence = objOcc
				' The matrix array is sized 0 to 16 and filled by GetMatrix.
				ReDim Assemblies(i).Occurrences(j).Matrix(16)
				objOcc.GetMatrix(Assemblies(i).Occurrences(j).Matrix)
				Sleep(70)

				' An occurrence with no 3D relations is classed as a pattern before its status is
				' read. Otherwise status 1 or 2 counts as OK, 4 as under-constrained, and any
				' other value as failed.
				If (objOcc.Relations3d.Count = 0) Then
					Assemblies(i).Occurrences(j).State = PartState.PartPattern
				ElseIf (objOcc.status = 2 Or objOcc.status = 1) Then
					Assemblies(i).Occurrences(j).State = PartState.PartOK
				ElseIf objOcc.status = 4 Then
					Assemblies(i).Occurrences(j).State = PartState.PartUnderConstrained
				Else
					Assemblies(i).Occurrences(j).State = PartState.PartFailed
				End If

                ' With Version 5, an occurrence is marked not loaded when reading PartDocument
                ' throws. For other versions only sub-assemblies are checked: their file is opened
                ' for input and closed at once, and a missing file marks them not loaded.
                If Version = 5 Then
                    Try
                        objPartDoc = objOcc.PartDocument
                    Catch ex As Exception
                        Assemblies(i).Occurrences(j).State = PartState.PartNotLoaded
                    End Try
                Else
                    If (objOcc.Subassembly) Then
                        Try
                            freef = FreeFile()
                            'The following code is used to check if the part "physically" exists.
                            FileOpen(freef, objOcc.PartFileName, OpenMode.Input)
                            FileClose(freef)

                        Catch ex As Exception
                            Assemblies(i).Occurrences(j).State = PartState.PartNotLoaded
                        End Try
                    End If
                End If

				' Not-loaded sub-assemblies are not descended into, so their documents never get
				' an entry.
				If (objOcc.Subassembly And (Assemblies(i).Occurrences(j).State <> PartState.PartNotLoaded)) Then
					objPartDoc = objOcc.PartDocument
					Call GetCurrentAssemblyState(objPartDoc, Assemblies, AssemblyCount, Version)
				End If
			Next j
		End If
    End Sub

	''' <summary>
	''' When chkAssemblyDifference is checked, the old record is compared with the new one. When it
	''' is unchecked, only the new record is reported.
	''' </summary>
	Private Sub WriteAssemblyLogInformation(ByRef OldAssemblies() As AssemblyData, ByRef OldAssemblyCount As Integer, ByRef NewAssemblies() As AssemblyData, ByRef NewAssemblyCount As Integer, ByRef LogFile As Integer)
		Dim i As Integer
		Dim OccIndex As Integer
		Dim j As Integer
		Dim k As Integer
		Dim StateChanged As Boolean
		Dim DifferenceExists As Boolean
		Dim ConstrainedDifferenceExists As Boolean
		Dim ZeroDistanceTolerance As Double
		Dim ZeroOrientationTolerance As Double
		Dim OldStateText As String
		Dim NewStateText As String

		OldStateText = ""
		NewStateText = ""
		' For example, a matrix difference of 0.0005 at a distance-checked entry is ignored, but
		' 0.002 counts as a move. At an orientation-checked entry, a difference of 0.00003 already
		' counts.
		ZeroDistanceTolerance = 0.001
		ZeroOrientationTolerance = 0.00002

		If (chkAssemblyDifference.Checked = True) Then
			For j = 0 To OldAssemblyCount
				If (OldAssemblies(j).Processed = False) Then
					OldAssemblies(j).Processed = True
					ConstrainedDifferenceExists = False

					For k = 0 To NewAssemblyCount
						DifferenceExists = False

						' Assemblies are paired by full name, and their occurrences are paired by
						' index. Both records must therefore list the same occurrences in the same
						' order, and the new entry needs at least PartCount of them.
						If OldAssemblies(j).Name = NewAssemblies(k).Name Then
							PrintLine(LogFile, "Assembly Document> " & OldAssemblies(j).Name)
							For OccIndex = 0 To OldAssemblies(j).PartCount - 1
								' Pattern occurrences are left out of the comparison.
								If Not (OldAssemblies(j).Occurrences(OccIndex).State = PartState.PartPattern) Then
									StateChanged = False
									ConstrainedDifferenceExists = False
									If Not (OldAssemblies(j).Occurrences(OccIndex).State = NewAssemblies(k).Occurrences(OccIndex).State) Then
										StateChanged = True
										Select Case OldAssemblies(j).Occurrences(OccIndex).State
											Case PartState.PartOK
												OldStateText = "Part OK"
											Case PartState.PartFailed
												OldStateText = "Part Failed"
											Case PartState.PartUnderConstrained
												OldStateText = "Part UnderConstrained"
											Case PartState.PartNotLoaded
												OldStateText = "Part Not Loaded"
										End Select
										Select Case NewAssemblies(k).Occurrences(OccIndex).State
											Case PartState.PartOK
												NewStateText = "Part OK"
											Case PartState.PartFailed
												NewStateText = "Part Failed"
											Case PartState.PartUnderConstrained
												NewStateText = "Part UnderConstrained"
											Case PartState.PartNotLoaded
												NewStateText = "Part Not Loaded"
										End Select
									End If

									' Movement is checked only for occurrences that were OK
									' before. Entries 0 to 10 use the distance tolerance, and
									' entries 12 to 14 use the orientation tolerance.
									If OldAssemblies(j).Occurrences(OccIndex).State = PartState.PartOK Then
										For i = 0 To 10
											If Math.Abs(OldAssemblies(j).Occurrences(OccIndex).Matrix(i) - NewAssemblies(k).Occurrences(OccIndex).Matrix(i)) > ZeroDistanceTolerance Then
												ConstrainedDifferenceExists = True
												Exit For
											End If
										Next i
										For i = 12 To 14
											If Math.Abs(OldAssemblies(j).Occurrences(OccIndex).Matrix(i) - NewAssemblies(k).Occurrences(OccIndex).Matrix(i)) > ZeroOrientationTolerance Then
												ConstrainedDifferenceExists = True
												Exit For
											End If
										Next i
									End If

									If StateChanged And ConstrainedDifferenceExists Then
										PrintLine(LogFile, "   " & OldAssemblies(j).Occurrences(OccIndex).Name & "> State changed from " & OldStateText & " to " & NewStateText & " and")
										PrintLine(LogFile, Space(Len(OldAssemblies(j).Occurrences(OccIndex).Name) + 5) & "part moved or rotated from original position.")
										' With the ground option on, the moved part is passed to
										' GroundPart with both its new and old occurrence data,
										' after the explanatory lines are written.
										If (chkGroundParts.CheckState = CheckState.Checked) Then
											PrintLine(LogFile, Space(Len(OldAssemblies(j).Occurrences(OccIndex).Name) + 5) & "Part's existing relationships have been deleted and ")
											PrintLine(LogFile, Space(Len(OldAssemblies(j).Occurrences(OccIndex).Name) + 5) & "part has been grounded in its original position.")
											Call GroundPart(NewAssemblies(k).Occurrences(OccIndex), OldAssemblies(j).Occurrences(OccIndex))
										End If
										DifferenceExists = True
									ElseIf StateChanged Then
										PrintLine(LogFile, "   " & OldAssemblies(j).Occurrences(OccIndex).Name & "> State changed from " & OldStateText & " to " & NewStateText)
										DifferenceExists = True
									ElseIf ConstrainedDifferenceExists Then
										PrintLine(LogFile, "   " & OldAssemblies(j).Occurrences(OccIndex).Name & "> Moved or rotated from original position.")
										If (chkGroundParts.CheckState = CheckState.Checked) Then
											PrintLine(LogFile, Space(Len(OldAssemblies(j).Occurrences(OccIndex).Name) + 5) & "Part's existing relationships have been deleted and ")
											PrintLine(LogFile, Space(Len(OldAssemblies(j).Occurrences(OccIndex).Name) + 5) & "part has been grounded in its original position.")
											Call GroundPart(NewAssemblies(k).Occurrences(OccIndex), OldAssemblies(j).Occurrences(OccIndex))
										End If
										DifferenceExists = True
									End If
								End If
							Next OccIndex
							' DifferenceExists is reset for each candidate k, so this line
							' reflects only the matched assembly.
							If Not (DifferenceExists) Then PrintLine(LogFile, "   Processed Successfully")

							PrintLine(LogFile, "")
						End If
					Next k
				End If
			Next j
		Else
			' This mode reports the new record on its own, listing each unprocessed assembly once.
			For j = 0 To NewAssemblyCount
				If (NewAssemblies(j).Processed = False) Then
					DifferenceExists = False
					NewAssemblies(j).Processed = True

					PrintLine(LogFile, "Assembly Document> " & NewAssemblies(j).Name)
					For OccIndex = 0 To NewAssemblies(j).PartCount - 1
						Select Case NewAssemblies(j).Occurrences(OccIndex).State
							' Patterns are reported as OK, so only failed, under-constrained and
							' unloaded occurrences are logged. For example, an assembly with three
							' occurrences and one failure gets one line and no "Processed
							' Successfully".
							Case PartState.PartOK, PartState.PartPattern
								NewStateText = "Part OK"
							Case PartState.PartFailed
								NewStateText = "Part Failed"
							Case PartState.PartUnderConstrained
								NewStateText = "Part UnderConstrained"
							Case PartState.PartNotLoaded
								NewStateText = "Unable to load document"
						End Select

						If Not (NewStateText = "Part OK") Then
							PrintLine(LogFile, "   " & NewAssemblies(j).Occurrences(OccIndex).Name & "> " & NewStateText)
							DifferenceExists = True
						End If
					Next OccIndex

					If Not (DifferenceExists) Then PrintLine(LogFile, "   Processed Successfully")

					PrintLine(LogFile, "")
				End If
			Next j
		End If
	End Sub
End Class
