''' <summary>
''' The failed features of a document: the same list as clsWarnedItems.
''' </summary>
Friend Class clsFailedItems
    Inherits clsWarnedItems
End Class
