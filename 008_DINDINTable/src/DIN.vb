' Exposes a COM-callable calculator that returns a bend's arc length from radius, thickness and
' angle, using a neutral-axis factor chosen from the radius-to-thickness ratio. Shared
' registration hooks add and remove the class's CLSID registry entries, and the dispatch interface
' fixes the DispIds that callers bind to.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

<ProgId("DIN.PZL")> <ClassInterface(ClassInterfaceType.None)> <Guid("4581135B-2531-4c0d-BA8D-62A60B0712D1")> Public Class PzlCalculator : Implements _DINTable

    Public Function PZLFunctionArgs() As Integer Implements _DINTable.PZLFunctionArgs

        PZLFunctionArgs = 0

    End Function

    Public Function PZL(ByRef Feature As Object, ByRef Thickness As Double, ByRef Radius As Double, ByRef Angle As Double, ByRef Material As String, ByRef NF As Double) As Double Implements _DINTable.PZL

        On Error Resume Next

        'Радиус большой кривизны г = 0.65 + 0.5*lg(R/t)
        PZL = 0.5
        On Error GoTo ErrorHandler
        Dim lladk As Double
        ' A near-zero radius or a ratio above 5 uses factor 1, which places the neutral axis at
        ' mid-thickness.
        If Radius <= 0.00001 Then
            lladk = 1
        Else
            If Radius / Thickness > 5 Then
                lladk = 1
            Else
                ' Base-10 log by change of base, e.g. R=2, t=2 gives 0.65, so the result is (2 +
                ' 2*0.65*0.5)*Angle = 2.65*Angle.
                lladk = 0.65 + 0.5 * System.Math.Log(Radius / Thickness) / System.Math.Log(10)
            End If
        End If
        PZL = (Radius + Thickness * lladk * 0.5) * Angle
        On Error GoTo 0
        Exit Function
ErrorHandler:
        Err.Clear()
        ' Any runtime error in the calculation falls back to a fixed offset of 0.33 of thickness.
        PZL = (Radius + Thickness * 0.33) * Angle

    End Function

    <ComRegisterFunction()> Public Shared Sub RegisterFunction(ByVal t As System.Type)

        Dim keyCls As RegistryKey = Registry.ClassesRoot.CreateSubKey("CLSID\{" + t.GUID.ToString + "}")

        ' Now create a createsubkey for the categories implemented.
        If Not keyCls Is Nothing Then
            With keyCls
                .CreateSubKey("Implemented Categories\{40FC6ED5-2438-11CF-A3DB-080036F12502}").Close()

                ' And close.
                .Close()
            End With
        End If

    End Sub

    <ComUnregisterFunction()> Public Shared Sub UnregisterFunction(ByVal t As System.Type)

        ' Removes the whole CLSID key, including the category subkey added at registration.
        Registry.ClassesRoot.DeleteSubKeyTree("CLSID\{" & t.GUID.ToString & "}")

    End Sub

End Class
''' <summary>
''' Late-bound clients call through IDispatch, so these DispIds must stay stable.
''' </summary>
<Guid("60A8082C-3AD7-4dea-BB8D-0C4CFD0E7CBA"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> Public Interface _DINTable

    <DispId(1)> Function PZLFunctionArgs() As Integer
    <DispId(2)> Function PZL(ByRef Feature As Object, ByRef Thickness As Double, ByRef Radius As Double, ByRef SweepAngle As Double, ByRef Material As String, ByRef NF As Double) As Double

End Interface
