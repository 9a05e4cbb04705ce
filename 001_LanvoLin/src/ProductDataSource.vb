' Adapts ProductService to flat-parameter calls that read, insert and update a product together
' with its single offer, its special-offer membership and its page meta data. Update loads the
' stored product, overwrites its fields and saves it. Insert builds a new product and saves it
' before it changes special-offer membership. The offer-related calls all use the literal offer
' list 6, in GetOffer, GetProductById and OfferListId, so those places must change together.
Imports LanvoLin.Core
Imports LanvoLin.Data

Public Class ProductDataSource

    ''' <summary>
    ''' A null id returns Nothing without calling the service; an empty string is still passed
    ''' through.
    ''' </summary>
    Public Function GetProduct(ByVal id As String) As Product
        Dim item As Product
        If id IsNot Nothing Then
            item = ProductService.GetProductById(id)
        Else
            item = Nothing
        End If
        Return item
    End Function

    Public Function GetOffer(ByVal id As String) As Offer
        Return ProductService.GetOffer(id, 6)
    End Function

    Public Sub UpdateProduct(ByVal Id As String, ByVal ParentCategoryId As String, ByVal ArtNo As String, ByVal Name As String, ByVal SortOrder As Integer, ByVal Enabled As Boolean, ByVal Size As String, ByVal Weight As Double, ByVal ShippingPrice As Decimal, ByVal IsSpecialOffer As Boolean, ByVal ShowRating As Boolean, ByVal EnabledRating As Boolean, ByVal price As Decimal, ByVal amount As Integer, ByVal unit As String, ByVal description As String, ByVal briefDescription As String, ByVal discount As Double, ByVal title As String, ByVal metaKeywords As String, ByVal metaDescription As String)
        ' Expects an existing product with at least one offer, because its fields and Offers(0)
        ' are written without checks.
        Dim item As Product = ProductService.GetProductById(Id, 6)
        ' Unlike InsertProduct, an empty ArtNo is stored here as the empty string rather than as
        ' Nothing.
        item.ArtNo = ArtNo
        item.ParentCategory = ParentCategoryId
        item.Name = Name
        item.SortOrder = SortOrder
        item.Enabled = Enabled
        item.Size = Size
        item.Weight = Weight
        item.ShippingPrice = ShippingPrice
        ' Special-offer membership is written at once through the service with no sort order, so
        ' it changes even if the later UpdateProductById fails.
        Dim specialOfferOrder As Integer? = Nothing
        If IsSpecialOffer Then
            ProductService.MakeSpecialOffer(item.Id, specialOfferOrder)
        Else
            ProductService.DeleteFromSpecialOffer(item.Id)
        End If
        item.ShowRating = ShowRating
        item.EnabledRating = EnabledRating
        item.Description = description
        item.BriefDescription = briefDescription
        item.Discount = discount
        item.Offers(0).Price = price
        item.Offers(0).Amount = amount
        item.Offers(0).Unit = unit
        ' A product without page meta gets a new MetaInfo, so the three meta fields always have an
        ' object to hold them.
        If item.PageMeta Is Nothing Then
            item.PageMeta = New MetaInfo()
        End If
        item.PageMeta.Title = title
        item.PageMeta.MetaKeywords = metaKeywords
        item.PageMeta.MetaDescription = metaDescription
        ProductService.UpdateProductById(item)
    End Sub

    Public Sub InsertProduct(ByVal ParentCategoryId As String, ByVal ArtNo As String, ByVal Name As String, ByVal SortOrder As Integer, ByVal Enabled As Boolean, ByVal Size As String, ByVal Weight As Double, ByVal ShippingPrice As Decimal, ByVal IsSpecialOffer As Boolean, ByVal ShowRating As Boolean, ByVal EnabledRating As Boolean, ByVal price As Decimal, ByVal amount As Integer, ByVal unit As String, ByVal description As String, ByVal briefDescription As String, ByVal discount As Double, ByVal title As String, ByVal metaKeywords As String, ByVal metaDescription As String, ByRef Id As String)
        Dim item As New Product()
        item.ParentCategory = ParentCategoryId
        item.ArtNo = If(String.IsNullOrEmpty(ArtNo), Nothing, ArtNo)
        item.Name = Name
        item.SortOrder = SortOrder
        item.Enabled = Enabled
        item.Size = Size
        item.Weight = Weight
        item.ShippingPrice = ShippingPrice
        item.ShowRating = ShowRating
        item.EnabledRating = EnabledRating
        item.Description = description
        item.BriefDescription = briefDescription
        item.Discount = discount
        item.Offers = New List(Of Offer)()
        item.Offers.Add(New Offer())
        item.Offers(0).OfferListId = 6
        item.Offers(0).Price = price
        item.Offers(0).Amount = amount
        item.Offers(0).Unit = unit
        If item.PageMeta Is Nothing Then
            item.PageMeta = New MetaInfo()
        End If
        item.PageMeta.Title = title
        item.PageMeta.MetaKeywords = metaKeywords
        item.PageMeta.MetaDescription = metaDescription
        ProductService.AddProduct(item)
        ' Runs after AddProduct and uses item.Id as it stands at that point; the same value is
        ' handed back through the ByRef Id. An unchecked IsSpecialOffer removes any membership.
        Dim specialOfferOrder As Integer? = Nothing
        If IsSpecialOffer Then
            ProductService.MakeSpecialOffer(item.Id, specialOfferOrder)
        Else
            ProductService.DeleteFromSpecialOffer(item.Id)
        End If
        Id = item.Id
    End Sub

End Class
