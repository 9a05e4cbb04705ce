Namespace Configuration
    ''' <summary>
    ''' Yandex.Market YML: the shop, its currency, the products' categories and one offer per
    ''' product.
    ''' </summary>
    Public Class ExportFeedModuleYandex
        Inherits ExportFeedModule

        Protected Overrides ReadOnly Property ModuleName As String
            Get
                Return "YandexMarket"
            End Get
        End Property

        Public Overrides Function GetExportFeedString() As String
            Dim products = GetProducts()
            Dim categories = From id In products.Select(Function(p) p.ParentCategory).Distinct() Let c = Catalog.GetCategory(id) Where c IsNot Nothing Select c
            Dim salesNotes As String = Setting("SalesNotes")
            Dim doc = <?xml version="1.0" encoding="utf-8"?>
                      <yml_catalog date=<%= Date.Now.ToString("yyyy-MM-dd HH:mm", System.Globalization.CultureInfo.InvariantCulture) %>>
                          <shop>
                              <name><%= Settings.GetShopName() %></name>
                              <company><%= Settings.GetShopName() %></company>
                              <url><%= SiteUrl() %></url>
                              <currencies>
                                  <currency id=<%= CurrencyCode %> rate="1"/>
                              </currencies>
                              <categories>
                                  <%= From c In categories Select <category id=<%= c.ID %>><%= c.Name %></category> %>
                              </categories>
                              <offers>
                                  <%= From p In products Select
                                      <offer id=<%= p.Id %> available="true">
                                          <url><%= ProductUrl(p) %></url>
                                          <price><%= Price(p) %></price>
                                          <currencyId><%= CurrencyCode %></currencyId>
                                          <categoryId><%= p.ParentCategory %></categoryId>
                                          <%= If(PictureUrl(p) = "", Nothing, <picture><%= PictureUrl(p) %></picture>) %>
                                          <name><%= p.Name %></name>
                                          <description><%= Description(p) %></description>
                                          <%= If(String.IsNullOrEmpty(salesNotes), Nothing, <sales_notes><%= salesNotes %></sales_notes>) %>
                                      </offer> %>
                              </offers>
                          </shop>
                      </yml_catalog>
            Return doc.Declaration.ToString() & vbCrLf & doc.ToString()
        End Function

    End Class
End Namespace
