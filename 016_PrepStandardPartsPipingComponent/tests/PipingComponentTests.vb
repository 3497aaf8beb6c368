Imports System.Diagnostics
Imports System.IO
Imports System.Windows.Forms
Imports PrepStandardPartsPipingComponents
Imports Xunit

Public Class PipingComponentTests
    Private Const Part As String = "<document type='igPartDocument' modelingmode='seModelingModeSynchronous'>" &
        "<coordinatesystem name='CoordinateSystem_1'/><coordinatesystem name='INPUT_POINT'/><coordinatesystem name='My_Output_Point'/>" &
        "<coordinatesystem name='CoordinateSystem_4'/><variable name='LL' value='0.2'/><variable name='Diameter' value='0.05'/>" &
        "<variable name='Diameter_4' value='0.05'/><variable name='Length' value='0.3'/></document>"

    Private Shared Function NewPart(Optional xml As String = Part, Optional ext As String = ".par") As String
        Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ext)
        IO.File.WriteAllText(file, xml)
        Return file
    End Function

    ''' <summary>The form started beside a running CAD with the part active.</summary>
    Private Shared Function Start(ByRef doc As StandIn.Document) As Form1
        StandIn.Application.Running?.Quit()
        Dim app As New StandIn.Application()
        doc = CType(app.Documents.Open(NewPart()), StandIn.Document)
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    ''' <summary>Runs the form in a child process; returns what it printed.</summary>
    Private Shared Function Child(document As String, Optional installDir As String = Nothing, Optional args As String = "", Optional registry As String = Nothing) As String
        Dim info As New ProcessStartInfo("mono", """" & GetType(PipingComponentTests).Assembly.Location & """ " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("STANDIN_OPEN_DOCUMENTS") = document
        If installDir IsNot Nothing Then info.EnvironmentVariables("STANDIN_INSTALL_DIR") = installDir
        If registry IsNot Nothing Then info.EnvironmentVariables("MONO_REGISTRY_PATH") = registry
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    <Fact>
    Public Sub StartRemovesPipingCoordinateSystemsAndVariablesAndPromptsForTheType()
        Dim doc As StandIn.Document = Nothing
        Using form As Form1 = Start(doc)
            Assert.Equal({"CoordinateSystem_1"}, doc.Root.Elements("coordinatesystem").Select(Function(e) e.Attribute("name").Value))
            Assert.Equal({"Length"}, doc.Root.Elements("variable").Select(Function(e) e.Attribute("name").Value))
            Assert.Equal("seModelingModeOrdered", doc.Root.Attribute("modelingmode").Value)
            Assert.Equal({"Prepare Piping Component", "Component type", "Valve", "This is a flange", "Cancel"},
                         {form.Text, form.GroupBox1.Text, form.RBValve.Text, form.ChkBxFlange.Text, form.Button2.Text})
            Dim app As StandIn.Application = StandIn.Application.Running
            Assert.Equal("Choose the type of component to prepare.", form.Label1.Text)
            Assert.Equal(form.Label1.Text, app.StatusBar)
            Assert.Equal({31}, app.ActiveCommand.Mouse.LocateFilter)
        End Using
    End Sub

    <Fact>
    Public Sub EachTypeShowsItsPromptAndEachDiameterModeEnablesItsFields()
        Using form As Form1 = Start(Nothing)
            form.RBValve.Checked = True
            Assert.True(form.ChkBxFlange.Enabled)
            form.CBx2AngledDiffDiameter.Checked = True
            Assert.Equal({True, True, False, False}, {form.TxtDiameter1.Enabled, form.TxtDiameter2.Enabled, form.TxtDiameter3.Enabled, form.TxtDiameter4.Enabled})
            form.RBCross.Checked = True
            Assert.False(form.ChkBxFlange.Enabled Or form.CBx2AngledDiffDiameter.Checked Or form.TxtDiameter1.Enabled)
            form.CBx2AngledDiffDiameter.Checked = True
            Assert.True(form.TxtDiameter4.Enabled)
            form.CBxCommonDiameter2Angled.Checked = True
            Assert.Equal({True, False, False}, {form.TxtDiameter1.Enabled, form.TxtDiameter4.Enabled, form.CBx2AngledDiffDiameter.Checked})
            For Each choice In {(form.RB_Elbow, "Elbow"), (form.RBTee, "Tee"), (form.RBCross, "Cross"), (form.RBValve, "Valve")}
                choice.Item1.Checked = True
                Assert.StartsWith(choice.Item2 & ": select", form.Label1.Text)
                Assert.Equal(form.Label1.Text, StandIn.Application.Running.StatusBar)
            Next
            form.RBPipe.Checked = True
            form.CBx2AngledDiffDiameter.Checked = True
            Assert.Equal({True, False, True}, {form.CBxCommonDiameter2Angled.Checked, form.CBx2AngledDiffDiameter.Checked, form.TxtDiameter1.Enabled})
            Assert.Equal("Pipe: select the circular edge of one end.", StandIn.Application.Running.StatusBar)
        End Using
    End Sub

    <Fact>
    Public Sub CancelClearsTheStatusBarAndEnds()
        Assert.Equal("status bar: []", Child(NewPart(), args:="cancel").Trim())
    End Sub

    <Fact>
    Public Sub WithoutTheResourceFileTheProgramSaysSoAndEnds()
        Dim install As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "Program")).FullName
        IO.File.Copy(Path.Combine(StandIn.Application.InstallDir, "Program", "version.txt"), Path.Combine(install, "version.txt"))
        Dim output As String = Child(NewPart(), Path.GetDirectoryName(install))
        Assert.StartsWith("Could not extract the localized string from the file: " & install, output)
        Assert.Contains("PreparePipingComponents.drx", output)
    End Sub

    <Fact>
    Public Sub AnAssemblyOrSheetMetalActiveInsteadOfAPartEndsWithTheErrorMessage()
        Dim output As String = Child(NewPart("<document/>", ".asm"))
        Assert.StartsWith("Prepare Piping Component stopped on an error:", output)
        output = Child(NewPart(Part.Replace("igPartDocument", "igSheetMetalDocument"), ".psm"), args:="cancel")
        Assert.StartsWith("Prepare Piping Component stopped on an error:", output)
    End Sub

    <Fact>
    Public Sub TheInstalledLanguageChoosesTheResourceFolder()
        ' The CAD's CurrentVersion key holds InstalledLanguage 1031, in a registry of the child's own (Mono's files).
        Dim registry As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        StandIn.Application.Running?.Quit()
        Dim key As String = Path.Combine(registry, "LocalMachine", New StandIn.Application().RegistryPath.ToLowerInvariant().Replace("\", "/"), "currentversion")
        IO.File.WriteAllText(Path.Combine(Directory.CreateDirectory(key).FullName, "values.xml"), "<values><value name='InstalledLanguage' type='int'>1031</value></values>")
        Assert.Contains("ResDLLs\0007\PreparePipingComponents.drx", Child(NewPart(), args:="cancel", registry:=registry))
    End Sub
End Class
