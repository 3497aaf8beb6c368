Imports System.IO
Imports System.Windows.Forms
Imports AStruct
Imports Xunit

Public Class AStructTests
    <Fact>
    Public Sub BrowseListsTheAssemblyAndItsLinksIndentedByDepth()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllText(Path.Combine(dir, "Top.asm"), "<document><occurrence file=""Sub.asm""/><occurrence file=""A.par""/></document>")
        File.WriteAllText(Path.Combine(dir, "Sub.asm"), "<document><occurrence file=""B.par""/><occurrence file=""Gone.par""/></document>")
        File.WriteAllText(Path.Combine(dir, "A.par"), "<document/>")
        File.WriteAllText(Path.Combine(dir, "B.par"), "<document/>")
        Dim form As New frmAssembly()
        form.Show()
        form.cmnBrowseOpen.FileName = Path.Combine(dir, "Top.asm")
        ' The user accepts the file in the open dialog.
        Dim t As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler t.Tick, Sub()
                               Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                               If dialog IsNot Nothing Then t.Stop() : dialog.AcceptButton.PerformClick()
                           End Sub
        form.cmdBrowse.PerformClick()
        Assert.Equal({Path.Combine(dir, "Top.asm"),
                      "1   " & Path.Combine(dir, "Sub.asm"),
                      "2      " & Path.Combine(dir, "B.par"),
                      "2      " & Path.Combine(dir, "Gone.par"),
                      "1   " & Path.Combine(dir, "A.par")}, form.lstAssembly.Items.Cast(Of String)())
        Assert.Equal("Processing Complete", form.lblStatus.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub CancelClosesTheForm()
        Dim form As New frmAssembly()
        form.Show()
        form.cmdCancel.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
