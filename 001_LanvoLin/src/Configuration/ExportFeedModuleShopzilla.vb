Namespace Configuration
    ''' <summary>
    ''' Shopzilla: tab-separated product list.
    ''' </summary>
    Public Class ExportFeedModuleShopzilla
        Inherits ExportFeedModule

        Protected Overrides ReadOnly Property ModuleName As String
            Get
                Return "Shopzilla"
            End Get
        End Property

        Public Overrides Function GetExportFeedString() As String
            Return GetTextFeed(vbTab, {"Category", "Title", "Product Description", "Link", "Image", "SKU", "Price"}, _
                               Function(p) {CategoryName(p), p.Name, Description(p), ProductUrl(p), PictureUrl(p), p.Id, Price(p)})
        End Function

    End Class
End Namespace
