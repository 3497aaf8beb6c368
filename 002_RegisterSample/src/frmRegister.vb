' Runs one of two batch files, chosen by the register radio button, then ends the application
' whether or not the launch worked; cancel ends it without running anything.
Imports System.Diagnostics
Imports System.Windows.Forms.Form

Public Class frmRegister

    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        Dim objProcess As New Process

        If radRegister.Checked Then
            ' Relative path, so it resolves against the current working directory.
            objProcess.StartInfo.FileName = "bin\Register.bat"
        Else
            objProcess.StartInfo.FileName = "bin\UnRegister.bat"
        End If

        objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        Try
            ' Start returns without waiting for the batch to finish, and the End below then closes
            ' the application.
            objProcess.Start()
        Catch ex As Exception
            MsgBox(objProcess.StartInfo.FileName & " could not be found")
        End Try

        End
    End Sub

    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        End
    End Sub
End Class
