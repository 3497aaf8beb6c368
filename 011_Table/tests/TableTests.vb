Imports Xunit

' The CAD's way: create the table by its ProgId and call it late bound, in metres and radians.
Public Class TableTests
    Private Function FlatInches(ByVal thicknessIn As Double, ByVal radiusIn As Double) As Double
        Dim table As Object = CreateObject("TABLE.PZL")
        table.PZLFunctionArgs()
        Return table.PZL(Nothing, thicknessIn * 0.0254, radiusIn * 0.0254, Math.PI / 2, "Steel", 0.0) / 0.0254
    End Function

    <Fact> Public Sub BendOnATableRowGivesTheTableLength()
        Assert.Equal(0.115, FlatInches(0.031, 0.062), 9)
    End Sub

    <Fact> Public Sub TableLengthsGrowWithTheRadius()
        Assert.Equal(0.117, FlatInches(0.078, 0.047), 9)
    End Sub

    <Fact> Public Sub MinusOneRowFallsBackToTheFormula()
        ' R/t = 1, so k = 0.65.
        Assert.Equal((0.031 + 0.031 * 0.65 / 2) * Math.PI / 2, FlatInches(0.031, 0.031), 9)
    End Sub
End Class
