Imports System.Runtime.InteropServices
Imports MouseEvents
Imports MyMessageFilter
Imports Xunit

Public Class MessageFilterTests
    ' Reads and sets the filter the native stand-in holds, as a caller of ole32 would.
    <DllImport("Ole32.dll")> _
    Private Shared Function CoRegisterMessageFilter(ByVal newFilter As IOleMessageFilter, <Out()> ByRef oldFilter As IOleMessageFilter) As Integer
    End Function

    <Fact>
    Public Sub RegisterThenRevokeGivesBackTheFilterThatWasThere()
        Dim before As IOleMessageFilter = New MessageFilter()
        CoRegisterMessageFilter(before, Nothing)
        MessageFilter.Register()
        Dim during As IOleMessageFilter = Nothing
        CoRegisterMessageFilter(Nothing, during)
        CoRegisterMessageFilter(during, Nothing)
        MessageFilter.Revoke()
        Dim after As IOleMessageFilter = Nothing
        CoRegisterMessageFilter(Nothing, after)
        Assert.IsType(Of MessageFilter)(during)
        Assert.NotSame(before, during)
        Assert.Same(before, after)
    End Sub

    <Fact>
    Public Sub BusyRejectionIsRetriedAfterAShortWait()
        Dim filter As IOleMessageFilter = New MessageFilter()
        Assert.Equal(100, filter.RetryRejectedCall(IntPtr.Zero, 0, 2))
    End Sub

    <Fact>
    Public Sub OtherRejectionCancelsTheCall()
        Dim filter As IOleMessageFilter = New MessageFilter()
        Assert.Equal(-1, filter.RetryRejectedCall(IntPtr.Zero, 0, 1))
    End Sub
End Class
