' Declares a late-bound COM dispatch interface that pairs each sensor query with a companion Args
' function; results come back through ByRef parameters, and each function also returns an Integer.
Imports System.Runtime.InteropServices

<Guid("B21E0E01-C82A-45ac-9F16-9A55683460D1"),
InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
Public Interface _UserSensor
#Region "Cost Sensor"
    ''' <summary>
    ''' Late-bound COM callers can bind by these dispatch IDs, so renumbering them breaks existing
    ''' clients.
    ''' </summary>
    <DispId(1)>
    Function CostSensorFunctionArgs() As Integer

    <DispId(2)>
    Function CostSensor(ByRef CostValue As Double) As Integer
#End Region

#Region "Distance Sensor"
    <DispId(3)>
    Function MeasureDistFunctionArgs(ByRef aTypes() As Integer, ByRef aPrompts() As String) As Integer

    <DispId(4)>
    Function MeasureDist(ByRef objPart1 As Object, ByRef objPart2 As Object, ByRef MinDist As Double) As Integer
#End Region

#Region "Mass Sensor"
    <DispId(5)>
    Function GetMassFunctionArgs() As Integer

    <DispId(6)>
    Function GetMass(ByRef MassofPart As Double) As Integer
#End Region

End Interface
