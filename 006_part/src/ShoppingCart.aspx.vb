' Shows the shopping basket kept in Session("Basket"), a Basket.BasketDataTable, as a DataList,
' with totals converted to the session's current currency and an order-price discount.
' UpdateBasket is the one refresh path. It runs on the first request, after every delete, amount
' change or clear, and when the master page raises the cart, currency or previous-basket events
' wired in Page_Init. Row changes are copied to the customer's temp cart only while
' Session("Customer") is set. When Settings.GetAmountLimitation is true, PreRender marks each row
' against its product's first offer amount, and the confirm button does not redirect while a row
' fails that check or fails to parse.
Imports System.Collections.Generic
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports System.Text
Imports LanvoLin.Controls
Imports LanvoLin.Core

Partial Public Class ShoppingCart
    Inherits System.Web.UI.Page


#Region "Controls"

    Protected WithEvents lblEmpty As Label
    Protected WithEvents Localize_Client_ShoppingCart_ProductsInBasket As Localize
    Protected WithEvents dvOrderMerged As HtmlControls.HtmlGenericControl
    Protected WithEvents lblClearBasket As LinkButton
    Protected WithEvents ConfirmButtonExtender2 As AjaxControlToolkit.ConfirmButtonExtender
    Protected WithEvents UpdateProgress1 As UpdateProgress
    Protected WithEvents DataListBasket As DataList
    Protected WithEvents btnConfirmOrder As SelnoviaButton
    Protected WithEvents lblTotalOrderPrice As Label
    Protected WithEvents lblOrderDiscount As Label
    Protected WithEvents discountRow As HtmlControls.HtmlTableRow
    Protected WithEvents lblTotalPrice As Label
    Protected WithEvents pnlSummary As Panel
    Protected WithEvents UpdatePanelBasket As UpdatePanel
    Protected WithEvents HyperLink1 As HyperLink
    Protected WithEvents PanelGoNext1 As Panel
    Protected WithEvents Localize1 As Localize
#End Region

    Protected Overloads ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Culture is set through the shared helper before the page's controls load, so resource
    ''' strings and price formats on this page follow it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Shadows the base Master with the site's MasterPage type, so its events, SelectedTabMenu and
    ''' UpdateBasket can be used without casting.
    ''' </summary>
    Shadows ReadOnly Property Master As MasterPage
        Get
            Return CType(MyBase.Master, MasterPage)
        End Get
    End Property

    Protected WithEvents aBackToCatalog As HtmlControls.HtmlAnchor
    ''' <summary>
    ''' Handlers are attached on every request, postbacks included, because event subscriptions are
    ''' not kept between requests; without them, currency or cart changes made through the master
    ''' page would leave this page's totals stale.
    ''' </summary>
    Protected Sub Page_Init(sender As Object, e As EventArgs) Handles Me.Init
        AddHandler Me.Master.ShoppingCartChanged, New EventHandler(AddressOf Me.ShoppingCartChanged)
        AddHandler Me.Master.CurrencyChanged, New MasterPage.MasterPageMenuClickHandler(AddressOf OnCurrencyChanged)
        AddHandler Me.Master.TryToLoadPrevBasket, AddressOf Me.UpdateBasket

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Master.SelectedTabMenu = "ViewCart"

        Page.Title = String.Format("{0} - {1}", Settings.GetShopName, Resources.Resource.Client_ShoppingCart_Basket)

        ' Binding happens only on the first request; on postbacks the list comes from view state,
        ' and the event handlers call UpdateBasket themselves.
        If Not Page.IsPostBack Then
            UpdateBasket()

            ' The merge notice is one-shot: the flag is removed after it is shown, so a later
            ' visit hides the notice.
            If (Session("isBasketNeedToMerge") = "True") Then
                dvOrderMerged.Visible = True
                Session.Remove("isBasketNeedToMerge")
            Else
                dvOrderMerged.Visible = False
            End If
            ' VB string comparison treats a missing session value like "", so an unset return URL
            ' hides the back link; the URL is consumed after one use.
            If (Session("UserCameFromURL") <> "") Then
                aBackToCatalog.HRef = Session("UserCameFromURL")
                aBackToCatalog.Visible = True
                Session.Remove("UserCameFromURL")
            Else
                aBackToCatalog.Visible = False
            End If
            'Meta
            Dim meta As LanvoLin.Data.MetaInfo
            meta = LanvoLin.Helpers.Helper.GetPageMetaInfo(Nothing)

            ' Replaces the shop-name title built earlier in this method with the title from the
            ' page meta info.
            Me.Header.Title = meta.Title
            Dim tagKeywords As New System.Web.UI.HtmlControls.HtmlMeta()
            tagKeywords.Name = "Keywords"
            tagKeywords.Content = meta.MetaKeywords
            Me.Header.Controls.Add(tagKeywords)
            Dim tagDescription As New System.Web.UI.HtmlControls.HtmlMeta()
            tagDescription.Name = "Description"
            tagDescription.Content = meta.MetaDescription
            Me.Header.Controls.Add(tagDescription)
        End If
    End Sub


    Private Sub ShoppingCartChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateBasket()
    End Sub

    ''' <summary>
    ''' Renders the information about selected options values for selected product
    ''' </summary>
    ''' <param name="xml">string containing the xml of a selected product options</param>
    Public Function RenderSelectedOptions(ByVal xml As String) As String
        ' Items without options render nothing at all instead of an empty div.
        If String.IsNullOrEmpty(xml) Then Return String.Empty
        Dim result As New StringBuilder("<div class=""customoptions"" >")

        Dim customOptions As IList(Of LanvoLin.Data.EvaluatedCustomOptions) = LanvoLin.ShoppingCart.DeserializeEvaluatedCustomOptionsFromXml(xml)
        For Each c As LanvoLin.Data.EvaluatedCustomOptions In customOptions
            result.Append(c.CustomOptionTitle)
            result.Append(": ")
            result.Append(c.OptionTitle)
            ' Zero-priced options show only their titles; positive prices get an explicit "+". For
            ' example, title "Size", option "XL" and price 2 give "Size: XL +" followed by the
            ' formatted 2.
            If c.OptionPriceBC <> 0 Then
                result.Append(" ")
                If c.OptionPriceBC > 0 Then result.Append("+")
                result.Append(Catalog.GetStringPrice(Convert.ToDouble(c.OptionPriceBC)))
            End If
            result.Append("<br />")

        Next

        result.Append("</div>")

        Return result.ToString()

    End Function

    Public Sub UpdateBasket()
        ' Expects Session("Basket") to hold a BasketDataTable; the Rows access below fails if it
        ' is missing.
        Dim dataProductsInbasket As Basket.BasketDataTable = DirectCast(Session("Basket"), Basket.BasketDataTable)

        ' A non-empty basket shows the list, summary and clear link. An empty one shows the empty
        ' label and PanelGoNext1 and also hides the merge notice.
        If dataProductsInbasket.Rows.Count > 0 Then
            DataListBasket.DataSource = dataProductsInbasket.DefaultView
            DataListBasket.DataBind()
            lblEmpty.Visible = False
            DataListBasket.Visible = True
            pnlSummary.Visible = True
            lblClearBasket.Visible = True
            PanelGoNext1.Visible = False
        Else
            dvOrderMerged.Visible = False
            lblEmpty.Visible = True
            DataListBasket.Visible = False
            pnlSummary.Visible = False
            lblClearBasket.Visible = False
            PanelGoNext1.Visible = True
        End If

        Master.UpdateBasket()

        Dim cart As New LanvoLin.ShoppingCart(DirectCast(Session("Basket"), Basket.BasketDataTable))
        Dim price As Decimal = cart.TotalPrice
        ' Despite its name, this variable holds the CurrencyValue rate of the session currency row
        ' whose ISO3 code equals Session("CurrentCurrency"). It stays 0 if no row matches.
        Dim CurrentCurrencyISO3 As Decimal
        For Each row As Currency.CurrencyRow In Session("Currency")
            If row.CurrencyISO3 = Session("CurrentCurrency") Then CurrentCurrencyISO3 = row.CurrencyValue
        Next
        ' The discount is looked up from the session's order-price discount table using the
        ' unconverted cart total.
        Dim disPrice As Decimal = PriceRangeDiscount.GetDiscount(DirectCast(Session("OrderPriceDiscount"), OrderPriceDiscount.OrderPriceDiscountDataTable), price)
        lblTotalOrderPrice.Text = Catalog.GetStringPrice(Convert.ToDouble(price), Convert.ToDouble(CurrentCurrencyISO3), CStr(Session("CurrentCurrencyCode")))
        ' The discount row appears only for a positive discount. The final total below always
        ' receives disPrice, which is 0 when there is none.
        If disPrice > 0 Then
            If discountRow.Visible = False Then discountRow.Visible = True
            lblOrderDiscount.Text = Catalog.GetStringDiscountPercent(Convert.ToDouble(price), Convert.ToDouble(CurrentCurrencyISO3), CStr(Session("CurrentCurrencyCode")), Convert.ToDouble(disPrice), True)
        Else
            discountRow.Visible = False
        End If
        lblTotalPrice.Text = Catalog.GetStringPrice(Convert.ToDouble(price), Convert.ToDouble(CurrentCurrencyISO3), CStr(Session("CurrentCurrencyCode")), Convert.ToDouble(disPrice))
    End Sub

    ''' <summary>
    ''' Обработка нажатия кнопок в корзине
    ''' </summary>
    Protected Sub DataListBasket_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataListBasket.ItemCommand

        Dim cart As LanvoLin.ShoppingCart
        Dim item As Basket.BasketRow

        ' Rows are found by e.Item.ItemIndex directly in cart.Data.Rows, which depends on the list
        ' being bound in table row order through DefaultView.
        Select Case e.CommandName
            ' удаление товара из корзины
            Case "DeleteItem"

                cart = New LanvoLin.ShoppingCart(DirectCast(Session("Basket"), Basket.BasketDataTable))
                item = DirectCast(cart.Data.Rows(e.Item.ItemIndex), Basket.BasketRow)

                If Session("Customer") IsNot Nothing Then
                    ' For a signed-in customer, the temp cart is told amount "0" for this product
                    ' and its options before the row is deleted.
                    cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, e.CommandArgument, "0", item.SelectedOptions)
                End If

                item.Delete()
                UpdateBasket()

            Case "ChangeAmount"

                ' Nothing changes unless the row's rvAmount range validator passes.
                If DirectCast(e.Item.FindControl("rvAmount"), RangeValidator).IsValid Then
                    ' Only the exact text "0" deletes the row as DeleteItem does; text such as
                    ' "00" goes to the branch below and sets Amount to 0.
                    If DirectCast(e.Item.FindControl("txtAmount"), TextBox).Text = "0" Then
                        cart = New LanvoLin.ShoppingCart(DirectCast(Session("Basket"), Basket.BasketDataTable))
                        item = DirectCast(cart.Data.Rows(e.Item.ItemIndex), Basket.BasketRow)

                        If Session("Customer") IsNot Nothing Then
                            cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, e.CommandArgument, "0", item.SelectedOptions)
                        End If

                        item.Delete()
                        UpdateBasket()
                    Else
                        Dim Valtemp As Integer
                        ' A length of 1 to 8 characters keeps the value within Integer (at most
                        ' 99,999,999), and negative numbers are rejected. For example, "12" sets
                        ' Amount to 12 and sends 12 to the temp cart.
                        If DirectCast(e.Item.FindControl("txtAmount"), TextBox).Text.Length < 9 AndAlso DirectCast(e.Item.FindControl("txtAmount"), TextBox).Text.Length > 0 _
                            AndAlso Integer.TryParse(DirectCast(e.Item.FindControl("txtAmount"), TextBox).Text, Valtemp) AndAlso Valtemp >= 0 Then

                            cart = New LanvoLin.ShoppingCart(DirectCast(Session("Basket"), Basket.BasketDataTable))
                            item = DirectCast(cart.Data.Rows(e.Item.ItemIndex), Basket.BasketRow)
                            item.Amount = Valtemp

                            If Session("Customer") IsNot Nothing Then
                                cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, e.CommandArgument, item.Amount, item.SelectedOptions)
                            End If
                            UpdateBasket()
                        End If
                    End If
                    DirectCast(e.Item.FindControl("rvAmount"), RangeValidator).Visible = True
                End If

        End Select

    End Sub
    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateBasket()
    End Sub

    Protected Sub lblClearBasket_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClearBasket.Click
        Dim bi As Basket.BasketRow
        ' For a signed-in customer, each product's temp order is deleted by ProductID before all
        ' rows are cleared.
        For Each bi In Session("Basket")
            If Session("Customer") IsNot Nothing Then
                SQLData.DeleteTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, bi.ProductID)
            End If
        Next bi
        DirectCast(Session("Basket"), Basket.BasketDataTable).Rows.Clear()
        Master.UpdateBasket()
        Me.UpdateBasket()
    End Sub

    Protected Sub btnConfirmOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfirmOrder.Click
        Dim cart As New LanvoLin.ShoppingCart(DirectCast(Session("Basket"), Basket.BasketDataTable))
        ' Without the amount limitation, or with an empty cart, the page goes straight to
        ' confirmation.
        If (cart.HasProducts AndAlso Settings.GetAmountLimitation) Then
            For j As Integer = 0 To DataListBasket.Items.Count - 1
                Dim dlItem As DataListItem = DataListBasket.Items(j)
                Dim temp As Integer
                ' The first pass copies each textbox amount into its cart row. On the first
                ' non-numeric or negative amount it returns without redirecting, and rows already
                ' processed keep their new amounts.
                If Not Integer.TryParse(DirectCast(dlItem.FindControl("txtAmount"), TextBox).Text, temp) OrElse temp < 0 Then
                    Return
                End If

                Dim item As Basket.BasketRow = DirectCast(cart.Data.Rows(j), Basket.BasketRow)
                item.Amount = temp

                If Session("Customer") IsNot Nothing Then
                    cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, item.ProductID, item.Amount, item.SelectedOptions)
                End If
            Next
            ' Rebinding here refreshes the list and totals before the stock check below reads the
            ' textboxes.
            UpdateBasket()

            ' The second pass blocks the redirect if any amount is empty, longer than 8
            ' characters, or larger than the product's first offer amount; PreRender then shows
            ' the warning on that row.
            For Each dataListItem As DataListItem In DataListBasket.Items
                Dim currentItem As Basket.BasketRow = DirectCast(cart.Data.Rows(dataListItem.ItemIndex), Basket.BasketRow)

                If DirectCast(dataListItem.FindControl("txtAmount"), TextBox).Text.Length < 9 AndAlso DirectCast(dataListItem.FindControl("txtAmount"), TextBox).Text.Length > 0 Then

                    Dim Valtemp As Integer = CType(DirectCast(dataListItem.FindControl("txtAmount"), TextBox).Text, Integer)
                    Dim ProductId As String = currentItem.ProductID

                    Dim tempProduct As LanvoLin.Data.Product = ProductService.GetProductById(ProductId, 6)
                    If (Valtemp > tempProduct.Offers(0).Amount) Then
                        Return
                    End If

                Else
                    Return
                End If
            Next
        End If


        ' Reached only when every check above passed or was skipped.
        Response.Redirect("OrderConfirmation.aspx")
    End Sub

    Protected Sub DataListBasket_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataListItemEventArgs) Handles DataListBasket.ItemDataBound
        ' Header, footer and separator items have no data row, so only item and alternating item
        ' rows are handled.
        If ((e.Item.ItemType = ListItemType.Item) Or (e.Item.ItemType = ListItemType.AlternatingItem)) Then
            Dim hlEditOptions As HyperLink = DirectCast(e.Item.FindControl("hlEditSelectedOptions"), HyperLink)
            Dim selectedOptionsXml As String = CStr(DirectCast(e.Item.DataItem, DataRowView).Item("SelectedOptions"))
            Dim productID As String = CStr(DirectCast(e.Item.DataItem, DataRowView).Item("ProductID"))

            ' The edit link appears only when SelectedOptions has non-blank text. It passes the
            ' row index as EditItem; for example, product 15 in row 2 gives
            ' Details.aspx?ProductID=15&EditItem=2.
            hlEditOptions.Visible = Not String.IsNullOrEmpty(selectedOptionsXml.Trim())
            hlEditOptions.NavigateUrl = "Details.aspx?ProductID=" & productID & "&EditItem=" & e.Item.ItemIndex
        End If
    End Sub

    ''' <summary>
    ''' PreRender runs after the event handlers, so the stock labels reflect amounts changed during
    ''' this request.
    ''' </summary>
    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        Dim cart As New LanvoLin.ShoppingCart(DirectCast(Session("Basket"), Basket.BasketDataTable))
        If (cart.HasProducts AndAlso Settings.GetAmountLimitation) Then
            For Each dataListItem As DataListItem In DataListBasket.Items
                Dim currentItem As Basket.BasketRow = DirectCast(cart.Data.Rows(dataListItem.ItemIndex), Basket.BasketRow)
                Dim ProductId As String = currentItem.ProductID

                Dim tempProduct As LanvoLin.Data.Product = ProductService.GetProductById(ProductId, 6)

                Dim Valtemp As Integer
                ' Uses the same 1 to 8 digit, non-negative test as ItemCommand. Text that fails it
                ' gets the red not-available message with the stock amount.
                If DirectCast(dataListItem.FindControl("txtAmount"), TextBox).Text.Length < 9 AndAlso DirectCast(dataListItem.FindControl("txtAmount"), TextBox).Text.Length > 0 _
                    AndAlso Integer.TryParse(DirectCast(dataListItem.FindControl("txtAmount"), TextBox).Text, Valtemp) AndAlso Valtemp >= 0 Then

                    ' With a stock of 5, an amount of 7 shows the red message naming 5, while an
                    ' amount of 5 shows the green available text.
                    If (Valtemp > tempProduct.Offers(0).Amount) Then
                        DirectCast(dataListItem.FindControl("lbMaxCount"), Label).Text = String.Format("{0}: {1} {2}", Resources.Resource.Client_ShoppingCart_NotAvailable, tempProduct.Offers(0).Amount.ToString, Resources.Resource.Client_ShoppingCart_NotAvailable_End)
                        DirectCast(dataListItem.FindControl("lbMaxCount"), Label).ForeColor = System.Drawing.Color.Red
                    Else
                        DirectCast(dataListItem.FindControl("lbMaxCount"), Label).Text = Resources.Resource.Client_ShoppingCart_Available
                        DirectCast(dataListItem.FindControl("lbMaxCount"), Label).ForeColor = System.Drawing.Color.Green
                    End If

                Else
                    DirectCast(dataListItem.FindControl("lbMaxCount"), Label).Text = String.Format("{0}: {1} {2}", Resources.Resource.Client_ShoppingCart_NotAvailable, tempProduct.Offers(0).Amount.ToString, Resources.Resource.Client_ShoppingCart_NotAvailable_End)
                    DirectCast(dataListItem.FindControl("lbMaxCount"), Label).ForeColor = System.Drawing.Color.Red
                End If
            Next
        End If

    End Sub
End Class
