// Does the CAD's part for a bend table: creates it by ProgId and calls it late bound, as the CAD does.
using System;
using System.Globalization;

class Program
{
	static int Main(string[] args)
	{
		if (args.Length == 1 && args[0] == "sensors")
			return Sensors();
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

	/// <summary>The CAD's part for the sensor functions (005): asks each one's arguments and calls it on the active document.</summary>
	static int Sensors()
	{
		dynamic sensors = Microsoft.VisualBasic.Interaction.CreateObject("clsSensorFunctions_NET,clsSensorFunctions");
		dynamic doc = StandIn.Application.Attach()?.ActiveDocument;
		double cost = 0, mass = 0, dist = 0;
		int[] types = null;
		string[] prompts = null;
		Console.WriteLine("CostSensorFunctionArgs = " + sensors.CostSensorFunctionArgs());
		Console.WriteLine(FormattableString.Invariant($"CostSensor = {sensors.CostSensor(ref cost)}, CostValue = {cost}"));
		Console.WriteLine("GetMassFunctionArgs = " + sensors.GetMassFunctionArgs());
		Console.WriteLine(FormattableString.Invariant($"GetMass = {sensors.GetMass(ref mass)}, MassofPart = {mass}"));
		Console.WriteLine("MeasureDistFunctionArgs = " + sensors.MeasureDistFunctionArgs(ref types, ref prompts) + ": " + string.Join(", ", prompts) + " (types " + string.Join(", ", types) + ")");
		// The user locates the assembly's first two parts; one the assembly lacks goes as null, as the CAD passes an empty argument.
		int parts = doc is StandIn.AssemblyDocument ? doc.Occurrences.Count : 0;
		object part1 = parts > 0 ? doc.Occurrences.Item(1) : null, part2 = parts > 1 ? doc.Occurrences.Item(2) : null;
		Console.WriteLine(FormattableString.Invariant($"MeasureDist = {sensors.MeasureDist(ref part1, ref part2, ref dist)}, MinDist = {dist}"));
		return 0;
	}
}
