' Lets the user pick a file, opens it through a late-bound COM automation server and lists its
' linked documents, descending into each one whose name ends in ASM. The browse handler owns the
' server and document objects and releases them once the recursive listing returns. Option Strict
' Off is required for these late-bound calls on Object variables.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Friend Class frmAssembly

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Dim Revision As Object
        Dim Document As Object
        cmnBrowseOpen.ShowReadOnly = False
        cmnBrowseOpen.ShowDialog()
        ' An empty FileName skips all work, but the status is still set to complete.
        If Not cmnBrowseOpen.FileName = "" Then
            lstAssembly.Items.Clear()
            lblStatus.Text = "Processing"
            ' The label is repainted now because the listing below blocks the UI thread.
            lblStatus.Refresh()
            Revision = CreateObject("RevisionManager.Application")
            lstAssembly.Items.Add(cmnBrowseOpen.FileName)
            Document = Revision.Open(cmnBrowseOpen.FileName)
            ShowAssemblyStructure(Document, 1)
            ' Released at once, so no server is left running after each browse.
            Marshal.ReleaseComObject(Document)
            Marshal.ReleaseComObject(Revision)
            Revision = Nothing
        End If
        lblStatus.Text = "Processing Complete"
        lblStatus.Refresh()
    End Sub

    Private Sub ShowAssemblyStructure(ByRef Document As Object, ByRef AssemblyDepth As Short)
        Dim LinkedDocuments As Object

        Dim i As Short
        LinkedDocuments = Document.LinkedDocuments
        For i = 1 To LinkedDocuments.Count
            ' At depth 2 this shows "2", six spaces, then the full name.
            lstAssembly.Items.Add(AssemblyDepth & Space(3 * AssemblyDepth) & LinkedDocuments(i).FullName)
            ' Only names ending in ASM, in any letter case, are descended into.
            If UCase(LinkedDocuments(i).fullname.substring(LinkedDocuments(i).fullname.length - 3, 3)) = "ASM" Then
                Try 'Doesn't have it installed
                    ' Failures inside a nested document are swallowed, so its remaining siblings
                    ' are still listed.
                    ShowAssemblyStructure(LinkedDocuments(i), CShort(AssemblyDepth + 1))
                Catch ex As Exception
                End Try
            End If
        Next
        LinkedDocuments = Nothing
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
