Option Strict Off
Option Explicit On
Imports SolidEdgeConstants

Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Dim objApp As Object
	Dim objObject As Object
	Dim objAttrSet As Object
	Dim objAttribute As Object
	Dim AlreadyExists As Boolean

	' sets the text in the dynamic attribute 'StringAttribute' of the selected object

	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		If (txtAttribute.Text = "") Then
			MsgBox("You must enter some text.", MsgBoxStyle.Information, "Attribute Sample")
			Exit Sub
		End If
		' make sure the user has selected something before trying to set an attribute on it
		If (objApp.ActiveDocument.SelectSet.Count <> 1) Then
			MsgBox("Select a single object to add/edit attributes.", MsgBoxStyle.Information, "Attribute Sample")
			Exit Sub
		End If

		' Resume Next stays in effect for the rest of this handler, so a failure in the attribute
		' calls below is passed over to the one message after them.
		On Error Resume Next
		' SelectSet is indexed from 1, and the count check above makes this its only item.
		objObject = objApp.ActiveDocument.SelectSet(1)
		If (Err.Number <> 0) Then
			MsgBox("You must select a top level part/subassembly.", MsgBoxStyle.Information, "Attribute Sample")
			Err.Clear()
			Exit Sub
		End If

		' check to see if the object has already got the user defined attribute
		' if not then add it

		' check for the attribute in the top level object
		If Not objObject.IsAttributeSetPresent("UserDefined") Then
			objAttrSet = objObject.AttributeSets.Add("UserDefined")
			' add a string dynamic attribute
			objAttrSet.Add("StringAttribute", AttributeTypeConstants.seStringANSI)
			objAttrSet.StringAttribute = txtAttribute.Text
		Else
			' An existing set is assumed to already hold StringAttribute; it is only added when
			' the set itself is created.
			objAttrSet = objObject.AttributeSets("UserDefined")
			objAttrSet.StringAttribute = txtAttribute.Text
		End If
		If (Err.Number <> 0) Then
			MsgBox("The attribute could not be set on the selected object.", MsgBoxStyle.Information, "Attribute Sample")
			Err.Clear()
		End If

	End Sub

	' ends the code
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		End
	End Sub

	' reads the text from the dynamic attribute 'StringAttribute'
	' of the selected object
	Private Sub cmdReadAttribute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadAttribute.Click
		' The box is cleared first, so a failed read leaves it empty instead of showing text from
		' an earlier object.
		txtAttribute.Text = ""
		If (objApp.ActiveDocument.SelectSet.Count <> 1) Then
			MsgBox("Select a single object to add/edit attributes.")
			Exit Sub
		End If

		On Error Resume Next
		objObject = objApp.ActiveDocument.SelectSet(1)
		If (Err.Number <> 0) Then
			MsgBox("You must select a Feature or top level part/subassembly.", MsgBoxStyle.Information, "Attribute Sample")
			Exit Sub
		End If

		If objObject.IsAttributeSetPresent("UserDefined") Then
			objAttrSet = objObject.AttributeSets("UserDefined")
			objAttribute = objAttrSet("StringAttribute")
			txtAttribute.Text = objAttribute.Value
		Else
			MsgBox("The selected object does not have the dynamic attribute.", MsgBoxStyle.Information, "Attribute Sample")
		End If

	End Sub

	Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' get a handle to Solid Edge if it is already running
		On Error Resume Next
		' GetObject with no path only attaches to a running instance and never starts one, so the
		' form exits when none is found.
		objApp = GetObject(, "SolidEdge.Application")
		If (Err.Number <> 0) Then
			MsgBox("Solid Edge must be running", MsgBoxStyle.Information, "Attribute Sample")
			objApp = Nothing
			End
		End If
		' Normal error handling is restored so later errors in Load are not silently skipped.
		On Error GoTo 0
	End Sub

	<STAThread()> _
	Public Shared Sub Main()
		Application.Run(My.Forms.frmMain)
	End Sub
End Class
