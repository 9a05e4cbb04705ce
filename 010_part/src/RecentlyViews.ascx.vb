Public Class UserControls_RecentlyViews
    Inherits System.Web.UI.UserControl

    Protected WithEvents rRecentlyViews As Repeater

    ' The block sits on every page through the master, so it records the product that the details page shows.
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim records As List(Of RecentlyViewRecord) = Session("RecentlyViews")
        If records Is Nothing Then
            records = New List(Of RecentlyViewRecord)
            Session("RecentlyViews") = records
        End If

        Dim productId As String = Request.QueryString("ProductID")
        If Request.Path.EndsWith("/Details.aspx", StringComparison.OrdinalIgnoreCase) AndAlso Not String.IsNullOrEmpty(productId) Then
            Try
                Dim product As LanvoLin.Data.Product = LanvoLin.Core.ProductService.GetProductById(productId)
                If product IsNot Nothing Then
                    records.RemoveAll(Function(r) r.ProductID = productId)
                    Dim record As New RecentlyViewRecord
                    record.ProductID = productId
                    record.Name = product.Name
                    record.Discount = product.Discount
                    If Not String.IsNullOrEmpty(product.Photo) Then record.ImgPath = LanvoLin.Core.FilePath.Images.GetImageProductPath() & product.Photo & "_xsmall.jpg"
                    Dim offer As LanvoLin.Data.Offer = LanvoLin.Core.ProductService.GetOffer(productId, Session("OfferListID"))
                    If offer IsNot Nothing Then record.Price = offer.Price
                    records.Insert(0, record)
                    If records.Count > 5 Then records.RemoveRange(5, records.Count - 5)
                End If
            Catch ex As Exception
                LanvoLin.Core.Debug.LogError(ex, productId)
            End Try
        End If

        rRecentlyViews.DataSource = records
        rRecentlyViews.DataBind()
    End Sub

    Protected Function RenderRecord(ByVal dataItem As Object) As String
        Dim item As RecentlyViewRecord = dataItem
        Dim picture As String = ""
        If Not String.IsNullOrEmpty(item.ImgPath) Then picture = String.Format("<img border=""0"" src=""{0}"" alt=""{1}"" /><br />", item.ImgPath, item.Name)
        Return picture & Catalog.GetStringPrice(item.Price, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"), item.Discount)
    End Function

End Class
