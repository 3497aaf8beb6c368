' Declares the COM message-filter interface for managed code to implement, so COM can consult it
' about incoming, rejected and pending calls.
Option Strict On
Option Explicit On
Imports System
Imports System.Runtime.InteropServices

''' <summary>
''' InterfaceIsIUnknown exposes these members only through the vtable, so their order must match the
''' native interface.
''' </summary>
<ComImport()> _
<Guid("00000016-0000-0000-C000-000000000046")> _
<InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Friend Interface IOleMessageFilter

    ''' <summary>
    ''' PreserveSig passes each integer return straight back to COM rather than turning it into
    ''' exceptions.
    ''' </summary>
    <PreserveSig()> _
    Function HandleInComingCall( _
      ByVal dwCallType As Integer, _
      ByVal hTaskCaller As IntPtr, _
      ByVal dwTickCount As Integer, _
      ByVal lpInterfaceInfo As IntPtr) As Integer

    <PreserveSig()> _
    Function RetryRejectedCall( _
      ByVal hTaskCallee As IntPtr, _
      ByVal dwTickCount As Integer, _
      ByVal dwRejectType As Integer) As Integer

    <PreserveSig()> _
    Function MessagePending( _
      ByVal hTaskCallee As IntPtr, _
      ByVal dwTickCount As Integer, _
      ByVal dwPendingType As Integer) As Integer

End Interface
