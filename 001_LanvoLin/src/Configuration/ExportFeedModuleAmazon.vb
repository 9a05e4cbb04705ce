Namespace Configuration
    ''' <summary>
    ''' Amazon Product Ads: tab-separated product list.
    ''' </summary>
    Public Class ExportFeedModuleAmazon
        Inherits ExportFeedModule

        Protected Overrides ReadOnly Property ModuleName As String
            Get
                Return "Amazon"
            End Get
        End Property

        Public Overrides Function GetExportFeedString() As String
            Return GetTextFeed(vbTab, {"Category", "Title", "Link", "SKU", "Price", "Image", "Description"}, _
                               Function(p) {CategoryName(p), p.Name, ProductUrl(p), p.Id, Price(p), PictureUrl(p), Description(p)})
        End Function

    End Class
End Namespace
