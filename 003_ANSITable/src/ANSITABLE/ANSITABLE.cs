using System;
using Microsoft.Win32;
using Microsoft.VisualBasic;

namespace ANSITable.ANSITABLE;

[System.Runtime.InteropServices.ProgId("ANSITABLE.PZL")]
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
[System.Runtime.InteropServices.Guid("CC13A2BE-527F-48f5-8C3D-4A626F67C2A8")]
public partial class ANSITABLE : _ANSITable
{
	public int PZLFunctionArgs()
	{
		// This piece of code is never invoked
		// It exists in order to enable QC to call this PZL with the same argument as CustomTable.
		return 0;
	}
	private Microsoft.VisualBasic.Collection m_Tables;
	private double m_CurrentThickness;
	private object m_CurrentTable;
	// This procedure is only called when there is a thickness change. All searches after that
	// Go straight to the current table.
	// The goal is to localize the Thickness dependency in ANSI inch bends and not have the main
	// loop worry about what ANSI table is used.
	private void SetCurrentTable(ref double thk)
	{
		short i;
		bool match;

		m_CurrentThickness = thk;
		// Use tables by Thickness only
		for (i = 1; i <= m_Tables.Count; i++)
		{
			object[] args = new object[] { m_CurrentThickness };
			bool[] copyBack = new bool[] { true };
			// Calls ThicknessMatch late-bound by name, so every item in m_Tables must expose that
			// method taking one double by reference.
			object matchR = Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(m_Tables[i], null, "ThicknessMatch", args, null, null, copyBack);
			// ThicknessMatch takes its argument by reference, so any value it writes back replaces
			// m_CurrentThickness.
			if (copyBack[0])
			{
				m_CurrentThickness = (double)Microsoft.VisualBasic.CompilerServices.Conversions.ChangeType(args[0], typeof(double));
			}
			// ThicknessMatch returns -1 for a match; any nonzero short converts to true.
			match = Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(matchR);
			if (match)
			{
				m_CurrentTable = m_Tables[i];
				return;
			}
		}
		// No table within tolerance leaves m_CurrentTable null, so callers must check it before
		// searching.
		m_CurrentTable = null;
	}

	// Tables are in inches and degrees: the thickness, then radius, angle and flat length per row;
	// a length of -1 makes PZL use the formula.
	public ANSITABLE()
	{
		double[][] tables = {
			new double[] { 0.016, 0.031, 90, -1, 0.047, 90, -1, 0.062, 90, -1, 0.094, 90, 0.156 },
			new double[] { 0.031, 0.031, 90, -1, 0.047, 90, 0.091, 0.062, 90, 0.115, 0.094, 90, 0.164 },
			new double[] { 0.047, 0.031, 90, 0.075, 0.047, 90, 0.1, 0.062, 90, 0.124, 0.094, 90, 0.173 },
			new double[] { 0.062, 0.031, 90, 0.083, 0.047, 90, 0.108, 0.062, 90, 0.132, 0.094, 90, 0.181, 0.1, 90, 0.2 },
			new double[] { 0.078, 0.031, 90, 0.092, 0.047, 90, 0.117, 0.062, 90, 0.141, 0.094, 90, 0.19 },
			new double[] { 0.094, 0.031, 90, 0.101, 0.047, 90, 0.126, 0.062, 90, 0.15, 0.094, 90, 0.199 } };
		m_Tables = new Microsoft.VisualBasic.Collection();
		m_CurrentThickness = 0;
		m_CurrentTable = null;
		foreach (double[] t in tables)
		{
			TableDef tmpObj = new TableDef();
			tmpObj.Thickness = t[0];
			for (int j = 1; j < t.Length; j += 3)
				tmpObj.AddEntry(ref t[j], ref t[j + 1], ref t[j + 2]);
			m_Tables.Add(tmpObj);
		}
	}

	// Thickness and Radius are in meters, SweepAngle in radians, and the result is in meters.
	public double PZL(ref object Feature, ref double Thickness, ref double Radius, ref double SweepAngle, ref string Material, ref double NF)
	{
		try
		{
			double R = ModConvert.MtoI(ref Radius);
			double thk = ModConvert.MtoI(ref Thickness);
			double Angle = ModConvert.RtoD(ref SweepAngle);
			double tmp = -1;
			double fctr;

			// The matching table is cached and searched again only when the thickness changes.
			if (m_CurrentThickness != thk)
				SetCurrentTable(ref thk);
			if (m_CurrentTable != null)
				tmp = ((TableDef)m_CurrentTable).GetValueFromTable(ref R, ref Angle);

			// A negative value means no row within tolerance, or a -1 row.
			if (tmp >= 0)
				return ModConvert.ItoM(ref tmp);
			if (R <= 0.0005 || Radius / Thickness > 5)
				fctr = 1;
			else
				fctr = 0.65 + 0.5 * Math.Log10(R / m_CurrentThickness);
			tmp = (R + m_CurrentThickness * fctr / 2) * ModConvert.PI * Angle / 180;
			return ModConvert.ItoM(ref tmp);
		}
		catch
		{
			// Works in meters and radians directly, with the neutral axis at 0.33 of the thickness.
			return (Radius + Thickness * 0.33) * SweepAngle;
		}
	}


	[System.Runtime.InteropServices.ComRegisterFunction()]
	public static void RegisterFunction(System.Type t)
	{
		RegistryKey regKey;
		// Adds the category key under this class's CLSID at registration; the unregister function
		// removes the whole CLSID key.
		regKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("CLSID\\{" + t.GUID.ToString() + "}");
		if (regKey != null)
		{
			regKey.CreateSubKey("Implemented Categories\\{40FC6ED5-2438-11CF-A3DB-080036F12502}").Close();
			regKey.Close();
		}
	}
	[System.Runtime.InteropServices.ComUnregisterFunction()]
	public static void UnregisterFunction(System.Type t)
	{
		Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree("CLSID\\{" + t.GUID.ToString() + "}");
	}
}
