Public Class UserControls_ShoppingCart
    Inherits System.Web.UI.UserControl

    ' Raised when a line is removed here; the master page passes it on as ShoppingCartChanged.
    Public Event Changed As EventHandler

    Protected WithEvents rCart As Repeater
    Protected WithEvents lblEmpty As Label
    Protected WithEvents pnlTotal As Panel
    Protected WithEvents pnlDiscount As Panel
    Protected WithEvents lblDiscount As Label
    Protected WithEvents lblTotal As Label

    Public Sub UpdateCart()
        Dim table As Basket.BasketDataTable = Session("Basket")
        rCart.DataSource = table
        rCart.DataBind()
        rCart.Visible = table.Rows.Count > 0
        lblEmpty.Visible = Not rCart.Visible
        pnlTotal.Visible = rCart.Visible

        Dim price As Decimal = New LanvoLin.ShoppingCart(table).TotalPrice
        Dim disPrice As Decimal = PriceRangeDiscount.GetDiscount(Session("OrderPriceDiscount"), price)
        pnlDiscount.Visible = disPrice > 0
        If disPrice > 0 Then lblDiscount.Text = Catalog.GetStringDiscountPercent(price, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"), disPrice, True)
        lblTotal.Text = Catalog.GetStringPrice(price, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"), disPrice)
    End Sub

    Protected Function GetSum(ByVal dataItem As Object) As String
        Return Catalog.GetStringPrice(dataItem("Price"), Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"), 0, dataItem("Amount"))
    End Function

    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        UpdateCart()
    End Sub

    Protected Sub rCart_ItemCommand(ByVal source As Object, ByVal e As RepeaterCommandEventArgs) Handles rCart.ItemCommand
        Dim cart As New LanvoLin.ShoppingCart(Session("Basket"))
        Dim item As Basket.BasketRow = cart.Data.Rows(e.Item.ItemIndex)
        If Session("Customer") IsNot Nothing Then
            cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, item.ProductID, "0", item.SelectedOptions)
        End If
        item.Delete()
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

End Class
