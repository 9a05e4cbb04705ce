Namespace Configuration
    ''' <summary>
    ''' PriceGrabber: comma-separated product list.
    ''' </summary>
    Public Class ExportFeedModulePriceGrabber
        Inherits ExportFeedModule

        Protected Overrides ReadOnly Property ModuleName As String
            Get
                Return "PriceGrabber"
            End Get
        End Property

        Public Overrides Function GetExportFeedString() As String
            Return GetTextFeed(",", {"Retsku", "Product Title", "Detailed Description", "Categorization", "Product URL", "Primary Image URL", "Selling Price"}, _
                               Function(p) {p.Id, p.Name, Description(p), CategoryName(p), ProductUrl(p), PictureUrl(p), Price(p)})
        End Function

    End Class
End Namespace
