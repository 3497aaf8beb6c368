Option Strict On
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports MouseEvents

Namespace Global.MyMessageFilter

    ''' <summary>
    ''' The OLE message filter that 001, 016 and 019 register before they talk to the CAD and revoke after.
    ''' </summary>
    Public Class MessageFilter
        Implements IOleMessageFilter

        Private Const SERVERCALL_ISHANDLED As Integer = 0
        Private Const SERVERCALL_RETRYLATER As Integer = 2
        Private Const PENDINGMSG_WAITDEFPROCESS As Integer = 2

        Private Shared oldFilter As IOleMessageFilter

        <DllImport("Ole32.dll")> _
        Private Shared Function CoRegisterMessageFilter(ByVal newFilter As IOleMessageFilter, <Out()> ByRef oldFilter As IOleMessageFilter) As Integer
        End Function

        Public Shared Sub Register()
            CoRegisterMessageFilter(New MessageFilter(), oldFilter)
        End Sub

        Public Shared Sub Revoke()
            CoRegisterMessageFilter(oldFilter, Nothing)
            oldFilter = Nothing
        End Sub

        Private Function HandleInComingCall(ByVal dwCallType As Integer, ByVal hTaskCaller As IntPtr, ByVal dwTickCount As Integer, ByVal lpInterfaceInfo As IntPtr) As Integer Implements IOleMessageFilter.HandleInComingCall
            Return SERVERCALL_ISHANDLED
        End Function

        Private Function RetryRejectedCall(ByVal hTaskCallee As IntPtr, ByVal dwTickCount As Integer, ByVal dwRejectType As Integer) As Integer Implements IOleMessageFilter.RetryRejectedCall
            ' Busy: retry after 100 ms. Any other rejection: cancel the call.
            If dwRejectType = SERVERCALL_RETRYLATER Then Return 100
            Return -1
        End Function

        Private Function MessagePending(ByVal hTaskCallee As IntPtr, ByVal dwTickCount As Integer, ByVal dwPendingType As Integer) As Integer Implements IOleMessageFilter.MessagePending
            Return PENDINGMSG_WAITDEFPROCESS
        End Function

    End Class

End Namespace
