Imports Xunit

' The CAD's way: create the table by its ProgId and call it late bound, in metres and radians.
Public Class DINTests
    Private Function Flat(ByVal thickness As Double, ByVal radius As Double) As Double
        Dim table As Object = CreateObject("DIN.PZL")
        table.PZLFunctionArgs()
        Return table.PZL(Nothing, thickness, radius, Math.PI / 2, "Steel", 0.0)
    End Function

    <Fact> Public Sub RadiusOverFiveThicknessesTakesMidThickness()
        Assert.Equal((0.01 + 0.001 / 2) * Math.PI / 2, Flat(0.001, 0.01), 12)
    End Sub

    <Fact> Public Sub SmallerRadiusTakesTheLogFactor()
        Dim k As Double = 0.65 + 0.5 * Math.Log10(2)
        Assert.Equal((0.002 + 0.001 * k / 2) * Math.PI / 2, Flat(0.001, 0.002), 12)
    End Sub
End Class
