Namespace Configuration
    ''' <summary>
    ''' Yahoo! Shopping: tab-separated product list.
    ''' </summary>
    Public Class ExportFeedModuleYahooShopping
        Inherits ExportFeedModule

        Protected Overrides ReadOnly Property ModuleName As String
            Get
                Return "YahooShopping"
            End Get
        End Property

        Public Overrides Function GetExportFeedString() As String
            Return GetTextFeed(vbTab, {"code", "name", "description", "price", "product-url", "image-url", "merchant-category"}, _
                               Function(p) {p.Id, p.Name, Description(p), Price(p), ProductUrl(p), PictureUrl(p), CategoryName(p)})
        End Function

    End Class
End Namespace
