''' <summary>The related products of the product on the details page, priced in the session's currency.</summary>
Public Class UserControls_RelatedProducts
    Inherits System.Web.UI.UserControl

    Protected WithEvents rRelatedProducts As Repeater

    ' -1 while the products are not read, or could not be read.
    Public Property ProductsCount As Integer = -1

    Private _products As ICollection(Of LanvoLin.Data.Product)

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _products = LanvoLin.Core.ProductService.GetRelatedProducts(Request("ProductID"), Session("OfferListID"))
        If _products IsNot Nothing Then ProductsCount = _products.Count
    End Sub

    ' Bound late, so the prices follow a currency chosen in this request.
    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        rRelatedProducts.DataSource = _products
        rRelatedProducts.DataBind()
    End Sub

    Protected Function RenderProduct(ByVal dataItem As Object) As String
        Dim p As LanvoLin.Data.Product = dataItem
        Dim link As String = "Details.aspx?ProductID=" & p.Id
        Dim picture As String = ""
        If Not String.IsNullOrEmpty(p.Photo) Then picture = String.Format("<a href=""{0}""><img border=""0"" src=""{1}"" alt=""{2}"" /></a><br />", link, If(p.Photo.Contains("http"), p.Photo, LanvoLin.Core.FilePath.Images.GetImageProductPath() & p.Photo & "_xsmall.jpg"), p.Name)
        Return String.Format("{0}<a href=""{1}"">{2}</a><br />{3}<br /><a href=""{1}"">{4}</a>", picture, link, p.Name, Catalog.GetStringPrice(p.Offers(0).Price, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"), p.Discount), Resources.Resource.Client_UserControls_RelatedProducts_Details)
    End Function

End Class
