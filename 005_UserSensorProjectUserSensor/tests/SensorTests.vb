Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports UserSensorProject.UserSensor
Imports Xunit

' Each test makes its document active in the running stand-in CAD, as the CAD does before calling a sensor.
' The timer answers the sensors' message boxes and keeps their text.
Public Class SensorTests
    Implements IDisposable
    Private ReadOnly Answer As New Timer With {.Interval = 200, .Enabled = True}
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Sensors As New clsSensorFunctions()
    Private ReadOnly Messages As New List(Of String)

    Public Sub New()
        AddHandler Answer.Tick, Sub()
                                    Dim w As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible)
                                    Dim text As FieldInfo = w?.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                    If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(w))) : w.Close()
                                End Sub
        If StandIn.Application.Running Is Nothing Then StandIn.Application.Running = New StandIn.Application()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Dispose()
    End Sub

    Private Function Active(name As String, xml As String) As Object
        File.WriteAllText(Path.Combine(Dir, name), xml)
        Return StandIn.Application.Running.Documents.Open(Path.Combine(Dir, name))
    End Function

    <Fact>
    Public Sub CostWeighsTheCountedHolesLouversDimplesBeadsAndBends()
        ' Holes: 1, a failed one left out, 2 inputs of a user pattern, a pattern's 4 occurrences less its 1 input.
        Active("Panel.psm", "<document><feature type=""Hole""/><feature type=""Hole"" status=""igFeatureFailed""/>" &
               "<feature type=""UserDefinedPattern"" inputs=""2""/><feature type=""Pattern"" occurrences=""4"" inputs=""1""/>" &
               "<feature type=""Louver""/><feature type=""Dimple""/><feature type=""Bead""/><feature type=""Bend""/></document>")
        Dim cost As Double
        Assert.Equal(0, Sensors.CostSensor(cost))
        Assert.Equal(6 * 1.25 + 1.15 + 2.25 + 2.05 + 1.25, cost, 9)
    End Sub

    <Fact>
    Public Sub CostRefusesOtherDocumentsAndEmptySheetMetal()
        Dim cost As Double = -1
        Active("Block.par", "<document><feature type=""Hole""/></document>")
        Assert.Equal(1, Sensors.CostSensor(cost))
        Active("Empty.psm", "<document/>")
        Assert.Equal(1, Sensors.CostSensor(cost))
        Assert.Equal({"This is not a sheet metal file. Exiting Function.", "No geometry in the file, exiting function."}, Messages)
        Assert.Equal(-1, cost)
    End Sub

    <Fact>
    Public Sub MassIsDensityTimesVolumeInTheDocumentsUnit()
        Active("Block.par", "<document density=""2700"" accuracy=""0.99"" massunits=""g""><feature/><body volume=""6e-5""/></document>")
        Dim mass As Double
        Assert.Equal(0, Sensors.GetMass(mass))
        Assert.Equal(162, mass, 9)
    End Sub

    <Fact>
    Public Sub MassNeedsADensity()
        Active("Light.par", "<document><feature/><body volume=""6e-5""/></document>")
        Assert.Equal(1, Sensors.GetMass(0))
        Assert.Equal({"Density cannot be zero. Exiting Function."}, Messages)
    End Sub

    <Fact>
    Public Sub DistanceIsTheGapBetweenTheLocatedPartsInTheDocumentsUnit()
        File.WriteAllText(Path.Combine(Dir, "Box.par"), "<document><body range=""0 0 0 0.05 0.04 0.03""/></document>")
        Dim asm As Object = Active("Stack.asm", "<document units=""mm""><occurrence name=""A"" file=""Box.par""/>" &
                                   "<occurrence name=""B"" file=""Box.par"" matrix=""1 0 0 0 0 1 0 0 0 0 1 0 0.08 0.01 0 1""/></document>")
        Dim dist As Double
        Assert.Equal(0, Sensors.MeasureDist(asm.Occurrences.Item(1), asm.Occurrences.Item(2), dist))
        Assert.Equal(30, dist, 9)
        Dim one As Object = Active("One.asm", "<document><occurrence name=""A"" file=""Box.par""/></document>")
        Assert.Equal(1, Sensors.MeasureDist(one.Occurrences.Item(1), Nothing, dist))
        Active("Box.par", "<document/>")
        Assert.Equal(1, Sensors.MeasureDist(Nothing, Nothing, dist))
        Assert.Equal({"Error executing MinimumDistance Method", "This is not an assembly document. Exiting Function."}, Messages)
    End Sub

    <Fact>
    Public Sub FunctionArgsAskNothingButTwoLocatedPartsForTheDistance()
        Dim types() As Integer = Nothing, prompts() As String = Nothing
        Assert.Equal(0, Sensors.CostSensorFunctionArgs())
        Assert.Equal(0, Sensors.GetMassFunctionArgs())
        Assert.Equal(0, Sensors.MeasureDistFunctionArgs(types, prompts))
        Assert.Equal({37, 37}, types)
        Assert.Equal({"Locate 1st Part", "Locate 2nd Part"}, prompts)
    End Sub

    <Fact>
    Public Sub RegistrationAddsTheSensorCategoryAndUnregistrationRemovesTheClass()
        Dim key As String = "CLSID\{" & GetType(clsSensorFunctions).GUID.ToString() & "}"
        clsSensorFunctions.RegisterFunction(GetType(clsSensorFunctions))
        Assert.NotNull(Registry.ClassesRoot.OpenSubKey(key & "\Implemented Categories\{1a540cc2-eaf8-11d3-b872-00c04f79b2c2}"))
        clsSensorFunctions.UnregisterFunction(GetType(clsSensorFunctions))
        Assert.Null(Registry.ClassesRoot.OpenSubKey(key))
    End Sub
End Class
