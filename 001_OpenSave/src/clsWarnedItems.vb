''' <summary>
''' Keeps an ordered list of clsItem objects, each created by Add from a name, and exposes them by
''' position and by count.
''' </summary>
Friend Class clsWarnedItems
    Private mCol As New Collection
#Region "Add method."

    Public Function Add(ByRef Name As String) As clsItem
        'create the new object
        Dim objNewMember As clsItem
        objNewMember = New clsItem

        objNewMember.Name = Name

        ' Added without a key, so duplicate names are allowed and items are reached by 1-based
        ' position in the Collection.
        mCol.Add(objNewMember)
        'return the object created
        Add = objNewMember
        objNewMember = Nothing
    End Function
#End Region

#Region "Item property."

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsItem
        Get
            Item = CType(mCol.Item(vntIndexKey), clsItem)
        End Get
    End Property
#End Region

#Region "Count property."

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property
#End Region
End Class
