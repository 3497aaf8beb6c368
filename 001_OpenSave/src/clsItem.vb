Friend Class clsItem
    Public Name As String
End Class
