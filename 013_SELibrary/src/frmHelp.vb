' Shows readme.txt from strGlobalPath in txtHelp, re-reading it through file number 1 each time
' the form is activated; loading calls ShowRoutines.ShowHelp with errors ignored.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmHelp
	Inherits System.Windows.Forms.Form
	
	
	Private Sub frmHelp_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

			Dim strFileName As String
			Dim strCode As String = Nothing
			Dim strTest As String
			
			
			strFileName = strGlobalPath & "\readme.txt"
			
			FileOpen(1, strFileName, OpenMode.Input)
			
			' Each line gets vbNewLine appended, so the text ends with one trailing line break.
			Do Until EOF(1) = True
				
				strTest = LineInput(1)
				strCode = strCode & strTest & vbNewLine
				
			Loop 
			txtHelp.Text = strCode
			
			FileClose(LO_OPEN)
	End Sub
	
	Private Sub frmHelp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		
		ShowRoutines.ShowHelp()
		
	End Sub
End Class
