using System;
using Microsoft.VisualBasic;

namespace ANSITable;

[System.Runtime.InteropServices.ProgId("TableDef_ANSI.TableDef")]
public class TableDef
{
	private double m_Thickness;
	private double[] m_Radius = new double[26];
	private double[] m_Angle = new double[26];
	private double[] m_FlatLength = new double[26];
	private short m_TableCount = 0;

	// These properties are not expected to be used in context with PZL dll...

	public double Thickness
	{
		get
		{
			return m_Thickness;
		}
		set
		{
			m_Thickness = value;
		}
	}
	/// <summary>
	/// Returns -1 for true and 0 for false, matching the COM and Visual Basic boolean convention.
	/// </summary>
	public short ThicknessMatch(ref double thk)
	{
		// Note that because gTol is 0.0002 we are not concerned about single float rounding errors

		if (Math.Abs(thk - m_Thickness) <= ModConvert.gTol)
		{
			return -1;
		}
		else
		{
			return 0;
		}
	}

	public void AddEntry(ref double Radius, ref double Angle, ref double Length)
	{
		// Slot 0 is never filled, so entries occupy indexes 1 to 25 and the 26-element arrays hold
		// at most 25.
		m_TableCount++;
		if (m_TableCount < 26)
		{
			m_Radius[m_TableCount] = Radius;
			m_Angle[m_TableCount] = Angle;
			m_FlatLength[m_TableCount] = Length;
		}
		else
		{
			// Once the table is full, further entries are dropped silently and the count stays at
			// 25.
			m_TableCount = 25;
		}
	}

	public double GetValueFromTable(ref double R, ref double A)
	{
		short i;
		double dR;
		double dA;

		// The first entry within tolerance on both radius and angle wins, so order of AddEntry
		// calls matters for near-duplicates.
		for (i = 1; i <= m_TableCount; i++)
		{
			dR = Math.Abs(R - m_Radius[i]);
			dA = Math.Abs(A - m_Angle[i]);

			if (dR <= ModConvert.gTol & dA <= ModConvert.gTol)
			{
				return m_FlatLength[i];
			}
		}
		// -1 signals that no entry matched.
		return -1.0;
	}
}
