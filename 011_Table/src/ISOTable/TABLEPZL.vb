' Supplies a COM-visible length calculator. PZL converts metric thickness, radius and a radian
' sweep angle to inches and degrees. It then looks up a tabulated length for the matching
' thickness and radius, and otherwise computes an arc length on an offset radius. The constructor
' fills a collection of TableDef objects, and SetCurrentTable picks one and caches it with its
' thickness between calls.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Namespace ISOTable
<Guid("885C7D03-24BD-454a-83C1-2146E09ED38C"), ClassInterface(ClassInterfaceType.None), ProgId("TABLE.PZL")> _
Public Class TABLEPZL
    Implements _TABLEPZL

    Private m_Tables As Collection
    Private m_CurrentThickness As Double
    Private m_CurrentTable As Object

    Public Sub New()
        Dim tmpObj As Object

        m_Tables = New Collection
        m_CurrentThickness = 0
        m_CurrentTable = Nothing

        ' Six thickness tables in inches, each keyed by radius at 90 degrees. A length of -1 marks
        ' a pair with no tabulated value, which sends PZL to its formula. The thicknesses are far
        ' enough apart that at most one matches within gTol.
        tmpObj = New TableDef
        tmpObj.Thickness = 0.016
        tmpObj.AddEntry(0.031, 90, -1)
        tmpObj.AddEntry(0.047, 90, -1)
        tmpObj.AddEntry(0.062, 90, -1)
        tmpObj.AddEntry(0.094, 90, 0.156)
        m_Tables.Add(tmpObj)

        tmpObj = New TableDef
        tmpObj.Thickness = 0.031
        tmpObj.AddEntry(0.031, 90, -1)
        tmpObj.AddEntry(0.047, 90, 0.091)
        tmpObj.AddEntry(0.062, 90, 0.115)
        tmpObj.AddEntry(0.094, 90, 0.164)
        m_Tables.Add(tmpObj)

        tmpObj = New TableDef
        tmpObj.Thickness = 0.047
        tmpObj.AddEntry(0.031, 90, 0.075)
        tmpObj.AddEntry(0.047, 90, 0.1)
        tmpObj.AddEntry(0.062, 90, 0.124)
        tmpObj.AddEntry(0.094, 90, 0.173)
        m_Tables.Add(tmpObj)

        tmpObj = New TableDef
        tmpObj.Thickness = 0.062
        tmpObj.AddEntry(0.031, 90, 0.083)
        tmpObj.AddEntry(0.047, 90, 0.108)
        tmpObj.AddEntry(0.062, 90, 0.132)
        tmpObj.AddEntry(0.094, 90, 0.181)
        tmpObj.AddEntry(0.1, 90, 0.2)
        m_Tables.Add(tmpObj)

        tmpObj = New TableDef
        tmpObj.Thickness = 0.078
        tmpObj.AddEntry(0.031, 90, 0.092)
        tmpObj.AddEntry(0.047, 90, 0.117)
        tmpObj.AddEntry(0.062, 90, 0.141)
        tmpObj.AddEntry(0.094, 90, 0.19)
        m_Tables.Add(tmpObj)

        tmpObj = New TableDef
        tmpObj.Thickness = 0.094
        tmpObj.AddEntry(0.031, 90, 0.101)
        tmpObj.AddEntry(0.047, 90, 0.126)
        tmpObj.AddEntry(0.062, 90, 0.15)
        tmpObj.AddEntry(0.094, 90, 0.199)
        m_Tables.Add(tmpObj)

        tmpObj = Nothing
    End Sub

    Public Function PZLFunctionArgs() As Integer Implements _TABLEPZL.PZLFunctionArgs
        PZLFunctionArgs = 0
    End Function
    Public Function PZL(ByRef Feature As Object, ByRef Thickness As Double, ByRef Radius As Double, ByRef SweepAngle As Double, ByRef Material As String, ByRef NF As Double) As Double Implements _TABLEPZL.PZL

        On Error Resume Next

        Dim Angle As Double
        Dim fctr As Double
        ' Any runtime error after this point, including a failed late-bound call, jumps to
        ' BarDimension.
        On Error GoTo BarDimension
        Dim R As Double
        R = MtoI(Radius)
        Dim tmp As Double
        Dim thk As Double
        thk = MtoI(Thickness)
        Angle = RtoD(SweepAngle)

        ' The table is searched again only when the thickness differs exactly from the cached one.
        ' Example: inputs of 0.0015748 m and 0.0023876 m become 0.062 and 0.094 in, and at 90
        ' degrees the table gives 0.181 in, returned as about 0.0045974 m.
        If m_CurrentThickness <> thk Then
            SetCurrentTable(thk)
        End If
        ' TypeName reports "Nothing" when SetCurrentTable found no table within tolerance.
        If TypeName(m_CurrentTable) <> "Nothing" Then
            tmp = m_CurrentTable.GetValueFromTable(R, Angle)
        Else
            tmp = -1
        End If

        If tmp >= 0 Then
            PZL = ItoM(tmp)
        Else
            ' Tiny radii and radius-to-thickness ratios above 5 use a factor of 1; the ratio is
            ' unitless, so metric inputs give the same result. Otherwise, for R 0.2 in and
            ' thickness 0.062 in, fctr is 0.65 + 0.5 × 0.509 ≈ 0.904.
            If R <= 0.0005 Then
                fctr = 1
            ElseIf Radius / Thickness > 5 Then
                fctr = 1
            Else
                fctr = 0.65 + 0.5 * Math.Log(R / m_CurrentThickness) / Math.Log(10)
            End If

            ' Arc length on R plus fctr times half the thickness: (0.2 + 0.028) × π × 90/180 ≈
            ' 0.358 in.
            PZL = ItoM((R + m_CurrentThickness * fctr / 2) * PI * Angle / 180)
        End If
        Exit Function
BarDimension:
        Err.Clear()
        ' Works directly on the metric inputs and the radian angle, with no unit conversion.
        PZL = (Radius + Thickness * 0.33) * SweepAngle
    End Function

    ''' <summary>
    ''' Scans the tables in order and keeps the first whose thickness is within gTol, or Nothing;
    ''' the thickness is cached either way.
    ''' </summary>
    Private Sub SetCurrentTable(ByRef thk As Double)
        m_CurrentThickness = thk

        For i As Int16 = 1 To m_Tables.Count
            If m_Tables.Item(i).ThicknessMatch(m_CurrentThickness) Then
                m_CurrentTable = m_Tables.Item(i)
                Exit Sub
            End If
        Next i
        m_CurrentTable = Nothing
    End Sub

#Region "COM Registration Functions"
    <ComRegisterFunction()> _
    Public Shared Sub RegisterFunction(ByVal t As Type)
        ' Adds an Implemented Categories subkey under the class's CLSID key; unregistration
        ' removes the whole CLSID tree.
        Dim key As RegistryKey = Registry.ClassesRoot.CreateSubKey( _
            "CLSID\{" & t.GUID.ToString() & "}")
        If Not key Is Nothing Then
            ' Add the CATID subkey.
            key.CreateSubKey("Implemented Categories\{40FC6ED5-2438-11CF-A3DB-080036F12502}").Close()
            key.Close()
        End If
    End Sub
    <ComUnregisterFunction()> _
    Public Shared Sub UnregisterFunction(ByVal t As Type)
        Registry.ClassesRoot.DeleteSubKeyTree( _
            "CLSID\{" & t.GUID.ToString() & "}")
    End Sub
#End Region
End Class
End Namespace
