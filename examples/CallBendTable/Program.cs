// Does the CAD's part for a bend table: creates it by ProgId and calls it late bound, as the CAD does.
using System;
using System.Globalization;

class Program
{
	static int Main(string[] args)
	{
		if (args.Length < 4)
		{
			Console.WriteLine("usage: CallBendTable PROGID THICKNESS_M RADIUS_M ANGLE_RAD");
			return 1;
		}
		double[] v = new double[3];
		for (int i = 0; i < 3; i++)
			v[i] = double.Parse(args[i + 1], CultureInfo.InvariantCulture);
		dynamic table = Microsoft.VisualBasic.Interaction.CreateObject(args[0]);
		object feature = null;
		string material = "Steel";
		double nf = 0;
		Console.WriteLine("PZLFunctionArgs = " + table.PZLFunctionArgs());
		double flat = table.PZL(ref feature, ref v[0], ref v[1], ref v[2], ref material, ref nf);
		Console.WriteLine(FormattableString.Invariant($"PZL = {flat} m"));
		return 0;
	}
}
