Imports System.Diagnostics
Imports System.IO
Imports System.Xml.Linq
Imports DynAttrib
Imports Xunit

Public Class DynAttribTests
    Private Const Part As String = "<document type=""igPartDocument""><feature name=""Protrusion 1""><attributeset name=""UserDefined""><attribute name=""StringAttribute"" type=""8"">kept</attribute></attributeset></feature><feature name=""Cutout 1""/></document>"

    ''' <summary>The form started against a stand-in CAD that has the document open and the named objects selected.</summary>
    Private Shared Function Start(xml As String, ext As String, selected As String) As frmMain
        Dim file As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName, "Doc" & ext)
        System.IO.File.WriteAllText(file, xml)
        StandIn.Application.Running = Nothing
        Environment.SetEnvironmentVariable("STANDIN_OPEN_DOCUMENTS", file)
        Environment.SetEnvironmentVariable("STANDIN_SELECT", selected)
        Dim form As New frmMain()
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub ApplyAddsTheAttributeToTheSelectedOccurrenceAndTheDocumentSavesIt()
        Dim form As frmMain = Start("<document><occurrence name=""Plate.par:1"" file=""Plate.par""/></document>", ".asm", "Plate.par:1")
        form.txtAttribute.Text = "first"
        form.cmdApply.PerformClick()
        form.txtAttribute.Text = "second"
        form.cmdApply.PerformClick()
        Dim doc As StandIn.Document = StandIn.Application.Running.ActiveDocument
        doc.Save()
        Dim attr As XElement = XElement.Load(doc.FullName).Element("occurrence").Element("attributeset").Element("attribute")
        Assert.Equal({"StringAttribute", "8", "second"}, {CStr(attr.Attribute("name")), CStr(attr.Attribute("type")), attr.Value})
        form.Dispose()
    End Sub

    <Fact>
    Public Sub GetShowsTheAttributeOfTheSelectedFeature()
        Dim form As frmMain = Start(Part, ".par", "Protrusion 1")
        form.cmdReadAttribute.PerformClick()
        Assert.Equal("kept", form.txtAttribute.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub ApplyAndGetCheckTheTextTheSelectionAndTheAttributeSet()
        Dim form As frmMain = Start(Part, ".par", "Cutout 1")
        Assert.Equal({"You must enter some text.", "The selected object does not have the dynamic attribute."},
                     Messages(Sub()
                                  form.cmdApply.PerformClick()
                                  form.cmdReadAttribute.PerformClick()
                              End Sub))
        form.Dispose()
        form = Start(Part, ".par", "Protrusion 1,Cutout 1")
        form.txtAttribute.Text = "x"
        Assert.Equal({"Select a single object to add/edit attributes."}, Messages(Sub() form.cmdApply.PerformClick()))
        form.Dispose()
    End Sub

    ''' <summary>Runs the jobs that end in End in a child process; returns what it printed.</summary>
    Private Shared Function Child(job As String, openDocuments As String) As String
        Dim info As New ProcessStartInfo("mono", """" & GetType(ChildProgram).Assembly.Location & """ " & job) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("STANDIN_OPEN_DOCUMENTS") = openDocuments
        info.EnvironmentVariables.Remove("STANDIN_SELECT")
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(30000))
            Return output
        End Using
    End Function

    <Fact>
    Public Sub StartWithoutARunningCadSaysSoAndEnds()
        Assert.Equal("Solid Edge must be running" & Environment.NewLine, Child("start", ""))
    End Sub

    <Fact>
    Public Sub CancelEndsTheProgram()
        Dim file As String = Path.GetTempFileName() & ".par"
        System.IO.File.WriteAllText(file, Part)
        Assert.Equal("Cancel" & Environment.NewLine, Child("cancel", file))
    End Sub
End Class
