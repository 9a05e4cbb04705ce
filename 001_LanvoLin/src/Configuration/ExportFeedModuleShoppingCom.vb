Namespace Configuration
    ''' <summary>
    ''' Shopping.com: comma-separated product list.
    ''' </summary>
    Public Class ExportFeedModuleShoppingCom
        Inherits ExportFeedModule

        Protected Overrides ReadOnly Property ModuleName As String
            Get
                Return "ShoppingCom"
            End Get
        End Property

        Public Overrides Function GetExportFeedString() As String
            Return GetTextFeed(",", {"Unique Merchant SKU", "Product Name", "Product URL", "Image URL", "Current Price", "Product Description", "Category"}, _
                               Function(p) {p.Id, p.Name, ProductUrl(p), PictureUrl(p), Price(p), Description(p), CategoryName(p)})
        End Function

    End Class
End Namespace
