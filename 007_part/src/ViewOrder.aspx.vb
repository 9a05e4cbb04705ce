Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Web.UI
Imports LanvoLin.Catalog
Imports LanvoLin.Core
Imports LanvoLin.Data
Imports System.Text

Partial Class Admin_ViewOrder
    Inherits Page

    ''' <summary>
    ''' Runs before the page's controls are built, so resource strings and number and date formats
    ''' on this page all follow the culture set by the shared helper.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Looks up the currency row whose ISO code matches ccode, ignoring case and surrounding
    ''' spaces, and hands its display code, symbol position and format to GetStringPrice together
    ''' with the conversion value and quantity. If several rows match, the last one wins; if none
    ''' match, the code and format stay Nothing and the code-before flag stays False.
    ''' </summary>
    Protected Function RenderPrice(ByVal price As Decimal, ByVal qty As Double, _
                ByVal ccode As String, ByVal cvalue As Decimal) As String
        Dim _iscodBefore As Boolean
        Dim _priceFormat As String = Nothing
        Dim _code As String = Nothing
        ' Session("Currency") must hold an enumerable of CurrencyRow; if it is Nothing, the For
        ' Each throws a NullReferenceException.
        For Each curItem As Currency.CurrencyRow In CType(Session("Currency"), Global.System.Collections.IEnumerable)

            If curItem.CurrencyISO3.Trim.ToLower = ccode.Trim.ToLower Then
                _iscodBefore = curItem.IsCodeBefore
                _priceFormat = curItem.PriceFormat
                _code = curItem.Code
            End If
        Next

        Return GetStringPrice(price, cvalue, _code, 0, qty, _iscodBefore, _priceFormat)
    End Function


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Builds the browser title from the shop name and the raw OrderID query value, before the
        ' value is checked below.
        Me.Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_ViewOrder_ItemNum, Request("OrderID"))

        ' Response.Redirect ends the response by default, so nothing below runs when OrderID is
        ' absent.
        If Request("OrderID") Is Nothing Then Response.Redirect("default.aspx")
        lblOrderID.Text = Resources.Resource.Admin_ViewOrder_ItemNum & Server.HtmlEncode(Request("OrderID"))

        If Not IsPostBack Then

            ' The order is loaded only on the first request; on postbacks the labels keep their
            ' values through view state. A non-numeric OrderID makes this conversion throw.
            Dim ord As Order = ProductService.GetOrderById(CType(Request("OrderID"), Integer))
            If ord Is Nothing Then Response.Redirect("default.aspx")

            Dim statuses As List(Of String) = OrderService.GetOrderStatuses()
            ' Maps the order's status name to a dropdown value by its position in the status list:
            ' the first name gives "1" and the fourth gives "4". A name matching none of the first
            ' four leaves the dropdown's selection unchanged.
            Select Case ord.StatusName
                Case statuses(0)
                    cboOrderStatus.SelectedValue = "1"
                Case statuses(1)
                    cboOrderStatus.SelectedValue = "2"
                Case statuses(2)
                    cboOrderStatus.SelectedValue = "3"
                Case statuses(3)
                    cboOrderStatus.SelectedValue = "4"
            End Select

            lOrderDate.Text = LanvoLin.Culture.ConvertDate(ord.OrderDate)
            lblOrderStatus.Text = "(" & ord.StatusName & ")"

            ' Each part of the address becomes a bold caption, an indent and an HTML-encoded
            ' value. Encoding is needed because the label renders its Text as markup. Zone,
            ' postcode, telephone and fax rows are skipped only when the value is Nothing, so an
            ' empty string still produces a row with a blank value.
            With lblShipping
                'Name
                .Text = "<b>" & Resources.Resource.Admin_ViewOrder_Name & "</b>&nbsp;" & Server.HtmlEncode(ord.ShippingName)
                .Text &= "<br />"
                'Country
                .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                    "<b>" & Resources.Resource.Admin_ViewOrder_Country & "</b>&nbsp;" & _
                    Server.HtmlEncode(ord.ShippingCountry) & "<br />"
                'City
                .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                    "<b>" & Resources.Resource.Admin_ViewOrder_City & "</b>&nbsp;" & _
                    Server.HtmlEncode(ord.ShippingCity) & "<br />"
                'Zone
                If Not ord.ShippingZone Is Nothing Then
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                        "<b>" & Resources.Resource.Admin_ViewOrder_Zone & "</b>&nbsp;" & _
                        Server.HtmlEncode(ord.ShippingZone.Trim) & "<br />"
                End If
                'Postcode
                If Not ord.ShippingZip Is Nothing Then
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                        "<b>" & Resources.Resource.Admin_ViewOrder_Zip & "</b>&nbsp;" & _
                        Server.HtmlEncode(ord.ShippingZip.Trim) & "<br />"
                End If
                'Address
                .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                    "<b>" & Resources.Resource.Admin_ViewOrder_Address & "</b>&nbsp;" & _
                    Server.HtmlEncode(ord.ShippingAddress) & "<br />"
                'Telephone
                If Not ord.ShippingTelephone Is Nothing Then
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                        "<b>" & Resources.Resource.Admin_ViewOrder_Telephone & "</b>&nbsp;" & _
                        Server.HtmlEncode(ord.ShippingTelephone) & "<br />"
                End If
                'Fax
                If Not ord.ShippingFax Is Nothing Then
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                        "<b>" & Resources.Resource.Admin_ViewOrder_Fax & "</b>&nbsp;" & _
                        Server.HtmlEncode(ord.ShippingFax) & "<br />"
                End If
                'Email
                .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                    "<b>" & Resources.Resource.Admin_ViewOrder_Email & "</b>&nbsp;" & _
                    Server.HtmlEncode(ord.ShippingEmail)
            End With

            ' Builds the billing address the same way as the shipping block above, with the same
            ' optional rows.
            With lblBilling
                'Name
                .Text = "<b>" & Resources.Resource.Admin_ViewOrder_Name & "</b>&nbsp;" & Server.HtmlEncode(ord.BillingName)
                .Text &= "<br />"
                'Country
                .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                    "<b>" & Resources.Resource.Admin_ViewOrder_Country & "</b>&nbsp;" & _
                    Server.HtmlEncode(ord.BillingCountry) & "<br />"
                'City
                .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                    "<b>" & Resources.Resource.Admin_ViewOrder_City & "</b>&nbsp;" & _
                    Server.HtmlEncode(ord.BillingCity) & "<br />"
                'Zone
                If Not ord.BillingZone Is Nothing Then
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                        "<b>" & Resources.Resource.Admin_ViewOrder_Zone & "</b>&nbsp;" & _
                        Server.HtmlEncode(ord.BillingZone.Trim) & "<br />"
                End If
                'Postcode
                If Not ord.BillingZip Is Nothing Then
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                        "<b>" & Resources.Resource.Admin_ViewOrder_Zip & "</b>&nbsp;" & _
                        Server.HtmlEncode(ord.BillingZip.Trim) & "<br />"
                End If
                'Address
                .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                    "<b>" & Resources.Resource.Admin_ViewOrder_Address & "</b>&nbsp;" & _
                    Server.HtmlEncode(ord.BillingAddress) & "<br />"
                'Telephone
                If Not ord.BillingTelephone Is Nothing Then
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                        "<b>" & Resources.Resource.Admin_ViewOrder_Telephone & "</b>&nbsp;" & _
                        Server.HtmlEncode(ord.BillingTelephone) & "<br />"
                End If
                'Fax
                If Not ord.BillingFax Is Nothing Then
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                        "<b>" & Resources.Resource.Admin_ViewOrder_Fax & "</b>&nbsp;" & _
                        Server.HtmlEncode(ord.BillingFax) & "<br />"
                End If
                'Email
                .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & _
                    "<b>" & Resources.Resource.Admin_ViewOrder_Email & "</b>&nbsp;" & _
                    Server.HtmlEncode(ord.BillingEmail)
            End With

            lCustomerIP.Text = Server.HtmlEncode(ord.CustomerIP)

            ' Keeps the billing email in view state so btnChangeStatus_Click can address the
            ' notification on a postback without loading the order again.
            ViewState.Add("Email", ord.BillingEmail)

            lblShippingMethod.Text = "<b>" & Server.HtmlEncode(ord.ShippingMethod) & "</b>"
            lblPaymentType.Text = "<b>" & Server.HtmlEncode(ord.PaymentType) & "</b>"

            ' Repeats the currency lookup from RenderPrice but keeps only the display code, which
            ' is passed to the shorter GetStringPrice overload; the last matching row wins and the
            ' code stays empty if none match.
            Dim _ccode As String = ord.CurrencyCode.ToString
            Dim _code As String = ""
            For Each curItem As Currency.CurrencyRow In CType(System.Web.HttpContext.Current.Session("Currency"), Global.System.Collections.IEnumerable)
                If curItem.CurrencyISO3.Trim.ToLower = _ccode.Trim.ToLower Then
                    _code = curItem.Code
                End If
            Next

            ' Rebuilds the pre-discount subtotal from the stored total. For example, with Sum 110,
            ' ShippingCost 20 and OrderDiscount 10, this gives (90 × 100) / 90 = 100. The discount
            ' is then 100 × 0.1 = 10, and 100 − 10 + 20 gives back the stored 110.
            Dim totalOrderPrice As Decimal = ((ord.Sum - ord.ShippingCost) * 100) / (100 - ord.OrderDiscount)
            Dim discount As Decimal = totalOrderPrice * (ord.OrderDiscount / 100)


            lblTotalOrderPrice.Text = GetStringPrice(totalOrderPrice, ord.CurrencyValue, _code)
            lblOrderDiscount.Text = "-" & GetStringPrice(discount, ord.CurrencyValue, _code)
            lblShippingPrice.Text = "+" & GetStringPrice(ord.ShippingCost, ord.CurrencyValue, _code)
            lblTotalPrice.Text = GetStringPrice(ord.Sum, ord.CurrencyValue, _code)

            ' The comment label is hidden only when the comment is Nothing; an empty comment still
            ' shows the caption.
            If ord.CustomerComment Is Nothing Then
                lblUserComments.Visible = False
            Else
                lblUserComments.Text = Resources.Resource.Admin_ViewOrder_UserComments & " <br />&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & Server.HtmlEncode(ord.CustomerComment.ToString)
                lblUserComments.Visible = True
            End If

            ' Stays Bank unless the payment type exactly equals one of the three strings below.
            ' Bank is the only case that shows no print button.
            Dim paymentMethod As PaperPaymentMethod = PaperPaymentMethod.Bank
            Select Case ord.PaymentType
                Case "Оплата по счету" : paymentMethod = PaperPaymentMethod.Bill
                Case "Квитанция Сбербанка" : paymentMethod = PaperPaymentMethod.Luggage
                Case "Check" : paymentMethod = PaperPaymentMethod.Check
            End Select

            ' Both arrays are indexed by the integer value of the payment method, so every
            ' non-Bank member must map to an index from 0 to 2.
            Dim paperPaymentUrl() As String = {"Bill.aspx", "Bill2.aspx", "Check.aspx"}
            Dim paperPaymentButtonLabel() As String = {Resources.Resource.Client_OrderConfirmation_PrintLuggage, Resources.Resource.Client_OrderConfirmation_PrintBill, Resources.Resource.Client_OrderConfirmation_PrintCheck}
            If paymentMethod <> PaperPaymentMethod.Bank Then
                printPaymentDetails.Visible = True
                btnPrintPaymentDetails.Value = paperPaymentButtonLabel(CInt(paymentMethod))
                ' Builds the client-side call that opens the printable form. The order ID is
                ' passed XORed with 8367; for example, order 1 becomes 8366. For every method
                ' except Check, the company name and INN are read from the text boxes when the
                ' button is clicked and passed escaped in the query string, so any edits made on
                ' the page are included.
                btnPrintPaymentDetails.Attributes.Add("onclick", "javascript:open_printable_version('../" & paperPaymentUrl(CInt(paymentMethod)) & "?orderid=" & Convert.ToString(CLng(Request("OrderID")) Xor 8367) & _
                                                      If(paymentMethod <> PaperPaymentMethod.Check, _
                                                          "&bill_CompanyName=' + escape(document.getElementById('" & txtCompanyName.ClientID & "').value) + '&bill_INN=' + escape(document.getElementById('" & txtINN.ClientID & "').value));", _
                                                          "');"))

                ' The company name and INN boxes appear only for the two methods whose print link
                ' reads them. They are pre-filled only when the order already holds payment
                ' details.
                If paymentMethod = PaperPaymentMethod.Luggage OrElse paymentMethod = PaperPaymentMethod.Bill Then
                    paymentDetails.Visible = True
                    If Not ord.PaymentDetails Is Nothing Then
                        txtCompanyName.Text = ord.PaymentDetails.CompanyName
                        txtINN.Text = ord.PaymentDetails.INN
                    End If
                End If
            End If

            DataListOrderItems.DataSource = ord.OrderedShoppingCartItems
            DataListOrderItems.DataBind()
        End If

    End Sub

    ''' <summary>
    ''' Renders the chosen custom options as an HTML list with each option title and value encoded;
    ''' an empty list yields an empty ul element.
    ''' </summary>
    Protected Function RenderSelectedOptions(ByVal evlist As System.Collections.Generic.IList(Of EvaluatedCustomOptions)) As String
        Dim res As New StringBuilder()

        res.Append("<ul>")
        For Each eco As EvaluatedCustomOptions In evlist
            res.Append(String.Format("<li>{0}: {1}</li>", Server.HtmlEncode(eco.CustomOptionTitle), Server.HtmlEncode(eco.OptionTitle)))
        Next
        res.Append("</ul>")

        Return res.ToString()
    End Function

    Protected Sub btnChangeStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeStatus.Click
        Try
            lblInfo.Text = ""

            ' In demo mode the change is refused unless the session is flagged for debugging, and
            ' nothing is written.
            If LanvoLin.Demo.isDemoEnabled And Session("isDebug") = False Then
                lblError.Text = Resources.Resource.Admin_ViewOrder_FuncNotAvailable
                lblError.Visible = True
                Exit Sub
            End If

            Dim statuses As List(Of String) = OrderService.GetOrderStatuses()
            ' The order is read before its status is changed, so ord.StatusName still holds the
            ' old status for the stock check below.
            Dim ord As Order = ProductService.GetOrderById(CType(Request("OrderID"), Integer))
            SQLData.ChangeOrderStatus(CInt(Request("OrderID").Trim), CInt(cboOrderStatus.SelectedValue))

            ' Product counts are decremented only when the setting is on, the new value is "3",
            ' and the order was not already in the third status. This stops the same order from
            ' being counted twice if the status is saved again.
            If (LanvoLin.Settings.DecrementProductsCount AndAlso cboOrderStatus.SelectedValue.Equals("3") AndAlso statuses(2) <> ord.StatusName) Then _
                ProductService.DecrementProductsCountAccordingOrder(CInt(Request("OrderID").Trim), CInt(Session("OfferListID")))

            If chkSendConfirmation.Checked Then
                Dim param As New clsMailParam_OnChangeOrderStatus
                With param
                    .OrderID = Request("OrderID")
                    .OrderStatus = cboOrderStatus.SelectedItem.Text
                End With

                Dim mailBody As String

                'Send Mail
                mailBody = SendMail.BuildMail(param)
                ' With the debug flag set, the recipient and mail body are shown on the page
                ' instead of being sent.
                If Session("isDebug") = True Then
                    lblInfo.Text = Server.HtmlEncode(Resources.Resource.Admin_ViewOrder_Whom & ViewState("Email") & vbCr & _
                           Resources.Resource.Admin_ViewOrder_Text & mailBody) & "<br/><br/>"
                Else
                    SendMail.SendMail(ViewState("Email"), Resources.Resource.Admin_ViewOrder_OrderhasbeenChanged, mailBody, True)
                End If
            End If

            ' Page_Load does not reload the order on a postback, so the status caption is updated
            ' here from the dropdown.
            lblOrderStatus.Text = "(" & cboOrderStatus.SelectedItem.Text & ")"

            ' Appends to lblInfo rather than replacing it, so any debug mail preview written above
            ' stays in front of the confirmation. The time is the server's local time.
            lblInfo.Text &= String.Format(Resources.Resource.Admin_ViewOrder_StausChanged & " '{0}'. at {1}", cboOrderStatus.SelectedItem.Text, Now.ToString("yyyy-MM-dd HH:mm"))

            If chkSendConfirmation.Checked Then lblInfo.Text &= String.Format("<br/><br/>" & Resources.Resource.Admin_ViewOrder_ToEmail & " '{0}' " & Resources.Resource.Admin_ViewOrder_NotifySent, Server.HtmlEncode(CStr(ViewState("Email"))))

        Catch ex As Exception
            ' Any failure in the steps above stops the remaining ones; the message is written to
            ' the error label and logged with the event arguments.
            lblError.Text = ex.Message & " at btnChangeStatus"
            Debug.LogError(ex, sender, e)
        End Try
    End Sub


    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        ' Sets the connection string during the data source's Init, so it is in place before the
        ' data source runs any query.
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString
    End Sub

End Class
