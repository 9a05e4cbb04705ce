' Plain data holder for one catalog entry, including how many children it has.
Namespace Data
Public Class CatalogItem
    Public Property Id() As String
    Public Property Name() As String
    Public Property Type() As Integer
    Public Property ChildCount As Integer
End Class
End Namespace
