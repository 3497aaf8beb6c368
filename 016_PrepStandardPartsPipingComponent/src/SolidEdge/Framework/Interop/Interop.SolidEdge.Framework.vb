' Declares, as an embedded IDispatch interop interface, the subset of the Solid Edge Application
' object that the program calls. Module1 uses RegistryPath and GetGlobalParameter.
Option Explicit On
Option Strict On

Imports System
Imports System.Runtime.InteropServices

Namespace SolidEdge.Framework.Interop

    ''' <summary>
    ''' Because the interface is IDispatch, calls are bound by DispId rather than declaration order,
    ''' so each DispId must match the type library.
    ''' </summary>
    <ComImport(), Guid("DED89DB0-45B6-11CE-B307-0800363A1E02"), TypeIdentifier(), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> _
    Public Interface Application

#Region " Properties "

        <DispId(129)> _
        ReadOnly Property RegistryPath() As <MarshalAs(UnmanagedType.BStr)> String

        <DispId(2)> _
        ReadOnly Property ActiveDocument() As <MarshalAs(UnmanagedType.IDispatch)> Object

        <DispId(46)> _
        Property StatusBar() As <MarshalAs(UnmanagedType.BStr)> String

#End Region

#Region " Methods "

        <DispId(94), PreserveSig()> Sub DoIdle()

        <DispId(76)> _
        ReadOnly Property ActiveDocumentType() As DocumentTypeConstants

        <DispId(78), PreserveSig()> _
        Function CreateCommand(<[In]()> ByVal CmdFlags As Integer) As <MarshalAs(UnmanagedType.Interface)> Command

        ''' <summary>
        ''' Value is marshalled as a VARIANT in both directions. Module1 passes an Integer and reads
        ''' back the overwritten value.
        ''' </summary>
        <DispId(83), PreserveSig()> _
        Sub GetGlobalParameter(<[In]()> ByVal Parameter As ApplicationGlobalConstants, <[In](), Out(), MarshalAs(UnmanagedType.Struct)> ByRef Value As Object)

#End Region

    End Interface

End Namespace
