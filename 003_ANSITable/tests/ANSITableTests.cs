using System;
using ANSITable.ANSITABLE;
using Xunit;

// The CAD's way: create the table by its ProgId and call it through its dispatch interface, in metres and radians.
public class ANSITableTests
{
	static double FlatInches(double thicknessIn, double radiusIn)
	{
		var table = (_ANSITable)Microsoft.VisualBasic.Interaction.CreateObject("ANSITABLE.PZL");
		object feature = null;
		double t = thicknessIn * 0.0254, r = radiusIn * 0.0254, a = Math.PI / 2, nf = 0;
		string material = "Steel";
		table.PZLFunctionArgs();
		return table.PZL(ref feature, ref t, ref r, ref a, ref material, ref nf) / 0.0254;
	}

	[Fact]
	public void BendOnATableRowGivesTheTableLength() => Assert.Equal(0.173, FlatInches(0.047, 0.094), 9);

	[Fact]
	public void TableLengthsGrowWithTheRadius() => Assert.Equal(0.117, FlatInches(0.078, 0.047), 9);

	// No row for R 0.05 in: R/t = 1.0638..., so k = 0.65 + 0.5 * log10(R/t).
	[Fact]
	public void RadiusMissingFromTheTableFallsBackToTheFormula() =>
		Assert.Equal((0.05 + 0.047 * (0.65 + 0.5 * Math.Log10(0.05 / 0.047)) / 2) * Math.PI / 2, FlatInches(0.047, 0.05), 9);
}
