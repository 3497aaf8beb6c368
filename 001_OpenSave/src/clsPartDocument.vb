''' <summary>
''' Records measured results for one part document: version, size, recompute time, volume, centre of
''' gravity and a count of differing features. It also creates its lists of failed and warned items
''' the first time they are read. The centre of gravity is copied in and out through arrays indexed
''' 1 to 3, and it can be compared with a new reading within a fixed tolerance.
''' </summary>
Friend Class clsPartDocument
    Public SolidEdgeVersion As Integer
    Public DocumentSize As Integer
    Public RecomputeTime As Double
    Public Volume As Double
    Public Name As String
    Public FeaturesDifferentCount As Integer

    ''' <summary>
    ''' Declared with upper bound 3, so indices 0 to 3 exist, but only 1 to 3 are read or written.
    ''' </summary>
    Private mCenterOfGravity(3) As Double

    Private mvarFailedItems As clsFailedItems
    Private mvarWarnedItems As clsWarnedItems

    ''' <summary>
    ''' Copies elements 1 to 3 of the caller's array, so the caller passes an array with an upper
    ''' bound of at least 3.
    ''' </summary>
    Public Sub SetCenterOfGravity(ByRef CenterOfGravity() As Double)
        Dim j As Short

        For j = 1 To 3
            mCenterOfGravity(j) = CenterOfGravity(j)
        Next j
    End Sub

    Public Sub GetCenterOfGravity(ByRef CenterOfGravity() As Double)
        Dim j As Short

        For j = 1 To 3
            CenterOfGravity(j) = mCenterOfGravity(j)
        Next j
    End Sub

    ''' <summary>
    ''' Returns False at the first coordinate that differs by more than 1e-7; for example, a stored
    ''' 2.0 against a new 2.00000005 differs by 5e-8 and still counts as equal.
    ''' </summary>
    Public Function CompareCenterOfGravities(ByRef NewCenter() As Double) As Boolean
        Dim j As Short
        Dim dCompareVal As Double
        Dim bReturnVal As Boolean

        bReturnVal = True
        dCompareVal = 0.0000001

        For j = 1 To 3
            If System.Math.Abs(mCenterOfGravity(j) - NewCenter(j)) > dCompareVal Then
                bReturnVal = False
                Exit For
            End If
        Next j
        CompareCenterOfGravities = bReturnVal
    End Function

    Public ReadOnly Property DocumentType() As DocumentTypes
        Get
            DocumentType = DocumentTypes.typPartDocument
        End Get
    End Property

    ''' <summary>
    ''' Created on first access, so callers never receive Nothing and a document with no warnings
    ''' allocates no list.
    ''' </summary>
    Public ReadOnly Property WarnedItems() As clsWarnedItems
        Get
            If mvarWarnedItems Is Nothing Then
                mvarWarnedItems = New clsWarnedItems
            End If
            WarnedItems = mvarWarnedItems
        End Get
    End Property

    Public ReadOnly Property FailedItems() As clsFailedItems
        Get
            If mvarFailedItems Is Nothing Then
                mvarFailedItems = New clsFailedItems
            End If
            FailedItems = mvarFailedItems
        End Get
    End Property
End Class
