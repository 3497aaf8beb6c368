''' <summary>
''' Holds the version, size and name of one weldment document and reports its type as the weldment
''' member of DocumentTypes. It creates its lists of failed and warned items the first time they are
''' read.
''' </summary>
Friend Class clsWeldmentDocument
    Public SolidEdgeVersion As Integer
    Public DocumentSize As Integer
    Public Name As String

    Private mvarFailedItems As clsFailedItems
    Private mvarWarnedItems As clsWarnedItems

    Public ReadOnly Property DocumentType() As DocumentTypes
        Get
            DocumentType = DocumentTypes.typWeldmentDocument
        End Get
    End Property

    ''' <summary>
    ''' Both item lists are built on first read, so a weldment with no entries never allocates them
    ''' and callers always get an object back.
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
