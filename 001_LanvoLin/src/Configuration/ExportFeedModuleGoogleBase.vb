Namespace Configuration
    ''' <summary>
    ''' Google Base: RSS 2.0 with the DatafeedTitle and DatafeedDescription settings and one item
    ''' per product with the g: fields id, price, image_link and condition.
    ''' </summary>
    Public Class ExportFeedModuleGoogleBase
        Inherits ExportFeedModule

        Protected Overrides ReadOnly Property ModuleName As String
            Get
                Return "GoogleBase"
            End Get
        End Property

        Public Overrides Function GetExportFeedString() As String
            Dim doc = <?xml version="1.0" encoding="utf-8"?>
                      <rss version="2.0" xmlns:g="http://base.google.com/ns/1.0">
                          <channel>
                              <title><%= Setting("DatafeedTitle") %></title>
                              <link><%= SiteUrl() %></link>
                              <description><%= Setting("DatafeedDescription") %></description>
                              <%= From p In GetProducts() Select
                                  <item xmlns:g="http://base.google.com/ns/1.0">
                                      <title><%= p.Name %></title>
                                      <link><%= ProductUrl(p) %></link>
                                      <description><%= Description(p) %></description>
                                      <g:id><%= p.Id %></g:id>
                                      <g:price><%= Price(p) & " " & CurrencyCode %></g:price>
                                      <g:image_link><%= PictureUrl(p) %></g:image_link>
                                      <g:condition>new</g:condition>
                                  </item> %>
                          </channel>
                      </rss>
            Return doc.Declaration.ToString() & vbCrLf & doc.ToString(System.Xml.Linq.SaveOptions.OmitDuplicateNamespaces)
        End Function

    End Class
End Namespace
