' Declares the IDispatch interface that TABLEPZL implements; the fixed DispIds 1 and 2 let
' late-bound COM callers reach PZLFunctionArgs and PZL.
Imports System.Runtime.InteropServices

Namespace ISOTable
<Guid("773DA145-E556-42ea-87E3-3EAD6F72EC8E"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface _TABLEPZL
    <DispId(1)> _
    Function PZLFunctionArgs() As Integer
    <DispId(2)> _
    Function PZL(ByRef Feature As Object, ByRef Thickness As Double, ByRef Radius As Double, ByRef SweepAngle As Double, ByRef Material As String, ByRef NF As Double) As Double

End Interface

End Namespace
