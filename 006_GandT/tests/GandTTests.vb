Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>Runs GandT from its start, answering its message boxes, whose text it writes out.</summary>
Module Child
    Sub Main()
        Dim answer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler answer.Tick, Sub()
                                    Dim w As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible)
                                    Dim text As FieldInfo = w?.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                    If text IsNot Nothing Then Console.WriteLine(text.GetValue(w)) : w.Close()
                                End Sub
        AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GandT.exe"))
    End Sub
End Module

Public Class GandTTests
    ' A flat sheet: top faces 1 and 2 meet at bend line 2; their other edges meet side faces: line 1, line 4 and
    ' arc 3, a quarter (centre 0.02 0.05, radius 0.01) given clockwise about -Z from (0.01 0.05) to (0.02 0.06).
    Private Const Sheet As String = "<document>" &
        "<face id=""1"" type=""plane"" normal=""0 0 1"" edges=""1 2 3""/><face id=""2"" type=""plane"" normal=""0 0 1"" edges=""2 4""/>" &
        "<face id=""3"" type=""plane"" normal=""0 -1 0"" edges=""1""/><face id=""4"" type=""plane"" normal=""0 -1 0"" edges=""4""/>" &
        "<face id=""5"" type=""cylinder"" normal=""-0.7 0.7 0"" edges=""3""/>" &
        "<edge id=""1"" type=""line"" start=""0 0 0.001"" end=""0.04 0 0.001""/><edge id=""2"" type=""line"" start=""0.04 0 0.001"" end=""0.04 0.05 0.001""/>" &
        "<edge id=""3"" type=""circle"" center=""0.02 0.05 0.001"" axis=""0 0 -1"" radius=""0.01"" start=""0.01 0.05 0.001"" end=""0.02 0.06 0.001""/>" &
        "<edge id=""4"" type=""line"" start=""0.04 0 0.001"" end=""0.06 0 0.001""/></document>"
    Private Shared ReadOnly SheetRun As New Lazy(Of (Messages As String(), Dump As String()))(Function() Run(Sheet))

    ''' <summary>GandT's message boxes and SEDump.txt, with the document open in the running CAD (Nothing: none runs).</summary>
    Private Shared Function Run(document As String) As (Messages As String(), Dump As String())
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim start As New ProcessStartInfo("mono", """" & Assembly.GetExecutingAssembly().Location & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables("TMPDIR") = dir
        If document IsNot Nothing Then
            File.WriteAllText(Path.Combine(dir, "Sheet.psm"), document)
            start.EnvironmentVariables("STANDIN_OPEN_DOCUMENTS") = Path.Combine(dir, "Sheet.psm")
        End If
        Using p As Process = Process.Start(start)
            Dim out As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Dim dump As String = Path.Combine(dir, "SEDump.txt")
            Return (out.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries), If(File.Exists(dump), File.ReadAllLines(dump), Nothing))
        End Using
    End Function

    <Fact>
    Public Sub WritesTheTopFaceCurvesOfTheFlattenedPart()
        Dim result = SheetRun.Value
        Assert.Equal(1, result.Messages.Length)
        Assert.Matches("^Data file written to '.*SEDump.txt'$", result.Messages(0))
        Assert.Contains("Edge curves ------------------------", result.Dump)
        Assert.Contains("Bend line curves ------------------------", result.Dump)
    End Sub

    <Fact>
    Public Sub AnEdgeBetweenTwoTopFacesIsABendLineAndTheOthersAreEdges()
        Dim ids = SheetRun.Value.Dump.Where(Function(l) l.Contains("ID=") OrElse l.Contains("---")).Select(Function(l) l.Trim()).ToArray()
        Assert.Equal({"Edge curves ------------------------", "Line ID=1", "Arc ID=3", "Line ID=4",
                      "Bend line curves ------------------------", "Line ID=2"}, ids)
    End Sub

    <Fact>
    Public Sub AnArcRunsCounterClockwiseSeenFromTheTopWithItsStartBearing()
        Dim arc = SheetRun.Value.Dump.SkipWhile(Function(l) l.Trim() <> "Arc ID=3").Skip(1).Take(6).Select(Function(l) l.Trim()).ToArray()
        Assert.Equal({"Centerpoint: 0.02000000, 0.05000000, 0.00100000", "Startpoint: 0.02000000, 0.06000000, 0.00100000",
                      "Endpoint: 0.01000000, 0.05000000, 0.00100000", "Start Angle: 1.57079633", "Sweep Angle: 1.57079633",
                      "Radius: 0.01000000"}, arc)
    End Sub

    <Fact>
    Public Sub AQuarterArcWhoseAxesCrossToJustOverOneSweepsAQuarterTurn()
        ' Counter-clockwise about +Z from (0.013 0.014) to (0.006 0.013) round (0.01 0.01): the cross product of the
        ' unit vectors to its ends comes out 1.0000000000000002.
        Dim dump = Run("<document><face id=""1"" type=""plane"" normal=""0 0 1"" edges=""1""/><face id=""2"" type=""cylinder"" normal=""0.6 0.8 0"" edges=""1""/>" &
            "<edge id=""1"" type=""circle"" center=""0.01 0.01 0.001"" axis=""0 0 1"" radius=""0.005"" start=""0.013 0.014 0.001"" end=""0.006 0.013 0.001""/></document>").Dump
        Assert.Equal({"Start Angle: 0.92729522", "Sweep Angle: 1.57079633"}, dump.Where(Function(l) l.Contains("Angle:")).Select(Function(l) l.Trim()).ToArray())
    End Sub

    <Fact>
    Public Sub WithoutTheCadRunningItSaysSo()
        Assert.Equal({"Solid Edge must be running."}, Run(Nothing).Messages)
    End Sub

    <Fact>
    Public Sub APartWithoutAModelOrWithoutABodyIsNotDumped()
        Assert.Equal({"The Sheet Metal document must contain a part."}, Run("<document/>").Messages)
        Dim result = Run("<document><feature name=""Protrusion 1"" type=""Protrusion""/></document>")
        Assert.Equal({"The Sheet Metal part could not be flattened."}, result.Messages)
        Assert.Null(result.Dump)
    End Sub
End Class
