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
		int PZLFunctionArgs = 0;
		// This piece of code is never invoked
		// It exists in order to enable QC to call this PZL with the same argument as CustomTable.
		return PZLFunctionArgs;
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
			object table = m_Tables[i];
			string memberName = "ThicknessMatch";
			object[] argValues = new object[1];
			argValues[0] = m_CurrentThickness;
			object[] args = argValues;
			bool[] copyBack = new bool[1];
			copyBack[0] = true;
			// Calls ThicknessMatch late-bound by name, so every item in m_Tables must expose that
			// method taking one double by reference.
			object matchR = Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(table, null, memberName, args, null, null, copyBack);
			// ThicknessMatch takes its argument by reference, so any value it writes back replaces
			// m_CurrentThickness.
			if (copyBack[0])
			{
				m_CurrentThickness = (double)Microsoft.VisualBasic.CompilerServices.Conversions.ChangeType(args[0], typeof(double));
			}
			// ThicknessMatch returns -1 for a match; any nonzero short converts to true.
			match = Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(matchR);
			if (match == true)
			{
				m_CurrentTable = m_Tables[i];
				return;
			}
		}
		// No table within tolerance leaves m_CurrentTable null, so callers must check it before
		// searching.
		m_CurrentTable = null;
	}



	[System.Runtime.InteropServices.ComRegisterFunction()]
	public static void RegisterFunction(System.Type t)
	{
		RegistryKey regKey;
		// Adds the category key under this class's CLSID at registration; the unregister function
		// removes the whole CLSID key.
		regKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("CLSID\\{" + t.GUID.ToString() + "}");
		if ((regKey != null))
		{
			regKey.CreateSubKey("Implemented Categories\\{40FC6ED5-2438-11CF-A3DB-080036F12502}");
			regKey.Close();
		}
	}
	[System.Runtime.InteropServices.ComUnregisterFunction()]
	public static void UnregisterFunction(System.Type t)
	{
		Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree("CLSID\\{" + t.GUID.ToString() + "}");
	}
}
