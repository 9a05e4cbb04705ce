Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports Basket
Imports AjaxControlToolkit
Imports LanvoLin
Imports LanvoLin.Modules
Imports LanvoLin.Modules.Payment


Partial Class OrderConfirmation
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' Runs before the page's controls are created and its culture is applied. Handing off to the
    ''' shared culture routine here means every resource string read later on this page, including
    ''' the Resources.Resource texts in list items and mails, resolves in the culture that routine
    ''' picks.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()

    End Sub
    ''' <summary>
    ''' Hooks the master page's currency event during Init on every request, postbacks included. The
    ''' handler is therefore attached before the postback and control events that are raised later
    ''' in the page life cycle.
    ''' </summary>
    Protected Sub Page_Init(sender As Object, e As System.EventArgs) Handles Me.Init
        AddHandler Master.CurrencyChanged, AddressOf OnCurrencyChanged
    End Sub

    ''' <summary>
    ''' When the shopper switches currency on the master page, the basket summary is rebuilt.
    ''' UpdateBasket reads the rate and currency code from session, so it shows the new currency as
    ''' long as the master has already stored them there.
    ''' </summary>
    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateBasket()
    End Sub


#Region "Info & Err"


    ''' <summary>
    ''' With Clean True the label is hidden and its text emptied. With False it is only hidden, so
    ''' earlier messages stay in the text. They come back into view, followed by the new one, the
    ''' next time msgInfo(String) appends.
    ''' </summary>
    Private Sub msgInfo(ByVal Clean As Boolean)
        If Clean Then
            Me.lblMessage.Visible = False
            Me.lblMessage.Text = ""
        Else
            Me.lblMessage.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Appends rather than replaces, ending each message with two line breaks. Several messages
    ''' raised during one request therefore stack up in the label in the order they were added.
    ''' </summary>
    Private Sub msgInfo(ByVal messageText As String)
        Me.lblMessage.Visible = True
        Me.lblMessage.Text &= String.Format("{0}<br/><br/>", messageText)
    End Sub

    ''' <summary>
    ''' Visibility doubles as the "a message is pending" flag, because msgInfo(String) is the only
    ''' overload here that turns the label on.
    ''' </summary>
    Private Function msgInfo() As Boolean
        Return Me.lblMessage.Visible
    End Function

    ''' <summary>
    ''' Same contract as msgInfo(Boolean), but for the error label: True hides and clears, False
    ''' hides and keeps the text for later appends.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Me.lblError.Visible = False
            Me.lblError.Text = ""
        Else
            Me.lblError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Appends to the error label. LoadPayment and LoadShipping write lblError.Text directly,
    ''' replacing anything collected here, and btnConfirm_Click empties it at the start of its run.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Me.lblError.Visible = True
        Me.lblError.Text &= String.Format("{0}<br/><br/>", messageText)
    End Sub

    ''' <summary>
    ''' True when msgErr(String) has shown at least one error since the label was last hidden.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return Me.lblError.Visible
    End Function

    ''' <summary>
    ''' Writes only when Session("isDebug") holds True; a missing session value compares as False in
    ''' late-bound Visual Basic, so tracing is off unless that flag is set. Each entry starts with
    ''' the current time and a tab. With isNewLine False no carriage return is added, so the next
    ''' entry continues on the same line.
    ''' </summary>
    Public Sub Trace_writeTraceInfo(ByVal strValue As String, Optional ByVal isNewLine As Boolean = True)
        If Session("isDebug") = True Then
            If isNewLine Then
                Me.txtDegubInfo.Text &= String.Format("{0}{1}{2}{3}", Now.ToString, vbTab, strValue, ControlChars.Cr)
            Else
                Me.txtDegubInfo.Text &= String.Format("{0}{1}{2}", Now.ToString, vbTab, strValue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties the debug text box in one step, discarding every entry Trace_writeTraceInfo has
    ''' appended so far.
    ''' </summary>
    Public Sub Trace_cleanInfo()
        Me.txtDegubInfo.Text = ""
    End Sub

    ''' <summary>
    ''' Called first in Page_Load on every request. In debug mode it reveals the trace panel, and
    ''' when a customer is in session it records that fact. The trace then shows whether the request
    ''' runs the registered-user path or the anonymous path.
    ''' </summary>
    Private Sub GebugCode()

        If Session("isDebug") = True Then
            Me.dvTracePanel.Visible = True
        End If

        If Session("Customer") Is Nothing Then
        Else
            Trace_writeTraceInfo("PostBack - Customer isnot Nothing", True)
        End If


    End Sub

#End Region

#Region "Load Shipping Methods & Payment Methods"

    ''' <summary>
    ''' UserForm chooses which pair of lists is filled: 0 fills the quick-order lists for shoppers
    ''' without an account (the _QR controls), and any other value fills the registered-user lists.
    ''' The two index arguments are applied only to the registered-user lists; the quick-order lists
    ''' select their first entry. Payment is loaded before shipping, and the two calls share no
    ''' data.
    ''' </summary>
    Private Sub LoadPaymentAndShipping(Optional ByVal UserForm As Int32 = 0, _
                                Optional ByVal ShippSelIndex As Int32 = 0, _
                                Optional ByVal PaymentSelIndex As Int32 = 0)

        LoadPayment(UserForm, PaymentSelIndex)
        LoadShipping(UserForm, ShippSelIndex)
    End Sub

    Private Sub LoadPayment(Optional ByVal UserForm As Int32 = 0, _
                                Optional ByVal PaymentSelIndex As Int32 = 0)

        ' Resets the chosen payment module key to an empty string each time the lists are loaded.
        ' btnRegUserGoNext_Click and LoadForm_QReg_WithoutRegistration later overwrite it with the
        ' module name looked up for the chosen payment type, and UserOrderConfirm branches on that
        ' value.
        Me.ViewState.Add("PaymentModule", "")

        Trace_writeTraceInfo("Not Page.IsPostBack = true ---- Step 1 Start", True)

        Dim conn As New SqlConnection
        Try


            conn = New SqlConnection(Connection.GetConnectionString)
            conn.Open()
            Dim command = New SqlCommand
            With command
                .Connection = conn
                ' The view returns payment types in display order. Each row's Name column becomes
                ' both the visible title and the list value. That value is later passed as
                ' @PaymentTypeName to find the payment module, so it has to match the names the
                ' stored procedure knows.
                .CommandText = "SELECT * FROM [Order].[view_GetPaymentTypes] ORDER BY OrderIndex"
                .CommandType = CommandType.Text

                Dim dataReader As SqlDataReader = .ExecuteReader


                Dim item As ListItem

                While dataReader.Read = True

                    item = New ListItem
                    ' Item text is HTML: the name in bold above an indented description. The list
                    ' renders it as markup, so the description column is shown exactly as stored.
                    item.Text = String.Format("<b>{0}</b><br />&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<span>{1}</span>", CStr(dataReader.Item("Name").ToString), CStr(dataReader.Item("Description").ToString))
                    item.Value = dataReader.Item("Name").ToString

                    If UserForm = 0 Then
                        Me.PaymentMethod_QR.Items.Add(item)
                    Else
                        Me.PaymentMethod_regUser.Items.Add(item)

                    End If
                End While
                dataReader.Close()
            End With

            conn.Close()
            ' A selection is made only when at least one row came back, so SelectedIndex is never
            ' set on an empty list. For registered users the index comes from the caller, usually
            ' a value saved in session before leaving for the address book. An index past the end
            ' of the list raises an error that lands in the Catch below.
            If UserForm = 0 Then
                If Not Me.PaymentMethod_QR.Items.Count <= 0 Then
                    Me.PaymentMethod_QR.SelectedIndex = 0
                End If
            Else
                If Not Me.PaymentMethod_regUser.Items.Count <= 0 Then
                    Me.PaymentMethod_regUser.SelectedIndex = PaymentSelIndex
                End If
            End If


        Catch ex As Exception
            ' Any failure, from opening the connection to setting the selection, is logged with
            ' the form and index arguments. Its message then replaces the error label's text. The
            ' page keeps running with whatever items were added before the failure.
            Core.Debug.LogError(ex, UserForm, PaymentSelIndex)
            conn.Close()
            Me.lblError.Visible = True
            Me.lblError.Text = ex.Message
        Finally
            ' Close is called again here after the earlier calls. Closing an already closed
            ' SqlConnection does nothing, so the connection is released on both the success path
            ' and the failure path.
            conn.Close()
        End Try
    End Sub


    Private Sub LoadShipping(Optional ByVal UserForm As Int32 = 0, _
                         Optional ByVal ShippSelIndex As Int32 = 0)

        ' The cart is built from the session basket once, before the loop, because every shipping
        ' option's price depends on the same basket totals: the shipping weight and the sum of
        ' per-product shipping prices.
        Dim cart As New LanvoLin.ShoppingCart(CType(Session("Basket"), Basket.BasketDataTable))
        Dim conn As New SqlConnection
        Try
            ' Both shipping lists are emptied before filling, so a repeated call, such as after
            ' returning from the address book, does not duplicate options.
            Me.ShippingMethod_QR.Items.Clear()
            Me.ShippingMethod_regUser.Items.Clear()
            conn = New SqlConnection(Connection.GetConnectionString)
            conn.Open()
            Dim command As New SqlCommand
            With command
                .Connection = conn
                ' Rows come back in OrderIndex order, which is the order the shopper sees the
                ' shipping options in.
                .CommandText = "SELECT * FROM [Order].[view_GetShippingMethods] ORDER BY OrderIndex"
                .CommandType = CommandType.Text

                Dim dataReader As SqlDataReader = .ExecuteReader


                Dim item As ListItem
                While dataReader.Read = True

                    ' Rows whose module id equals "5" are left out of the list entirely. Every
                    ' other row gets a priced list item.
                    If dataReader.Item("ShippingModuleID").Equals("5") Then

                    Else

                        item = New ListItem

                        'зависимость от веса
                        Dim strPrice As String = ""
                        Dim decPrice As Decimal = 0
                        ' The price is worked out in the base currency by GetShippingPrice from
                        ' the module id and the basket totals. For module "3", a basket weighing
                        ' 2.5 and a per-kilogram setting of 100 give 250.
                        decPrice = GetShippingPrice(dataReader.Item("ShippingModuleID").ToString, cart.TotalShippingWeight, cart.TotalShippingPriceByProducts)
                        ' The display rate is found by scanning Session("Currency") for the row
                        ' whose ISO3 code equals Session("CurrentCurrency"). If no row matches,
                        ' the rate stays at its default of 0.
                        Dim dSessionCurrentCurrencyRate As Decimal
                        For Each CurrencyItem As Currency.CurrencyRow In Session("Currency")
                            If CurrencyItem.CurrencyISO3 = Session("CurrentCurrency") Then
                                dSessionCurrentCurrencyRate = CurrencyItem.CurrencyValue
                            End If
                        Next

                        ' A zero price leaves the price text empty. Modules that return 0 (module
                        ' "1", unmatched ids, or a fixed-price module whose setting row is
                        ' missing) therefore show no price at all rather than a zero amount.
                        If Not decPrice = 0 Then
                            strPrice = Catalog.GetStringPrice(decPrice, dSessionCurrentCurrencyRate, Session("CurrentCurrencyCode"))
                        End If
                        item.Text = String.Format("<b>{0}</b> <span class='price'>{1}</span><br />&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<span>{2}</span>", CStr(dataReader.Item("Name").ToString), strPrice, CStr(dataReader.Item("Description").ToString))

                        ' The module id is the item value. btnRegUserGoNext_Click and
                        ' LoadForm_QReg_WithoutRegistration copy it into
                        ' ViewState("ShippingModuleId"). UpdateBasket,
                        ' GetTotalPaymentPriceInBaseCurrency and UserOrderConfirm pass that value
                        ' back to GetShippingPrice, so the price shown here and the price charged
                        ' come from the same module.
                        item.Value = dataReader.Item("ShippingModuleID").ToString

                        If UserForm = 0 Then
                            Me.ShippingMethod_QR.Items.Add(item)
                        Else
                            Me.ShippingMethod_regUser.Items.Add(item)

                        End If
                    End If
                End While
                dataReader.Close()
            End With

            conn.Close()
            ' As with payments, the quick-order list selects its first option and the registered
            ' list uses the caller's index, in both cases only when the list is non-empty.
            If UserForm = 0 Then
                If Not Me.ShippingMethod_QR.Items.Count <= 0 Then
                    Me.ShippingMethod_QR.SelectedIndex = 0
                End If
            Else
                If Not Me.ShippingMethod_regUser.Items.Count <= 0 Then
                    Me.ShippingMethod_regUser.SelectedIndex = ShippSelIndex
                End If
            End If


        Catch ex As Exception
            ' Errors rethrown by GetShippingPrice end up here too. The list then holds only the
            ' options added before the failing row.
            Core.Debug.LogError(ex, UserForm, ShippSelIndex)
            conn.Close()
            Me.lblError.Visible = True
            Me.lblError.Text = ex.Message
        Finally
            conn.Close()
        End Try
    End Sub


#End Region

#Region "LoadData"
    ''' <summary>
    ''' Builds the contact choices for a signed-in customer from Session("CustomerContacts") and
    ''' Session("Customer"), so both must be set. Page_Load and btnAuthGO_Click call it only once a
    ''' customer is in session. The login panel is hidden because the customer is already known.
    ''' </summary>
    Private Sub LoadDataToRegistredUser()

        Me.dvLoginPanel.Visible = False

        For Each row As CustomerContact.CustomerContactRow In Session("CustomerContacts")
            Dim item As New ListItem
            ' Each entry is an HTML block: the contact name, a marker when it is the customer's
            ' base contact, then indented lines for the address parts. Zone, postcode, fax and ICQ
            ' lines appear only when their trimmed value is not empty, so a contact with no
            ' postcode simply has one line fewer.
            item.Text = "<b>" & Resources.Resource.Client_OrderConfirmation_ContactPerson & ":</b>&nbsp;" & row.Name
            If row.ID = CType(Session("Customer"), Customer.CustomerRow).BaseContact Then item.Text &= ("&nbsp;" & Resources.Resource.Client_OrderConfirmation_ContactPerson)
            item.Text &= "<br />"
            item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_OrderConfirmation_Country & "</b>&nbsp;" & row.Country & "<br />")
            item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_OrderConfirmationt_City & "</b>&nbsp;" & row.City & "<br />")
            If row.Zone.Trim <> "" Then item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_OrderConfirmation_Region & "</b>&nbsp;" & row.Zone & "<br />")
            If row.Zip.Trim <> "" Then item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_OrderConfirmation_Postcode & "</b>&nbsp;" & row.Zip & "<br />")
            item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_OrderConfirmation_Address & "</b>&nbsp;" & row.Address & "<br />")
            item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_OrderConfirmation_Phone & "</b>&nbsp;" & row.Phone & "<br />")

            If row.Fax.Trim <> "" Then item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_OrderConfirmation_Fax & "</b>&nbsp;" & row.Fax & "<br />")
            item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>E-mail:</b>&nbsp;" & row.Email & "<br />")
            If row.ICQ.Trim <> "" Then item.Text &= ("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ICQ:</b>&nbsp;" & row.ICQ)
            ' The contact ID is the item value. UserOrderConfirm and btnRegUserGoNext_Click find
            ' rows again by comparing row.ID with the list's SelectedValue.
            item.Value = row.ID

            ' The same ListItem object goes into both the shipping-contact list and the
            ' buyer-contact list. Both lists therefore show identical entries and share each
            ' item's Selected flag.
            Me.CustomerContacts.Items.Add(item)
            Me.CustomerContactsBayers.Items.Add(item)
        Next
        ' Preselects the base contact in the shipping list. If no entry carries the base contact
        ' ID, the first entry is selected instead, so a non-empty list starts with a selection.
        If Me.CustomerContacts.Items.Count > 0 Then
            Dim isOnListFree As Boolean = False
            For Each item As ListItem In Me.CustomerContacts.Items
                If item.Value = CType(Session("Customer"), Customer.CustomerRow).BaseContact Then
                    item.Selected = True
                    isOnListFree = True
                    Exit For
                End If
            Next
            If Not isOnListFree Then Me.CustomerContacts.SelectedIndex = 0
        End If
        ' Same preselection for the buyer list: the base contact if present, otherwise the first
        ' entry.
        If Me.CustomerContactsBayers.Items.Count > 0 Then
            Dim isOnListFree As Boolean = False
            For Each item As ListItem In Me.CustomerContactsBayers.Items
                If item.Value = CType(Session("Customer"), Customer.CustomerRow).BaseContact Then
                    item.Selected = True
                    isOnListFree = True
                    Exit For
                End If
            Next
            If Not isOnListFree Then Me.CustomerContactsBayers.SelectedIndex = 0
        End If

    End Sub


#End Region

#Region "Page_Load"

    ''' <summary>
    ''' Runs on every request before any button handler, so a handler that changes ActiveViewIndex
    ''' overrides what is set here. The steps run in this order: debug setup, trial-limit notice,
    ''' empty-basket redirect, title and focus, first-visit setup, then handling of the cmd query
    ''' value.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GebugCode()

        ' Once the order trial limit is reached, the info message is cleared and shown again. The
        ' page still continues, and UserOrderConfirm only repeats the notice without blocking the
        ' order.
        If TrialLimit.isOrderTrialLimitOver() Then
            msgInfo(True)
            msgInfo(Resources.Resource.Admin_TrialLimit_OrderCountOver)
        End If

        ' Redirects to the home page when a basket exists but holds no rows. Redirect with True
        ' ends the response, so nothing below runs. A missing basket does not redirect here;
        ' UserOrderConfirm sends that case to the cart page instead.
        If Not Session("Basket") Is Nothing AndAlso _
            CType(Session("Basket"), Basket.BasketDataTable).Rows.Count <= 0 Then
            Me.Page.Response.Redirect("Default.aspx", True)
        End If
        Master.SelectedTabMenu = "ViewCart"
        Me.Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resources.Resource.Client_OrderConfirmation_DrawUpOrder)

        ' Focuses ' 
        If Me.MultiView1.ActiveViewIndex = 0 Then
            ' View 0 holds the sign-in fields. The onkeypress handlers route the Enter key in
            ' either box to the sign-in button through the clickButton script function.
            Me.txtAuthLogin.Focus()
            Me.txtAuthLogin.Attributes.Add("onkeypress", "return clickButton(event,'" & Me.btnAuthGO.ClientID & "')")
            Me.txtAuthPWD.Attributes.Add("onkeypress", "return clickButton(event,'" & Me.btnAuthGO.ClientID & "')")
        End If

        If Not Page.IsPostBack Then

            ' On the first visit the country is guessed from the client IP. A country is
            ' preselected only when exactly one matches; zero or several matches fall back to the
            ' default country named in the resources.
            Dim countriesId = Core.RegionService.GetCountryIdByIP(Request.UserHostAddress)

            If (countriesId.Count = 1) Then
                CascadingDropDownCountry.SelectedValue = countriesId(0).ToString()
            Else
                CascadingDropDownCountry.SelectedValue = Resources.Resource.Admin_Default_Country
            End If
            Dim reg As New Regions

            ' Countries with known regions show the region drop-down (view 0); others show the
            ' free-text state box (view 1). cboCountry_SelectedIndexChanged repeats this choice
            ' when the shopper picks another country, and btnConfirm_Click copies the drop-down
            ' text into txtState while view 0 is active.
            If reg.GetRegionsCount(Me.cboCountry.SelectedValue) > 0 Then
                MultiViewRegion.ActiveViewIndex = 0
            Else
                MultiViewRegion.ActiveViewIndex = 1
            End If

            '-------------------------------------------------------
            ' какой вид пользователей перед нами 
            '-------------------------------------------------------
            If Not Session("Customer") Is Nothing Then
                ' если это зареганый пользователь, то сразу загружаем контактные его и способы доставок. 
                ' Выходим на третий шаг

                Me.MultiView1.ActiveViewIndex = 2


                ' Signed-in customers skip the sign-in step and the quick form. They land on view
                ' 2, where they pick contacts, shipping and payment.
                Trace_writeTraceInfo(Resources.Resource.Client_OrderConfirmation_LoadingData, True)

                LoadDataToRegistredUser()
                ' cmd=step1 marks a return to this page. If LinkButtonAddUpdateAddress_Click saved
                ' both list positions before leaving for the address book, they are restored and
                ' then removed from session, so a later plain visit starts from the first options
                ' again. If only one of the two was saved, both lists start at their first option.
                If Me.Page.Request("cmd") = "step1" Then
                    If Not Session("ShippingMethod_regUserIndex") Is Nothing And Not Session("PaymentMethod_regUserIndex") Is Nothing Then
                        LoadPaymentAndShipping(1, CType(Session("ShippingMethod_regUserIndex"), Int32), CType(Session("PaymentMethod_regUserIndex"), Int32)) 'Load Payment Method and Shipping Method
                        Session.Remove("ShippingMethod_regUserIndex")
                        Session.Remove("PaymentMethod_regUserIndex")
                    Else
                        LoadPaymentAndShipping(1, 0, 0) 'Load Payment Method and Shipping Method
                    End If
                Else
                    LoadPaymentAndShipping(1, 0, 0) 'Load Payment Method and Shipping Method
                End If

            Else
                ' если это новый пользователь то вначале выводим контактную информацию посетителя


                LoadPaymentAndShipping(0, 0, 0) 'Load Payment Method and Shipping Method


                ' Anonymous visitors get the quick-order lists loaded up front and see the sign-in
                ' panel.
                Me.dvLoginPanel.Visible = True


                Trace_writeTraceInfo(Resources.Resource.Client_OrderConfirmation_PreparingReg, True)
            End If


        End If


        '-------------------------------------------------------
        ' обработаем перескоки на панели: 
        ' c 2 панели перейдем на панель быстрой регистрации
        '-------------------------------------------------------
        If Me.Page.Request("cmd") = "qregformreg" Then
            ' The cmd value comes from btnGoWithReg_Click ("qregformreg") or bntGoQReg_Click
            ' ("qregform"). A postback is sent to the same URL, so the query value is present on
            ' later postbacks too, and these lines set the session flag again on each of them.
            ' btnConfirm_Click removes the flag, and this code restores it before
            ' btnRegUserConfirm_Click reads it.
            Session.Add("isRegNewUser", True)
        End If

        If Me.Page.Request("cmd") = "qregform" Then
            Session.Add("isRegNewUser", False)
        End If


        '-------------------------------------------------------
        ' обработка перескоков 
        '-------------------------------------------------------
        If Me.Page.Request("cmd") = "qregform" Or Me.Page.Request("cmd") = "qregformreg" Then

            ' Either cmd value shows the quick order form (view 1). The login and password rows
            ' appear only when the shopper chose to register.
            Me.MultiView1.ActiveViewIndex = 1

            Me.tblLoginTable.Visible = CType(Session("isRegNewUser"), Boolean)
            If Me.tblLoginTable.Visible Then
                Me.dvDemoDataUserNotificationLoginPass.Visible = True
            Else
                Me.dvDemoDataUserNotificationLoginPass.Visible = False

            End If

            ' In demo mode the form is prefilled with random sample data once. The ViewState flag
            ' compares equal to False while unset, so it lets the first fill through and then
            ' stops later postbacks from overwriting what the shopper typed. When registering, the
            ' password boxes are marked invalid to prompt for a password.
            If Demo.isDemoEnabled2 Then
                If Me.ViewState("IsDemoDataLoaded") = False Then
                    Me.dvDemoDataUserNotification.Visible = True
                    If CType(Session("isRegNewUser"), Boolean) Then
                        Me.txtLogin.Text = Demo.GetRandomLogin()
                        Me.txtPassword.CssClass = "OrderConfirmation_InvalidTextBox"
                        Me.txtPasswordConfirm.CssClass = "OrderConfirmation_InvalidTextBox"
                    End If
                    Me.txtFirstName.Text = Demo.GetRandomName()
                    Me.txtLastName.Text = Demo.GetRandomLastName()
                    Me.txtEmail.Text = Demo.GetRandomEmail()
                    Me.txtCity.Text = Demo.GetRandomCity()
                    Me.txtAdress.Text = Demo.GetRandomAdress()
                    Me.txtPhone.Text = Demo.GetRandomPhone()
                    Me.ViewState("IsDemoDataLoaded") = True
                End If
            Else
                Me.dvDemoDataUserNotification.Visible = False
            End If



        End If
    End Sub

#End Region

#Region "GetShippingPrice"

    ''' <summary>
    ''' Returns the shipping cost in base currency for a module id. "1" gives 0; "2" reads a fixed
    ''' amount from the module's settings; "3" multiplies basket weight by a per-kilogram setting;
    ''' "4" returns the per-product shipping total passed in. Any other id returns the Decimal
    ''' default of 0. Exceptions are logged, traced and rethrown to the caller.
    ''' </summary>
    Private Function GetShippingPrice(ByVal moduleId As String, ByVal totalWeight As Double, _
                                      ByVal totalShippingPrice As Decimal) As Decimal
        Try

            ' A Nothing id, as when ViewState("ShippingModuleId") was never set, compares like an
            ' empty string and so reaches Case Else.
            Select Case moduleId

                Case "1"    'EMS Russia - 1

                    Return 0
                Case "2"    'Fixed

                    ' Settings for module 2 are read as name/value rows, and only the row whose
                    ' name equals the literal below sets the result. If no such row exists the
                    ' function returns 0; if several do, the last one read wins.
                    Using conn As New SqlConnection(Connection.GetConnectionString)
                        conn.Open()
                        Dim command = New SqlCommand
                        With command
                            .Connection = conn
                            .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                            .CommandType = CommandType.StoredProcedure
                            .Parameters.AddWithValue("@ModuleID", 2)
                            Dim dataReader As SqlDataReader = .ExecuteReader
                            While dataReader.Read = True

                                Dim Name = CType(dataReader.Item("SettingName"), String)
                                Select Case Name
                                    Case "Стоимость доставки"
                                        GetShippingPrice = CType(dataReader.Item("SettingValue"), Decimal)
                                End Select
                            End While
                            dataReader.Close()

                        End With
                    End Using


                Case "3"    'On Weight

                    Using conn As New SqlConnection(Connection.GetConnectionString)
                        conn.Open()
                        Dim command = New SqlCommand
                        With command
                            .Connection = conn
                            .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                            .CommandType = CommandType.StoredProcedure
                            .Parameters.AddWithValue("@ModuleID", 3)
                            Dim dataReader As SqlDataReader = .ExecuteReader
                            While dataReader.Read = True

                                Dim Name = CType(dataReader.Item("SettingName"), String)
                                Select Case Name
                                    Case "Стоимость доставки 1 кг."
                                        ' The weight is a Double, so the product is computed as
                                        ' Double and converted to Decimal on assignment. For
                                        ' example, a weight of 2.5 and a setting of 100 give 250.
                                        GetShippingPrice = (totalWeight * CType(dataReader.Item("SettingValue"), Decimal))
                                End Select
                            End While
                            dataReader.Close()

                        End With
                    End Using

                Case "4"    'On Total Value

                    ' Module 4 charges the sum of the products' own shipping prices, which callers
                    ' take from the cart's TotalShippingPriceByProducts.
                    GetShippingPrice = totalShippingPrice

                Case Else
                    If moduleId.Split("|"c)(0).Equals("5") Then
                    End If

            End Select

        Catch ex As Exception
            ' The exception is logged with the id and written to the debug trace before being
            ' rethrown. LoadShipping and UpdateBasket catch it and show its message, while
            ' UserOrderConfirm and GetTotalPaymentPriceInBaseCurrency let it propagate.
            Core.Debug.LogError(ex, moduleId)
            Trace_writeTraceInfo(String.Format("Exception at GetShippingPrice(ByVal ModuleName As String = '{0}')  - Ex: {1}", moduleId, ex.Message), True)
            Throw
        End Try

    End Function

#End Region

#Region "Options"
    ''' <summary>
    ''' Turns the XML of a basket row's chosen custom options into an HTML block with one line per
    ''' option: option group title, colon, chosen value, then its price. Null or empty XML yields an
    ''' empty string, so rows without options add nothing to the table built by
    ''' GenerateHtmlOrderTable.
    ''' </summary>
    Public Function RenderSelectedOptions(ByVal xml As String) As String
        If String.IsNullOrEmpty(xml) Then
            Return String.Empty
        End If

        Dim info As New StringBuilder("<div class=""customoptions"" >")
        Dim xmlOptions As IList(Of LanvoLin.Data.EvaluatedCustomOptions) = LanvoLin.ShoppingCart.DeserializeEvaluatedCustomOptionsFromXml(xml)
        With xmlOptions
            For Each co As LanvoLin.Data.EvaluatedCustomOptions In xmlOptions

                info.Append(co.CustomOptionTitle)
                info.Append(": ")
                info.Append(co.OptionTitle)
                info.Append(" ")
                ' Only a positive surcharge gets a leading "+"; a zero price is printed without a
                ' sign. An option priced 50 yields the group title, the chosen value, "+" and then
                ' the formatted 50.
                If co.OptionPriceBC > 0 Then
                    info.Append("+")
                End If
                ' Uses the one-argument price formatter, the same one GenerateHtmlOrderTable uses
                ' for its summary rows, so the session rate and currency code are not passed.
                info.Append(Catalog.GetStringPrice(co.OptionPriceBC))
                info.Append("<br />")

            Next
        End With


        info.Append("</div>")

        Return info.ToString
    End Function
#End Region

#Region "UpdateBasket"

    ''' <summary>
    ''' Rebinds the basket list and recomputes the summary labels for product total, discount,
    ''' shipping and grand total. It runs on a currency change, when the review view is prepared and
    ''' after an order is placed. Any error is shown through msgErr and traced rather than rethrown.
    ''' </summary>
    Private Sub UpdateBasket()
        Try
            ' ----------------------------
            ' Refresh Basket on page
            ' ----------------------------
            Dim cart As New LanvoLin.ShoppingCart(CType(Session("Basket"), Basket.BasketDataTable))

            ' An empty cart hides both the item list and the summary panel; the totals below are
            ' still computed.
            If cart.HasProducts Then
                Me.DataListBasket.DataSource = cart.Data
                Me.DataListBasket.DataBind()
                Me.DataListBasket.Visible = True
                Me.pnlSummary.Visible = True
            Else
                Me.DataListBasket.Visible = False
                Me.pnlSummary.Visible = False
            End If
            ' Keeps the master page's basket display in step with this page's own.
            Master.UpdateBasket()

            Dim totalprice = cart.TotalPrice
            Dim discountpercent As Decimal = 0
            ' Picks the discount percent by walking all discount rows and keeping the percent of
            ' the last row, in table order, whose PriceRange is strictly below the total. With
            ' rows (1000, 5%) and (5000, 10%), a total of 6000 gives 10%, while a total of exactly
            ' 1000 gives 0.
            For Each OrderPriceDiscountRow As OrderPriceDiscount.OrderPriceDiscountRow In CType(Session("OrderPriceDiscount"), OrderPriceDiscount.OrderPriceDiscountDataTable)

                If totalprice > OrderPriceDiscountRow.PriceRange Then
                    discountpercent = OrderPriceDiscountRow.PercentDiscount
                End If
            Next

            ' The shipping module id comes from view state, stored when the shopper moved to the
            ' review step; see GetShippingPrice for the Nothing case.
            Dim shippingPrice As Decimal = GetShippingPrice(CType(Me.ViewState("ShippingModuleId"), String), cart.TotalShippingWeight, cart.TotalShippingPriceByProducts)

            Me.lblShippingPrice.Text = "+" & Catalog.GetStringPrice(shippingPrice, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"))
            Me.lblTotalOrderPrice.Text = Catalog.GetStringPrice(totalprice, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"))
            Me.lblOrderDiscount.Text = Catalog.GetStringDiscountPercent(totalprice, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"), discountpercent, True)
            ' The grand total is computed in base currency and then divided by the current rate. A
            ' total of 6000, shipping of 250 and a 10% discount give 6000 + 250 - 600 = 5650, and
            ' with a rate of 2 the result is 2825. Because the division is done here, the label
            ' below formats it with a rate of 1.
            Dim totalPriceCurrent As Decimal = CType(((totalprice + shippingPrice) - ((totalprice / 100) * discountpercent)) / CType(Session("CurrentCurrencyRate"), Double), Decimal)

            Me.lblTotalPrice.Text = Catalog.GetStringPrice(totalPriceCurrent, 1, Session("CurrentCurrencyCode"))
        Catch ex As Exception
            Core.Debug.LogError(ex, True)
            Me.msgErr(ex.Message & " at UpdateBasket")
            Trace_writeTraceInfo(String.Format("Exception at UpdateBasket - Ex: {0}", ex.Message), True)
        End Try
    End Sub

#End Region

#Region "User Buttons"

#Region "GetTotalPaymentPriceInBaseCurrency"

    ''' <summary>
    ''' Computes the amount due in base currency: product total plus shipping, minus the discount
    ''' percent of the product total. Unlike UpdateBasket, it takes the percent from
    ''' PriceRangeDiscount.GetDiscount and does not divide by the currency rate. Each call rebuilds
    ''' the cart and prices shipping again; UserOrderConfirm calls it for the order sum and again
    ''' inside each online payment case.
    ''' </summary>
    Private Function GetTotalPaymentPriceInBaseCurrency() As Double

        Dim cart As New LanvoLin.ShoppingCart(CType(Session("Basket"), Basket.BasketDataTable))
        Dim totalPrice As Decimal = cart.TotalPrice

        Dim shippingPrice As Decimal = GetShippingPrice(CType(Me.ViewState("ShippingModuleId"), String), cart.TotalShippingWeight, cart.TotalShippingPriceByProducts)

        Dim discountPercent As Decimal = PriceRangeDiscount.GetDiscount(CType(Session("OrderPriceDiscount"), OrderPriceDiscount.OrderPriceDiscountDataTable), totalPrice)

        ' Example: a total of 6000, shipping of 250 and a 10% discount give 6000 + 250 - 6000 /
        ' 100 * 10 = 5650.
        Dim totalPaymentPrice As Decimal = totalPrice + shippingPrice - (totalPrice / 100) * discountPercent

        Return CDbl(totalPaymentPrice)

    End Function
#End Region

#Region "QReg_UserRegistrationNow"
    ''' <summary>
    ''' Registers the quick-form shopper as a new customer, signs them in, saves the form address as
    ''' their first contact and mails the registration notice. It needs Session("UserPass"), which
    ''' btnConfirm_Click stores. It also relies on Master.AuthorizeTheUser to fill
    ''' Session("Customer"), because the contact reload below reads the customer ID from there.
    ''' </summary>
    Private Sub QReg_UserRegistrationNow()

        Dim conn As New SqlConnection
        Try



            Dim clsMail_Param_OnRegistration As clsMailParam_OnRegistration

            conn = New SqlConnection(Connection.GetConnectionString)
            Dim command = New SqlCommand
            Dim custRow As CustomerContact.CustomerContactRow
            Dim custGuid As String
            Dim myMsg As String

            Dim loginExist As Integer = 0

            conn.Open()

            With command

                .Connection = conn

                ' Each row the procedure returns counts as an existing login. One or more rows
                ' stop registration with the "login is busy" error, and the Finally block still
                ' closes the connection after Exit Sub.
                .CommandText = "[Customers].[sp_CheckLogInExist]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()

                .Parameters.AddWithValue("@Login", txtLogin.Text)
                Dim result As SqlDataReader = .ExecuteReader()

                While result.Read() = True

                    loginExist += 1

                End While

                result.Close()

                If loginExist > 0 Then
                    Me.msgErr(Resources.Resource.Client_Registration_LoginIsBusy)
                    conn.Close()
                    Exit Sub
                End If

                ' The new customer's key comes back as a string. It is passed as @CustomerGuid
                ' when the contact row is inserted below, which ties the contact to the account
                ' just created.
                custGuid = SQLData.InsertNewCustomer(1, Me.txtLogin.Text, Session("UserPass"), Me.txtFirstName.Text, Me.txtLastName.Text, "", Me.txtPhone.Text, False, Me.txtEmail.Text)

                'AUTHORIZATION------------------------------------------------------------------------ 
                Master.AuthorizeTheUser(Me.txtLogin.Text, Session("UserPass"), False, False)
                'AUTHORIZATION------------------------------------------------------------------------ 


                ' If customer registred then add new Contact Person with saome parameters like as from registration form 

                .CommandText = "[Customers].[sp_InsertCustomerContact]"
                ' Reuses the same command and open connection for the contact insert. Clearing the
                ' parameters first removes the @Login parameter left from the login check. The
                ' contact name is the form's first and last name, country is the drop-down's
                ' display text, and fax and ICQ are stored empty.
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()

                .Parameters.AddWithValue("@CustomerGuid", custGuid)
                .Parameters.AddWithValue("@Name", Me.txtFirstName.Text & " " & Me.txtLastName.Text)
                .Parameters.AddWithValue("@Country", Me.cboCountry.SelectedItem.Text)
                .Parameters.AddWithValue("@City", Me.txtCity.Text)
                .Parameters.AddWithValue("@Zone", Me.txtState.Text)
                .Parameters.AddWithValue("@Address", Me.txtAdress.Text)
                .Parameters.AddWithValue("@Zip", Me.txtZip.Text)
                .Parameters.AddWithValue("@Telephone", Me.txtPhone.Text)
                .Parameters.AddWithValue("@Fax", "")
                .Parameters.AddWithValue("@Email", Me.txtEmail.Text)
                .Parameters.AddWithValue("@ICQ", "")
                .ExecuteNonQuery()


            End With

            conn.Close()

            'override customercontact
            Session("CustomerContacts") = SQLData.GetCustomerContacts(CType(Session("Customer"), Customer.CustomerRow).ID)
            ' The session contacts are reloaded from the database so later steps see the new
            ' contact. When it is the only contact, it is made the base contact both in the
            ' database and in the cached customer row, which lets LoadDataToRegistredUser mark and
            ' preselect it.
            If CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable).Rows.Count = 1 Then

                custRow = CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable).Rows(0)
                SQLData.ChangeBaseContact(CType(Session("Customer"), Customer.CustomerRow).ID, custRow.ID)
                CType(Session("Customer"), Customer.CustomerRow).BaseContact = custRow.ID

            End If

            ' The mail parameters carry the password typed in txtPassword and the shop URL from
            ' session; BuildMail turns them into the message body.
            clsMail_Param_OnRegistration = New clsMailParam_OnRegistration

            With clsMail_Param_OnRegistration

                .FirstName = Me.txtFirstName.Text
                .LastName = Me.txtLastName.Text
                .RegDate = Now.Date
                .Password = Me.txtPassword.Text
                .Login = Me.txtLogin.Text
                .Subsrcibe = Resources.Resource.Client_Registration_No
                .ShopURL = Session("ShopURL")

            End With

            myMsg = SendMail.BuildMail(clsMail_Param_OnRegistration)

            ' In debug mode the message goes to the trace box instead of being sent. Otherwise the
            ' same body is mailed to the shopper and to the address held in
            ' Session("MailRegReport").
            If Session("isDebug") = True Then
                Trace_writeTraceInfo(Resources.Resource.Client_Registration_Whom & Me.txtEmail.Text & vbCr & Resources.Resource.Client_Registration_Text & myMsg, True)
            Else
                SendMail.SendMail(Me.txtEmail.Text, Session("ShopURL") & " - " & Resources.Resource.Client_Registration_RegSuccessful, myMsg, True)
                SendMail.SendMail(Session("MailRegReport"), Session("ShopURL") & " - " & Resources.Resource.Client_Registration_RegSuccessful, myMsg, True)
            End If


        Catch ex As Exception
            ' Any failure is logged and shown with " at registration". Steps finished before the
            ' failure, such as the account insert or the sign-in, stay in place.
            ' btnRegUserConfirm_Click then checks Session("Customer") to decide whether to go on
            ' with the order.
            Core.Debug.LogError(ex, True)
            conn.Close()
            Me.msgErr(ex.Message & " at registration")
        Finally
            conn.Close()
        End Try

    End Sub
#End Region

#Region "LoadForm_QReg_WithoutRegistration"
    ''' <summary>
    ''' Prepares the review view for quick-form shoppers. Billing and shipping show the same
    ''' HTML-encoded name and address from the form fields. The payment module and shipping method
    ''' name are then looked up, the shipping module is kept in view state, and the basket summary
    ''' is recomputed with it.
    ''' </summary>
    Private Sub LoadForm_QReg_WithoutRegistration()
        'here we load all needed data from previos panel(page) into loadform

        Me.lblBillingName.Text = Server.HtmlEncode(String.Format("{0} {1}", Me.txtFirstName.Text, Me.txtLastName.Text))
        Me.lblBillingInfo.Text = Server.HtmlEncode(String.Format("{0}, {1}, {2}, {3}, {4}, {5}", Me.cboCountry.SelectedItem.Text, Me.txtState.Text, Me.txtCity.Text, Me.txtZip.Text, Me.txtAdress.Text, Me.txtPhone.Text))

        Me.lblShippingName.Text = Server.HtmlEncode(String.Format("{0} {1}", Me.txtFirstName.Text, Me.txtLastName.Text))
        Me.lblShippingInfo.Text = Server.HtmlEncode(String.Format("{0}, {1}, {2}, {3}, {4}, {5}", Me.cboCountry.SelectedItem.Text, Me.txtState.Text, Me.txtCity.Text, Me.txtZip.Text, Me.txtAdress.Text, Me.txtPhone.Text))

        Dim conn As New SqlConnection
        Dim command As New SqlCommand
        Try
            Dim sqlResult As Object
            With command
                conn = New SqlConnection(Connection.GetConnectionString)
                .Connection = conn
                conn.Open()
                ' The payment list value is the payment type name, and the procedure maps it to a
                ' payment module name. When it returns nothing, ViewState("PaymentModule") keeps
                ' the empty string set in LoadPayment, and UserOrderConfirm then reaches its Case
                ' Else branch.
                .CommandText = "[Order].[sp_GetPaymentModuleNameByPaymentTypeName]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@PaymentTypeName", Me.PaymentMethod_QR.SelectedValue)
                sqlResult = .ExecuteScalar()
                If Not sqlResult Is Nothing Then
                    ViewState("PaymentModule") = sqlResult.ToString()
                End If

                ' The shipping list value is the module id from LoadShipping; only the method's
                ' display name for the review label is looked up here.
                .CommandText = "[Order].[sp_GetShippingMethodNameByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ShippingMethodID", Me.ShippingMethod_QR.SelectedValue)
                sqlResult = .ExecuteScalar()
                If Not sqlResult Is Nothing Then
                    Me.lblShippingMethod.Text = sqlResult.ToString()
                End If

                conn.Close()
            End With
        Catch ex As Exception
            ' Lookup errors are logged and shown but do not stop the method; the review view is
            ' still prepared with whatever was set.
            Core.Debug.LogError(ex, True)
            Me.msgErr(ex.Message & " at btnRegUserConfirm_Click")
            conn.Close()

        Finally
            conn.Close()
        End Try

        Me.lblPaymentType.Text = Me.PaymentMethod_QR.SelectedValue

        ' The company details panel is shown only for the three bill-style payment modules.
        ' UserOrderConfirm attaches company name and INN to the order only while this panel is
        ' visible.
        If (ViewState("PaymentModule") = Resources.Resource.Client_OrderConfirmation_Account _
            Or ViewState("PaymentModule") = "Квитанция Сбербанка" _
            Or ViewState("PaymentModule") = "Оплата по счету") Then
            Me.pnlInfoForBill2.Visible = True
        Else
            Me.pnlInfoForBill2.Visible = False
        End If

        ' Has to be stored before UpdateBasket, which reads it to price shipping; UserOrderConfirm
        ' reads it again when the order is saved.
        ViewState("ShippingModuleId") = Me.ShippingMethod_QR.SelectedItem.Value

        UpdateBasket()

        Me.txtValidCode.Focus()
        ' Pressing Enter in the captcha box or the comment box submits the order confirmation
        ' button.
        Me.txtValidCode.Attributes.Add("onkeypress", "return clickButton(event,'" & Me.btnRegUserConfirm.ClientID & "')")
        Me.txtComments.Attributes.Add("onkeypress", "return clickButton(event,'" & Me.btnRegUserConfirm.ClientID & "')")


    End Sub
#End Region

#Region "ButtonConfirmOrder"
    ''' <summary>
    ''' Validates the quick order form and, if it passes, prepares and shows the review view (view
    ''' 3). Each checked box gets a valid or invalid CSS class, and a single flag collects the
    ''' overall result, so every problem is marked in one pass instead of stopping at the first.
    ''' </summary>
    Protected Sub btnConfirm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfirm.Click

        Me.lblError.Text = ""

        ' While the region drop-down is shown, its text is copied into txtState. Later code,
        ' including the state check and the order fields, can then read the state from one place.
        If Me.MultiViewRegion.ActiveViewIndex = 0 Then
            Me.txtState.Text = Me.cboRegion.SelectedItem.Text
        End If

        Dim flagAllStringIsValid As Boolean = True


        Me.ulNonRegistredUserValidation.InnerHtml = ""


        ' Login and password rules apply only when the shopper chose to register, as recorded in
        ' Session("isRegNewUser") by Page_Load.
        If Session("isRegNewUser") = True Then

            If Not String.IsNullOrEmpty(Me.txtLogin.Text) Then
                Me.txtLogin.CssClass = "OrderConfirmation_ValidTextBox"
            Else
                Me.txtLogin.CssClass = "OrderConfirmation_InvalidTextBox"
                flagAllStringIsValid = False
            End If

            If Not String.IsNullOrEmpty(Me.txtPassword.Text) Then
                Me.txtPassword.CssClass = "OrderConfirmation_ValidTextBox"
            Else
                Me.txtPassword.CssClass = "OrderConfirmation_InvalidTextBox"
                flagAllStringIsValid = False
            End If

            If Not String.IsNullOrEmpty(Me.txtPasswordConfirm.Text) Then
                Me.txtPasswordConfirm.CssClass = "OrderConfirmation_ValidTextBox"
            Else
                Me.txtPasswordConfirm.CssClass = "OrderConfirmation_InvalidTextBox"
                flagAllStringIsValid = False
            End If

            ' Runs after the single-field checks and can overwrite their classes. Both password
            ' boxes end up valid only when both are filled and equal. For example, "abc" and "abd"
            ' are both filled but differ, so both turn invalid.
            If (Not String.IsNullOrEmpty(Me.txtPasswordConfirm.Text) _
                And Not String.IsNullOrEmpty(Me.txtPassword.Text) _
                And Me.txtPassword.Text = Me.txtPasswordConfirm.Text) Then
                Me.txtPassword.CssClass = "OrderConfirmation_ValidTextBox"
                Me.txtPasswordConfirm.CssClass = "OrderConfirmation_ValidTextBox"
            Else
                Me.txtPassword.CssClass = "OrderConfirmation_InvalidTextBox"
                Me.txtPasswordConfirm.CssClass = "OrderConfirmation_InvalidTextBox"
                flagAllStringIsValid = False
            End If
        End If

        If Not String.IsNullOrEmpty(Me.txtFirstName.Text) Then
            Me.txtFirstName.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtFirstName.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If

        If Not String.IsNullOrEmpty(Me.txtLastName.Text) Then
            Me.txtLastName.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtLastName.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If

        If Not String.IsNullOrEmpty(Me.txtEmail.Text) Then
            Me.txtEmail.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtEmail.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If

        Dim objPostalCodeRegEx = New Regex("\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", RegexOptions.Multiline)
        If objPostalCodeRegEx.IsMatch(Me.txtEmail.Text) Then
            Me.txtEmail.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtEmail.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If


        If Not String.IsNullOrEmpty(Me.txtCity.Text) Then
            Me.txtCity.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtCity.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If


        If Not String.IsNullOrEmpty(Me.txtCity.Text) Then
            Me.txtCity.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtCity.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If

        If Not String.IsNullOrEmpty(Me.txtState.Text) Then
            Me.txtState.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtState.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If

        If Not String.IsNullOrEmpty(Me.txtPhone.Text) Then
            Me.txtPhone.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtPhone.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If

        ' Runs whenever the login box has text, registering or not, and adds a "login is busy"
        ' line to the list. The generic "fill in the fields" line is added after it, because the
        ' flag is now False.
        If Not String.IsNullOrEmpty(Me.txtLogin.Text) AndAlso MembershipService.isUserLoginExist(Me.txtLogin.Text) Then
            Me.txtLogin.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
            Me.ulNonRegistredUserValidation.Visible = True
            Me.ulNonRegistredUserValidation.InnerHtml &= String.Format("<li>{0}</li>", Resources.Resource.Client_Registration_LoginIsBusy)
        End If

        If flagAllStringIsValid = False Then
            Me.ulNonRegistredUserValidation.Visible = True
            Me.ulNonRegistredUserValidation.InnerHtml &= String.Format("<li>{0}</li>", Resources.Resource.Client_OrderConfirmation_EnterEmptyField)
            Exit Sub
        Else
            Me.ulNonRegistredUserValidation.Visible = False

            ' The password is kept in session because QReg_UserRegistrationNow runs on a later
            ' postback, when btnRegUserConfirm_Click fires.
            Session("UserPass") = Me.txtPassword.Text

            ' Removing the flag does not end registration. Page_Load sets it again from the cmd
            ' query value on the next postback, before btnRegUserConfirm_Click reads it.
            Session.Remove("isRegNewUser")


            LoadForm_QReg_WithoutRegistration()
            Me.MultiView1.ActiveViewIndex = 3
        End If

    End Sub
#End Region

#Region "btnRegUserGoNext Handler"
    ''' <summary>
    ''' For a signed-in customer, fills the review labels from the selected buyer (billing) and
    ''' shipping contacts. It then looks up the payment module and shipping method name, stores the
    ''' shipping module in view state, recomputes totals and moves to the review view. Without a
    ''' session customer the contact step is skipped and the labels keep their earlier text.
    ''' </summary>
    Protected Sub btnRegUserGoNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegUserGoNext.Click

        If Not Session("Customer") Is Nothing Then
            For Each row As CustomerContact.CustomerContactRow In CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable)
                If Me.CustomerContactsBayers.SelectedValue = row.ID Then
                    Me.lblBillingName.Text = row.Name
                    Me.lblBillingInfo.Text = StringProcessing.ConvertToLinedAddress(row)
                End If
                If Me.CustomerContacts.SelectedValue = row.ID Then
                    Me.lblShippingName.Text = row.Name
                    Me.lblShippingInfo.Text = StringProcessing.ConvertToLinedAddress(row)
                End If
            Next
        End If

        Dim conn As New SqlConnection
        Dim command As New SqlCommand
        Try
            Dim sqlResult As Object
            With command
                conn = New SqlConnection(Connection.GetConnectionString)
                .Connection = conn
                conn.Open()
                .CommandText = "[Order].[sp_GetPaymentModuleNameByPaymentTypeName]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@PaymentTypeName", Me.PaymentMethod_regUser.SelectedValue)
                sqlResult = .ExecuteScalar()
                If Not sqlResult Is Nothing Then
                    ViewState("PaymentModule") = sqlResult.ToString()
                End If

                ' Only the part before the first "|" is used as the shipping method ID. A value
                ' without "|" is used whole, as with the module ids that LoadShipping adds.
                Dim resultCurColumn As String = Me.ShippingMethod_regUser.SelectedValue.Split("|"c)(0)
                .CommandText = "[Order].[sp_GetShippingMethodNameByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ShippingMethodID", resultCurColumn)
                sqlResult = .ExecuteScalar()
                If Not sqlResult Is Nothing Then
                    Me.lblShippingMethod.Text = sqlResult.ToString()
                End If
                conn.Close()
            End With
        Catch ex As Exception
            Core.Debug.LogError(ex, sender, e)
            Me.msgErr(ex.Message & " at btnRegUserConfirm_Click")
            conn.Close()
        Finally
            conn.Close()
        End Try

        Me.lblPaymentType.Text = Me.PaymentMethod_regUser.SelectedValue

        If (ViewState("PaymentModule") = Resources.Resource.Client_OrderConfirmation_Account _
            Or ViewState("PaymentModule") = "Квитанция Сбербанка" _
            Or ViewState("PaymentModule") = "Оплата по счету") Then
            Me.pnlInfoForBill2.Visible = True
        Else
            Me.pnlInfoForBill2.Visible = False
        End If

        ' The full selected value is stored, while UserOrderConfirm converts only the part before
        ' "|" into the order's ShippingMethodId.
        ViewState("ShippingModuleId") = Me.ShippingMethod_regUser.SelectedItem.Value

        UpdateBasket()

        Me.txtValidCode.Focus()
        Me.txtValidCode.Attributes.Add("onkeypress", "return clickButton(event,'" & Me.btnRegUserConfirm.ClientID & "')")
        Me.txtComments.Attributes.Add("onkeypress", "return clickButton(event,'" & Me.btnRegUserConfirm.ClientID & "')")
        Me.MultiView1.ActiveViewIndex = 3
    End Sub

#End Region


#Region "btnAuthGO Handler"
    ''' <summary>
    ''' Signs the shopper in from view 0. An empty login or password box is marked invalid and
    ''' blocks the attempt. The message list checks trimmed values separately, so a value made only
    ''' of spaces gets a message yet still counts as filled and is sent for sign-in.
    ''' </summary>
    Protected Sub btnAuthGO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAuthGO.Click

        Dim flagAllStringIsValid As Boolean = True

        If Not String.IsNullOrEmpty(Me.txtAuthLogin.Text) Then
            Me.txtAuthLogin.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtAuthLogin.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If

        If Not String.IsNullOrEmpty(Me.txtAuthPWD.Text) Then
            Me.txtAuthPWD.CssClass = "OrderConfirmation_ValidTextBox"
        Else
            Me.txtAuthPWD.CssClass = "OrderConfirmation_InvalidTextBox"
            flagAllStringIsValid = False
        End If

        Me.ulValidFaild.InnerHtml = ""
        If Me.txtAuthLogin.Text.Trim = "" Then
            Me.ulValidFaild.InnerHtml &= String.Format("<li>{0}</li>", Resources.Resource.Client_OrderConfirmation_EnterLogin)
        End If
        If Me.txtAuthPWD.Text.Trim = "" Then
            Me.ulValidFaild.InnerHtml &= String.Format("<li>{0}</li>", Resources.Resource.Client_OrderConfirmation_EnterPassword)
        End If

        If Not Me.ulValidFaild.InnerHtml = "" Then
            Me.ulValidFaild.Visible = True
        End If

        If Not flagAllStringIsValid Then

        Else

            ' Success is judged only by Session("Customer") afterwards. When it is filled, the
            ' contact and registered-user lists are loaded and view 2 is shown; otherwise the
            ' message list is replaced by the wrong-password text.
            Master.AuthorizeTheUser(Me.txtAuthLogin.Text, Me.txtAuthPWD.Text, False, True)
            If Session("Customer") Is Nothing Then
                Me.ulValidFaild.Visible = True
                Me.ulValidFaild.InnerHtml = String.Format("<li>{0}</li>", Resources.Resource.Client_MasterPage_WrongPassword)
            Else
                LoadDataToRegistredUser()
                LoadPaymentAndShipping(1, 0, 0) 'Load Payment Method and Shipping Method
                Me.MultiView1.ActiveViewIndex = 2
            End If
        End If


    End Sub
#End Region

#Region "btnBackToPaymentType_Click"
    ''' <summary>
    ''' Returns from the review view to the step the shopper came from: the quick form (view 1)
    ''' without a session customer, or the contact and method choice (view 2) with one.
    ''' </summary>
    Protected Sub btnBackToPaymentType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBackToPaymentType.Click
        If Session("Customer") Is Nothing Then
            Me.MultiView1.ActiveViewIndex = 1
        Else
            Me.MultiView1.ActiveViewIndex = 2
        End If
    End Sub
#End Region

#End Region

#Region "User Confirm Button "

#Region "UserOrderConfirm Validation"
    ''' <summary>
    ''' Cleans the comment text in place, removing angle and curly brackets and turning semicolons
    ''' into full stops, so the stored order comment and the mail body both get the cleaned text. It
    ''' then checks the captcha and returns True only when no message was added.
    ''' </summary>
    Private Function UserOrderConfirm_Validation() As Boolean
        Dim isValid As Boolean = False

        If Not String.IsNullOrEmpty(Me.txtComments.Text) Then
            Me.txtComments.Text = Me.txtComments.Text.Replace("<", "")
            Me.txtComments.Text = Me.txtComments.Text.Replace(">", "")
            Me.txtComments.Text = Me.txtComments.Text.Replace("{", "")
            Me.txtComments.Text = Me.txtComments.Text.Replace("}", "")
            Me.txtComments.Text = Me.txtComments.Text.Replace(";", ".")
        End If


        Me.ulValid.InnerHtml = ""


        '-------------------------------------------------------
        ' CAPTCHA check
        '-------------------------------------------------------
        If Me.dnfValid.Validate(Me.txtValidCode.Text) Then
            Me.txtValidCode.CssClass = "OrderConfirmation_ValidTextBox"
            ' After a correct code a new challenge is requested, so the same code cannot be reused
            ' for a second submission.
            Me.dnfValid.TryNew()
        Else
            Me.ulValid.InnerHtml = String.Format("<li>{0}</li>", Resources.Resource.Client_Registration_CodeDiffrent)
            Me.txtValidCode.CssClass = "OrderConfirmation_InvalidTextBox"
        End If
        '-------------------------------------------------------

        If Not Me.ulValid.InnerHtml = "" Then
            Me.ulValid.Visible = True
            isValid = False
        Else
            Me.ulValid.Visible = False
            isValid = True
        End If

        Return isValid
    End Function
#End Region

    ''' <summary>
    ''' Places the order. The user type decides where customer, shipping and billing data come from:
    ''' the quick form, the account just registered, or the chosen contacts of a signed-in customer.
    ''' The method then saves the order, prepares the payment step, sends mails, releases reserved
    ''' basket items, empties the basket and shows view 4.
    ''' </summary>
    Private Sub UserOrderConfirm(Optional ByVal UserType As enUserType = OrderConfirmation.enUserType.RegistredUser)

        ' Only shows the trial notice; the order is still placed.
        If TrialLimit.isOrderTrialLimitOver() Then
            msgInfo(Resources.Resource.Admin_TrialLimit_OrderCountOver)
        End If

        Select Case UserType
            Case OrderConfirmation.enUserType.NewUserWithOutRegistration
                'nothing to check
            Case OrderConfirmation.enUserType.JustRegistredUser
                ' Both customer-based types require a session customer; without one the shopper is
                ' sent to the home page.
                If Session("Customer") Is Nothing Then
                    Me.Page.Response.Redirect("Default.aspx")
                    Exit Sub
                End If
            Case OrderConfirmation.enUserType.RegistredUser
                If Session("Customer") Is Nothing Then
                    Me.Page.Response.Redirect("Default.aspx")
                    Exit Sub
                End If
        End Select

        ' A missing or empty basket goes back to the cart page. Failed validation keeps the review
        ' view so the shopper can retry the captcha.
        If Session("Basket") Is Nothing OrElse CType(Session("Basket"), BasketDataTable).Rows.Count = 0 Then
            Me.Page.Response.Redirect("ShoppingCart.aspx")
        ElseIf Not UserOrderConfirm_Validation() Then
            Me.MultiView1.ActiveViewIndex = 3 'If error 
        Else

            Dim isComplete As Boolean = True
            Dim errMsg As String = ""

            Dim clsMail_Param_OnNewOrder As clsMailParam_OnNewOrder
            Dim bodyMailNewOrder As String
            Dim managerName As String
            Dim userEmail As String = ""

            Dim orderID As Integer
            Dim cart As LanvoLin.ShoppingCart
            Dim discountprice, totalprice As Decimal
            Dim newOrder As New LanvoLin.Data.Order()

            'start shipping methods 

            Select Case UserType
                Case OrderConfirmation.enUserType.NewUserWithOutRegistration
                    ' CInt is applied to the list value, which is the module id string set by
                    ' LoadShipping.
                    newOrder.ShippingMethodId = CInt(Me.ShippingMethod_QR.SelectedValue)

                    ' Orders without an account are filed under the shared customer ID from
                    ' settings, while the contact data comes from the form. Shipping and billing
                    ' get the same values, and an empty address is stored as Nothing.
                    newOrder.CustomerID = LanvoLin.Settings.GetQRUserID()
                    newOrder.PaymentType = Me.PaymentMethod_QR.SelectedValue

                    newOrder.ShippingName = String.Format("{0} {1}", Me.txtFirstName.Text, Me.txtLastName.Text)
                    newOrder.ShippingCountry = Me.cboCountry.SelectedItem.Text
                    newOrder.ShippingZone = Me.txtState.Text
                    newOrder.ShippingCity = Me.txtCity.Text
                    newOrder.ShippingZip = Me.txtZip.Text
                    If String.IsNullOrEmpty(Me.txtAdress.Text) Then
                        newOrder.ShippingAddress = Nothing
                    Else
                        newOrder.ShippingAddress = Me.txtAdress.Text
                    End If
                    newOrder.ShippingEmail = Me.txtEmail.Text
                    newOrder.ShippingTelephone = Me.txtPhone.Text
                    newOrder.ShippingFax = Nothing

                    newOrder.BillingName = String.Format("{0} {1}", Me.txtFirstName.Text, Me.txtLastName.Text)
                    newOrder.BillingCountry = Me.cboCountry.SelectedItem.Text
                    newOrder.BillingZone = Me.txtState.Text

                    newOrder.BillingCity = Me.txtCity.Text
                    newOrder.BillingZip = Me.txtZip.Text
                    If String.IsNullOrEmpty(Me.txtAdress.Text) Then
                        newOrder.BillingAddress = Nothing
                    Else
                        newOrder.BillingAddress = Me.txtAdress.Text
                    End If
                    newOrder.BillingEmail = Me.txtEmail.Text
                    newOrder.BillingTelephone = Me.txtPhone.Text
                    newOrder.BillingFax = Nothing

                    userEmail = Me.txtEmail.Text

                ' A just-registered customer's order takes its method choices from the quick-order
                ' lists, since that is the form they filled in.
                Case OrderConfirmation.enUserType.JustRegistredUser
                    newOrder.ShippingMethodId = CInt(Me.ShippingMethod_QR.SelectedValue)

                    newOrder.CustomerID = CType(Session("Customer"), Customer.CustomerRow).ID
                    newOrder.PaymentType = Me.PaymentMethod_QR.SelectedValue

                    'Set shipping and billing address params. 
                    For Each row As CustomerContact.CustomerContactRow In Session("CustomerContacts")

                        ' Every contact row is copied in turn with no selection check, so the
                        ' order ends up with the last row's data. For a new account that list
                        ' normally holds just the contact inserted during registration. Empty
                        ' zone, zip, phone and fax values become Nothing.
                        newOrder.ShippingName = row.Name
                        newOrder.ShippingCountry = row.Country
                        If row.Zone = "" Then
                            newOrder.ShippingZone = Nothing
                        Else
                            newOrder.ShippingZone = row.Zone
                        End If
                        newOrder.ShippingCity = row.City

                        If row.Zip = "" Then
                            newOrder.ShippingZip = Nothing
                        Else
                            newOrder.ShippingZip = row.Zip
                        End If

                        newOrder.ShippingAddress = row.Address
                        newOrder.ShippingEmail = row.Email
                        If row.Phone = "" Then
                            newOrder.ShippingTelephone = Nothing
                        Else
                            newOrder.ShippingTelephone = row.Phone
                        End If
                        If row.Fax = "" Then
                            newOrder.ShippingFax = Nothing
                        Else
                            newOrder.ShippingFax = row.Fax
                        End If

                        newOrder.BillingName = row.Name
                        newOrder.BillingCountry = row.Country

                        If row.Zone = "" Then
                            newOrder.BillingZone = Nothing
                        Else
                            newOrder.BillingZone = row.Zone
                        End If
                        newOrder.BillingCity = row.City

                        If row.Zip = "" Then
                            newOrder.BillingZip = Nothing
                        Else
                            newOrder.BillingZip = row.Zip
                        End If

                        newOrder.BillingAddress = row.Address
                        newOrder.BillingEmail = row.Email
                        If row.Phone = "" Then
                            newOrder.BillingTelephone = Nothing
                        Else
                            newOrder.BillingTelephone = row.Phone
                        End If
                        If row.Fax = "" Then
                            newOrder.BillingFax = Nothing
                        Else
                            newOrder.BillingFax = row.Fax
                        End If
                        userEmail = row.Email
                    Next

                Case OrderConfirmation.enUserType.RegistredUser

                    ' Only the part before "|" is converted to the method ID, matching
                    ' btnRegUserGoNext_Click.
                    newOrder.ShippingMethodId = CInt(Me.ShippingMethod_regUser.SelectedValue.Split("|"c)(0))

                    newOrder.CustomerID = CType(Session("Customer"), Customer.CustomerRow).ID
                    newOrder.PaymentType = Me.PaymentMethod_regUser.SelectedValue

                    For Each row As CustomerContact.CustomerContactRow In Session("CustomerContacts")

                        ' Shipping fields come from the row chosen in the shipping contact list,
                        ' and billing fields from the row chosen in the buyer list; both can be
                        ' the same row. The address for the customer mail is taken from the buyer
                        ' row.
                        If row.ID = Me.CustomerContacts.SelectedValue Then
                            newOrder.ShippingName = row.Name
                            newOrder.ShippingCountry = row.Country
                            If row.Zone = "" Then
                                newOrder.ShippingZone = Nothing
                            Else
                                newOrder.ShippingZone = row.Zone
                            End If
                            newOrder.ShippingCity = row.City
                            If row.Zip = "" Then
                                newOrder.ShippingZip = Nothing
                            Else
                                newOrder.ShippingZip = row.Zip
                            End If
                            newOrder.ShippingAddress = row.Address
                            newOrder.ShippingEmail = row.Email
                            If row.Phone = "" Then
                                newOrder.ShippingTelephone = Nothing
                            Else
                                newOrder.ShippingTelephone = row.Phone
                            End If
                            If row.Fax = "" Then
                                newOrder.ShippingFax = Nothing
                            Else
                                newOrder.ShippingFax = row.Fax
                            End If
                        End If

                        If row.ID = Me.CustomerContactsBayers.SelectedValue Then
                            newOrder.BillingName = row.Name
                            newOrder.BillingCountry = row.Country
                            If row.Zone = "" Then
                                newOrder.BillingZone = Nothing
                            Else
                                newOrder.BillingZone = row.Zone
                            End If

                            newOrder.BillingCity = row.City
                            If row.Zip = "" Then
                                newOrder.BillingZip = Nothing
                            Else
                                newOrder.BillingZip = row.Zip
                            End If

                            newOrder.BillingAddress = row.Address
                            newOrder.BillingEmail = row.Email
                            If row.Phone = "" Then
                                newOrder.BillingTelephone = Nothing
                            Else
                                newOrder.BillingTelephone = row.Phone
                            End If
                            If row.Fax = "" Then
                                newOrder.BillingFax = Nothing
                            Else
                                newOrder.BillingFax = row.Fax
                            End If

                            userEmail = row.Email

                        End If

                    Next

            End Select

            'end  shipping methods 

            newOrder.OrderStatusID = 1
            ' New orders start with status 1 and affiliate 0.
            newOrder.AffiliateID = 0

            ' calculate shipping price 
            cart = New LanvoLin.ShoppingCart(CType(Session("Basket"), Basket.BasketDataTable))

            ' The product total and discount percent come from a fresh cart built on the session
            ' basket. The percent is stored as OrderDiscount, while the money amount of the
            ' discount is computed only for the HTML table below.
            totalprice = cart.TotalPrice
            discountprice = PriceRangeDiscount.GetDiscount(CType(Session("OrderPriceDiscount"), OrderPriceDiscount.OrderPriceDiscountDataTable), totalprice)

            ' Shipping is priced again from the module kept in view state when the shopper moved
            ' to the review view.
            newOrder.ShippingCost = GetShippingPrice(CType(Me.ViewState("ShippingModuleId"), String), cart.TotalShippingWeight, cart.TotalShippingPriceByProducts)
            ' end shipping method 


            'start other order params

            newOrder.OrderDiscount = discountprice
            newOrder.CustomerIP = Me.Page.Request.UserHostAddress
            ' The sum is the amount due in base currency, from GetTotalPaymentPriceInBaseCurrency.
            ' CurrencyCode and CurrencyValue below record which currency and rate the shopper was
            ' viewing.
            newOrder.Sum = GetTotalPaymentPriceInBaseCurrency()


            newOrder.OrderDate = Now

            newOrder.PaymentDate = Now

            ' The comment was already cleaned by UserOrderConfirm_Validation; a blank comment is
            ' stored as Nothing.
            If String.IsNullOrEmpty(Me.txtComments.Text.Trim) Then
                newOrder.CustomerComment = Nothing
            Else
                newOrder.CustomerComment = Me.txtComments.Text
            End If

            newOrder.CurrencyCode = CType(Session("CurrentCurrency"), String)
            newOrder.CurrencyValue = CType(Session("CurrentCurrencyRate"), Double)

            newOrder.OrderShoppingCart = cart

            orderID = -1

            ' Company details are attached only when the bill panel is shown and at least one of
            ' company name or INN is filled in.
            If Me.pnlInfoForBill2.Visible = True Then
                If (Not String.IsNullOrEmpty(Me.txtCompanyName.Text)) OrElse (Not String.IsNullOrEmpty(Me.txtINN.Text)) Then
                    Dim details = New LanvoLin.Data.PaymentDetails()
                    details.CompanyName = Me.txtCompanyName.Text
                    details.INN = Me.txtINN.Text

                    newOrder.PaymentDetails = details
                End If
            End If

            ' The order is saved here, before any payment module is prepared. A later payment
            ' error therefore leaves a saved order and is reported in the manager's mail rather
            ' than undoing it.
            orderID = LanvoLin.Core.ProductService.AddOrder(newOrder)
            ' CreataOrder Print Table
            Dim OrderTable As String = GenerateHtmlOrderTable(CType(Session("Basket"), BasketDataTable), totalprice, (totalprice * discountprice) / 100, newOrder.ShippingCost)

            ' The notification carries the order ID, the order sum as text and the customer's last
            ' name followed by first name. The name comes from the form for shoppers without an
            ' account and from the session customer otherwise.
            managerName = Nothing

            Select Case UserType
                Case OrderConfirmation.enUserType.NewUserWithOutRegistration
                    managerName = String.Format("{0} {1}", txtLastName.Text, txtFirstName.Text)
                Case OrderConfirmation.enUserType.JustRegistredUser
                    managerName = String.Format("{0} {1}", CType(Session("Customer"), Customer.CustomerRow).LastName, CType(Session("Customer"), Customer.CustomerRow).FirstName)
                Case OrderConfirmation.enUserType.RegistredUser
                    managerName = String.Format("{0} {1}", CType(Session("Customer"), Customer.CustomerRow).LastName, CType(Session("Customer"), Customer.CustomerRow).FirstName)
            End Select

            LanvoLin.Core.ProductService.AddNotification(orderID, managerName, CType(newOrder.Sum, String))


            ' Set by every online payment case that stores a form in session; it decides whether
            ' the button leading on to payment processing is shown at the end.
            Dim hasPayPal As Boolean = False

            ' A module name of "-" skips payment preparation entirely and leaves the payment
            ' button as it was. Empty or unknown names reach Case Else, which hides it.
            If ViewState("PaymentModule") <> "-" Then
                Select Case CStr(ViewState("PaymentModule"))
                    Case "Квитанция Сбербанка"
                        Try
                            ' The printable-document cases share one pattern: the order ID goes
                            ' into session, and the payment button gets a label and an onclick
                            ' that opens a printable page. In that URL the order ID is combined
                            ' with a constant by Xor, and company name and INN are URL-encoded.
                            ' Errors inside a case are logged and recorded without undoing the
                            ' order.
                            Session("OrderID") = orderID
                            btnPaymentFunctionality.Value = Resources.Resource.Client_OrderConfirmation_PrintLuggage
                            btnPaymentFunctionality.Attributes.Add("onclick", String.Format("javascript:open_printable_version('Bill.aspx?orderid={0}&bill_CompanyName={1}&bill_INN={2}');", orderID Xor 8367, System.Web.HttpUtility.UrlEncode(txtCompanyName.Text), System.Web.HttpUtility.UrlEncode(txtINN.Text)))

                            btnPaymentFunctionality.Visible = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at Квитанция Сбербанка"
                        End Try
                        Exit Select
                    Case "Оплата по счету"
                        Try
                            Session("OrderID") = orderID
                            btnPaymentFunctionality.Value = Resources.Resource.Client_OrderConfirmation_PrintBill
                            btnPaymentFunctionality.Attributes.Add("onclick", String.Format("javascript:open_printable_version('Bill2.aspx?orderid={0}&bill_CompanyName={1}&bill_INN={2}');", orderID Xor 8367, System.Web.HttpUtility.UrlEncode(txtCompanyName.Text), System.Web.HttpUtility.UrlEncode(txtINN.Text)))

                            btnPaymentFunctionality.Visible = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at " & Resources.Resource.Client_OrderConfirmation_Account
                        End Try
                        Exit Select
                    Case "Check"
                        Try
                            Session("OrderID") = orderID
                            btnPaymentFunctionality.Value = Resources.Resource.Client_OrderConfirmation_PrintCheck
                            ' This printable page gets the session currency in its URL instead of
                            ' company details.
                            btnPaymentFunctionality.Attributes.Add("onclick", String.Format("javascript:open_printable_version('Check.aspx?orderid={0}&currency={1}');", (orderID Xor 8367), Session("CurrentCurrency")))

                            btnPaymentFunctionality.Visible = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at " & Resources.Resource.Client_OrderConfirmation_Check
                        End Try
                        Exit Select
                    Case "Счет 1С"
                        Try
                            Session("OrderID") = orderID
                            btnPaymentFunctionality.Value = Resources.Resource.Client_OrderConfirmation_PrintBill
                            btnPaymentFunctionality.Attributes.Add("onclick", String.Format("javascript:open_printable_version('Bill3.aspx?orderid={0}&bill3_CompanyName={1}&bill3_INN={2}');", orderID Xor 8367, System.Web.HttpUtility.UrlEncode(txtCompanyName.Text), System.Web.HttpUtility.UrlEncode(txtINN.Text)))

                            btnPaymentFunctionality.Visible = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at Счет 1С"
                        End Try
                        Exit Select
                    Case "PayPal"
                        Try
                            ' The online payment cases share a second pattern. A payment module
                            ' object is filled with the order number or description and the amount
                            ' due in base currency. The form it generates goes into
                            ' Session("SubmitPaymentForm"), for some cases with a button caption,
                            ' ready for a later page to submit.
                            Dim payPal = New PayPal_PaymentModule()
                            With payPal
                                .Param_OrderID = orderID
                                .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                            End With
                            Session("SubmitPaymentForm") = payPal.GetPaymentForm()
                            Session("SubmitPaymentFormButtonName") = Resources.Resource.Client_OrderConfirmation_PayPal
                            hasPayPal = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at PayPal"
                        End Try
                        Exit Select
                    Case "WebMoney"
                        Try
                            Dim webMoneyPaymentModule = New WebMoney_PaymentModule()
                            With webMoneyPaymentModule
                                .Param_PaymentNumber = orderID
                                .Param_PaymentDescription = Resources.Resource.Client_OrderConfirmation_PayOrder & "#" & orderID
                                .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                            End With
                            Session("SubmitPaymentForm") = webMoneyPaymentModule.GetPaymentForm()
                            Session("SubmitPaymentFormButtonName") = Resources.Resource.Client_OrderConfirmation_PayWebMoney
                            hasPayPal = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at WebMoney"
                        End Try
                        Exit Select
                    Case "2checkout"
                        Try
                            Dim twoCheckoutModule = New TwoCheckout_PaymentModule()
                            ' Shoppers without an account and just-registered ones supply payer
                            ' details from the form; signed-in customers supply them from the
                            ' selected shipping contact. The amount is rounded to two places, and
                            ' the ZIP is sent empty in every branch.
                            Select Case UserType
                                Case OrderConfirmation.enUserType.NewUserWithOutRegistration
                                    With twoCheckoutModule
                                        .Param_Card_holder_name = String.Format("{0} {1}", Me.txtFirstName.Text, Me.txtLastName.Text)
                                        .Param_City = Me.txtCity.Text
                                        .Param_Country = Me.cboCountry.SelectedItem.Text
                                        .Param_Email = Me.txtEmail.Text
                                        .Param_OrderID = orderID
                                        .Param_Phone = Me.txtPhone.Text
                                        .Param_PriceInBaseCurrency = Math.Round(GetTotalPaymentPriceInBaseCurrency(), 2)
                                        .Param_Street_address = Me.txtAdress.Text
                                        .Param_Zip = ""
                                    End With
                                Case OrderConfirmation.enUserType.JustRegistredUser
                                    With twoCheckoutModule
                                        .Param_Card_holder_name = String.Format("{0} {1}", Me.txtFirstName.Text, Me.txtLastName.Text)
                                        .Param_City = Me.txtCity.Text
                                        .Param_Country = Me.cboCountry.SelectedItem.Text
                                        .Param_Email = Me.txtEmail.Text
                                        .Param_OrderID = orderID
                                        .Param_Phone = Me.txtPhone.Text
                                        .Param_PriceInBaseCurrency = Math.Round(GetTotalPaymentPriceInBaseCurrency(), 2)
                                        .Param_Street_address = Me.txtAdress.Text
                                        .Param_Zip = ""
                                    End With
                                Case OrderConfirmation.enUserType.RegistredUser
                                    For Each row As CustomerContact.CustomerContactRow In Session("CustomerContacts")
                                        If row.ID = Me.CustomerContacts.SelectedValue Then
                                            With twoCheckoutModule
                                                .Param_Card_holder_name = row.Name
                                                .Param_City = row.City
                                                .Param_Country = row.Country
                                                .Param_Email = row.Email
                                                .Param_OrderID = orderID
                                                .Param_Phone = row.Phone
                                                .Param_PriceInBaseCurrency = Math.Round(GetTotalPaymentPriceInBaseCurrency(), 2)
                                                .Param_Street_address = row.Address
                                                .Param_Zip = ""
                                            End With
                                        End If
                                    Next
                            End Select
                            Session("SubmitPaymentForm") = twoCheckoutModule.GetPaymentForm()
                            hasPayPal = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at 2checkout"
                        End Try
                        Exit Select
                    Case "Assist"
                        Try
                            Dim assistPaymentModule = New Assist_PaymentModule()
                            Select Case UserType
                                Case OrderConfirmation.enUserType.NewUserWithOutRegistration
                                    With assistPaymentModule
                                        .Param_FirstName = Me.txtFirstName.Text
                                        .Param_LastName = Me.txtLastName.Text
                                        .Param_City = Me.txtCity.Text
                                        .Param_Country = Me.cboCountry.SelectedItem.Text
                                        .Param_Email = Me.txtEmail.Text
                                        .Param_Phone = Me.txtPhone.Text
                                        .Param_PriceInBaseCurrency = Math.Round(Me.GetTotalPaymentPriceInBaseCurrency(), 2)
                                        .Param_Address = Me.txtAdress.Text
                                        .Param_Zip = ""
                                    End With
                                Case OrderConfirmation.enUserType.JustRegistredUser
                                    With assistPaymentModule
                                        .Param_FirstName = Me.txtFirstName.Text
                                        .Param_LastName = Me.txtLastName.Text
                                        .Param_City = Me.txtCity.Text
                                        .Param_Country = Me.cboCountry.SelectedItem.Text
                                        .Param_Email = Me.txtEmail.Text
                                        .Param_Phone = Me.txtPhone.Text
                                        .Param_PriceInBaseCurrency = Math.Round(Me.GetTotalPaymentPriceInBaseCurrency(), 2)
                                        .Param_Address = Me.txtAdress.Text
                                        .Param_Zip = ""
                                    End With
                                Case OrderConfirmation.enUserType.RegistredUser
                                    For Each row As CustomerContact.CustomerContactRow In Session("CustomerContacts")
                                        If row.ID = Me.CustomerContacts.SelectedValue Then
                                            With assistPaymentModule
                                                ' The contact name is split on single spaces and
                                                ' only the first two parts are used. "First Middle
                                                ' Last" gives first name "First" and last name
                                                ' "Middle"; a name with no space becomes the first
                                                ' name, with an empty last name.
                                                Dim nameParts As String() = row.Name.Split(" "c)
                                                If nameParts.Length >= 2 Then
                                                    .Param_FirstName = nameParts(0)
                                                    .Param_LastName = nameParts(1)
                                                Else
                                                    .Param_FirstName = row.Name
                                                    .Param_LastName = ""
                                                End If
                                                .Param_City = row.City
                                                .Param_Country = row.Country
                                                .Param_Email = row.Email
                                                .Param_Phone = row.Phone
                                                .Param_PriceInBaseCurrency = Math.Round(Me.GetTotalPaymentPriceInBaseCurrency(), 2)
                                                .Param_Address = row.Address
                                                .Param_Zip = ""
                                            End With
                                        End If
                                    Next
                            End Select
                            ' Set after the per-type block, so every user type sends the same
                            ' comment and order number.
                            assistPaymentModule.Param_Comment = Resources.Resource.Client_OrderConfirmation_PayOrder & "#" & orderID
                            assistPaymentModule.Param_OrderIDP = orderID
                            Session("SubmitPaymentForm") = assistPaymentModule.GetPaymentForm()
                            hasPayPal = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at Assist"
                        End Try
                        Exit Select
                    Case "Google checkout"
                        Try
                            Dim googleCheckoutPaymentModule = New GoogleCheckout_PaymentModule()
                            With googleCheckoutPaymentModule
                                .Param_Name = Resources.Resource.Client_OrderConfirmation_PayOrder & " #" & orderID
                                .Param_Description = Resources.Resource.Client_OrderConfirmation_PayOrder & " #" & orderID
                                .Param_PriceInBaseCurrency = Math.Round(GetTotalPaymentPriceInBaseCurrency(), 2)
                            End With
                            Session("SubmitPaymentForm") = googleCheckoutPaymentModule.GetPaymentForm()
                            Session("SubmitPaymentFormButtonName") = Resources.Resource.Client_OrderConfirmation_PayGoogleCheckout
                            hasPayPal = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at Google checkout"
                        End Try
                        Exit Select
                    Case "Authorize.Net"
                        Try
                            Dim paymentModule = New AuthorizeNet_PaymentModule()
                            ' For signed-in customers the full contact name goes in as the first
                            ' name and no last name is set. The amount is passed without rounding
                            ' in every branch here.
                            Select Case UserType
                                Case OrderConfirmation.enUserType.NewUserWithOutRegistration
                                    With paymentModule
                                        .Param_FirstName = Me.txtFirstName.Text
                                        .Param_LastName = Me.txtLastName.Text
                                        .Param_City = Me.txtCity.Text
                                        .Param_Country = Me.cboCountry.SelectedItem.Text
                                        .Param_Email = Me.txtEmail.Text
                                        .Param_Phone = Me.txtPhone.Text
                                        .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                                        .Param_Address = Me.txtAdress.Text
                                        .Param_Zip = ""
                                    End With
                                Case OrderConfirmation.enUserType.JustRegistredUser
                                    With paymentModule
                                        .Param_FirstName = Me.txtFirstName.Text
                                        .Param_LastName = Me.txtLastName.Text
                                        .Param_City = Me.txtCity.Text
                                        .Param_Country = Me.cboCountry.SelectedItem.Text
                                        .Param_Email = Me.txtEmail.Text
                                        .Param_Phone = Me.txtPhone.Text
                                        .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                                        .Param_Address = Me.txtAdress.Text
                                        .Param_Zip = ""
                                    End With
                                Case OrderConfirmation.enUserType.RegistredUser
                                    For Each row As CustomerContact.CustomerContactRow In Session("CustomerContacts")
                                        If row.ID = Me.CustomerContacts.SelectedValue Then
                                            With paymentModule
                                                .Param_FirstName = row.Name
                                                .Param_City = row.City
                                                .Param_Country = row.Country
                                                .Param_Email = row.Email
                                                .Param_Phone = row.Phone
                                                .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                                                .Param_Address = row.Address
                                                .Param_Zip = ""
                                            End With
                                        End If
                                    Next
                            End Select
                            paymentModule.Param_Description = Resources.Resource.Client_OrderConfirmation_PayOrder & " #" & orderID
                            Session("SubmitPaymentForm") = paymentModule.GetPaymentForm()
                            hasPayPal = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at Authorize.Net"
                        End Try
                        Exit Select
                    Case "eWAY" 'Новая платежка
                        Try
                            Dim paymentModule = New eWAY_PaymentModule()
                            ' Same per-type split with fewer payer fields; the order number and
                            ' description are set after the block for every user type.
                            Select Case UserType
                                Case OrderConfirmation.enUserType.NewUserWithOutRegistration
                                    With paymentModule
                                        .Param_FirstName = Me.txtFirstName.Text
                                        .Param_LastName = Me.txtLastName.Text
                                        .Param_Email = Me.txtEmail.Text
                                        .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                                        .Param_Address = Me.txtAdress.Text
                                        .Param_Zip = ""
                                    End With
                                Case OrderConfirmation.enUserType.JustRegistredUser
                                    With paymentModule
                                        .Param_FirstName = Me.txtFirstName.Text
                                        .Param_LastName = Me.txtLastName.Text
                                        .Param_Email = Me.txtEmail.Text
                                        .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                                        .Param_Address = Me.txtAdress.Text
                                        .Param_Zip = ""
                                    End With
                                Case OrderConfirmation.enUserType.RegistredUser
                                    For Each row As CustomerContact.CustomerContactRow In Session("CustomerContacts")
                                        If row.ID = Me.CustomerContacts.SelectedValue Then
                                            With paymentModule
                                                .Param_FirstName = row.Name
                                                .Param_Email = row.Email
                                                .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                                                .Param_Address = row.Address
                                                .Param_Zip = ""
                                            End With
                                        End If
                                    Next
                            End Select
                            paymentModule.Param_Number = orderID
                            paymentModule.Param_Description = Resources.Resource.Client_OrderConfirmation_PayOrder & " #" & orderID
                            Session("SubmitPaymentForm") = paymentModule.GetPaymentForm()
                            hasPayPal = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at eWAY"
                        End Try
                        Exit Select
                    Case "Yandex.Money"
                        Try
                            Dim yandexMoney = New YandexMoney_PaymentModule()
                            With yandexMoney
                                ' Only the amount due is passed to this module.
                                .Param_PriceInBaseCurrency = GetTotalPaymentPriceInBaseCurrency()
                            End With
                            Session("SubmitPaymentForm") = yandexMoney.GetPaymentForm()
                            Session("SubmitPaymentFormButtonName") = Resources.Resource.Client_OrderConfirmation_GotoYandexMoney
                            hasPayPal = True
                        Catch ex As Exception
                            Core.Debug.LogError(ex, UserType)
                            isComplete = False
                            errMsg = ex.Message & " at Yandex.Money"
                        End Try
                        Exit Select
                    Case Else
                        btnPaymentFunctionality.Visible = False
                        Exit Select
                End Select
            End If


            ' The mail parameters describe the customer, the payment and shipping choice, the
            ' comment, the recipient and the HTML order table. For form-based user types the
            ' contact block is rebuilt from HTML-encoded form values, with an empty address shown
            ' as not defined. For signed-in customers the selected contact's list item text, which
            ' is already HTML, is reused.
            clsMail_Param_OnNewOrder = New clsMailParam_OnNewOrder

            With clsMail_Param_OnNewOrder
                Select Case UserType
                    Case OrderConfirmation.enUserType.NewUserWithOutRegistration

                        Dim builder As New StringBuilder
                        builder.AppendFormat(Resources.Resource.Client_Registration_Name & ": {0}<br/>", Server.HtmlEncode(txtFirstName.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_Surname & ": {0}<br/>", Server.HtmlEncode(txtLastName.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_Country & ": {0}<br/>", Server.HtmlEncode(cboCountry.SelectedItem.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_State & ": {0}<br/>", Server.HtmlEncode(txtState.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_City & ": {0}<br/>", Server.HtmlEncode(txtCity.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_Zip & ": {0}<br/>", Server.HtmlEncode(txtZip.Text))
                        If String.IsNullOrEmpty(txtAdress.Text) Then
                            builder.AppendFormat(Resources.Resource.Client_Registration_Address & ": {0}<br/>", Resources.Resource.Client_OrderConfirmation_NotDefined)
                        Else
                            builder.AppendFormat(Resources.Resource.Client_Registration_Address & ": {0}<br/>", Server.HtmlEncode(txtAdress.Text))
                        End If
                        builder.AppendFormat("Email: {0}<br/>", Server.HtmlEncode(txtEmail.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_Phone & ": {0}<br/>", Server.HtmlEncode(txtPhone.Text))
                        .CustomerContacts = builder.ToString
                        .PaymentType = Me.PaymentMethod_QR.SelectedItem.Text

                    Case OrderConfirmation.enUserType.JustRegistredUser
                        Dim builder As New StringBuilder
                        builder.AppendFormat(Resources.Resource.Client_Registration_Name & ": {0}<br/>", Server.HtmlEncode(txtFirstName.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_Surname & ": {0}<br/>", Server.HtmlEncode(txtLastName.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_Country & ": {0}<br/>", Server.HtmlEncode(cboCountry.SelectedItem.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_State & ": {0}<br/>", Server.HtmlEncode(txtState.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_City & ": {0}<br/>", Server.HtmlEncode(txtCity.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_Zip & ": {0}<br/>", Server.HtmlEncode(txtZip.Text))
                        If String.IsNullOrEmpty(txtAdress.Text) Then
                            builder.AppendFormat(Resources.Resource.Client_Registration_Address & ": {0}<br/>", Resources.Resource.Client_OrderConfirmation_NotDefined)
                        Else
                            builder.AppendFormat(Resources.Resource.Client_Registration_Address & ": {0}<br/>", Server.HtmlEncode(txtAdress.Text))
                        End If
                        builder.AppendFormat("Email: {0}<br/>", Server.HtmlEncode(txtEmail.Text))
                        builder.AppendFormat(Resources.Resource.Client_Registration_Phone & ": {0}<br/>", Server.HtmlEncode(txtPhone.Text))
                        .CustomerContacts = builder.ToString
                        .PaymentType = Me.PaymentMethod_QR.SelectedItem.Text
                    Case OrderConfirmation.enUserType.RegistredUser
                        .CustomerContacts = Me.CustomerContacts.SelectedItem.Text
                        .PaymentType = Me.PaymentMethod_regUser.SelectedItem.Text
                End Select

                Select Case UserType
                    Case OrderConfirmation.enUserType.NewUserWithOutRegistration
                        .ShippingMethod = Me.ShippingMethod_QR.SelectedItem.Text
                    Case OrderConfirmation.enUserType.JustRegistredUser
                        .ShippingMethod = Me.ShippingMethod_QR.SelectedItem.Text
                    Case OrderConfirmation.enUserType.RegistredUser
                        .ShippingMethod = Me.ShippingMethod_regUser.SelectedItem.Text
                End Select

                .CurrentCurrencyCode = CType(Session("CurrentCurrencyCode"), String)

                .TotalPrice = CType(Session("TotalPrice"), String)
                .Comments = Me.txtComments.Text
                .Email = userEmail

                .OrderTable = OrderTable.ToString
                .OrderID = CType(orderID, String)
            End With

            ' BuildMail turns the parameters into the one body used for both the customer mail and
            ' the manager mail.
            bodyMailNewOrder = SendMail.BuildMail(clsMail_Param_OnNewOrder)

            ' In debug mode the mail is not sent. When every payment step succeeded, the customer
            ' and the order mailbox in Session("MailForOrders") both receive it. When a payment
            ' step failed, only the order mailbox is mailed, with the error subject and the
            ' recorded message appended to the body.
            If Session("isDebug") = True Then
                Dim tMsg As String = "", tTitle As String = ""
                InputBox(tMsg, tTitle, Resources.Resource.Client_OrderConfirmation_Whom & userEmail & vbCr & Resources.Resource.Client_OrderConfirmation_Text & bodyMailNewOrder)
            ElseIf isComplete Then
                SendMail.SendMail(userEmail, Resources.Resource.Client_OrderConfirmation_ReceivedOrder & " " & CType(orderID, String), bodyMailNewOrder, True)
                'Send mail to manager
                SendMail.SendMail(Session("MailForOrders"), Resources.Resource.Client_OrderConfirmation_ReceivedOrder & " " & CType(orderID, String), bodyMailNewOrder, True)
            Else
                bodyMailNewOrder &= " ERROR: " & "'" & errMsg & "'"
                'Send mail to manager
                SendMail.SendMail(Session("MailForOrders"), Resources.Resource.Client_OrderConfirmation_OrderError & " " & CType(orderID, String), bodyMailNewOrder, True)

            End If
            '-------------------------------------------------------
            ' Unmark product that was added into Basket as Reserved from Database
            '-------------------------------------------------------

            For Each basketItem As Basket.BasketRow In Session("Basket")
                ' For a signed-in customer, each basket product's reservation row is deleted by
                ' customer ID and product ID; no deletion is made here for anonymous baskets.
                If Not Session("Customer") Is Nothing Then
                    SQLData.DeleteTempOrder(DirectCast(Session("Customer"), Customer.CustomerRow).ID, basketItem.ProductID)
                End If
            Next
            '-------------------------------------------------------

            'remove all item from basket 
            CType(Session("Basket"), BasketDataTable).Rows.Clear()

            'update basket
            Me.Master.UpdateBasket()

            ' Runs after the session basket rows are cleared, so the master and this page rebuild
            ' their basket displays as an empty cart. GenerateHtmlOrderTable and the rest above
            ' had to read the basket before that clear.
            UpdateBasket()

            If hasPayPal Then
                btnGoToProcessing.Visible = True
            End If

            ' View 4 is the final view; whichever of the payment button or the processing button
            ' was prepared is shown there.
            Me.MultiView1.ActiveViewIndex = 4
        End If


    End Sub


#End Region

#Region "GenerateHTML"
    ''' <summary>
    ''' Builds the HTML order table for the mail. It has a header row, one row per basket line
    ''' (product name with rendered options, unit price, quantity and line cost), then rows for
    ''' order cost, discount, shipping and total. Callers pass the discount as a money amount, not a
    ''' percent.
    ''' </summary>
    Private Function GenerateHtmlOrderTable(ByVal table As BasketDataTable, ByVal totalprice As Decimal, ByVal discount As Decimal, ByVal shippingprice As Decimal) As String
        Dim builder As New StringBuilder()
        With builder

            .Append("<table width='100%' border='0' cellspacing='1' cellpadding='2'>")

            .AppendFormat("<tr ><td >{0}</td>", Resources.Resource.Client_OrderConfirmation_Name)
            .AppendFormat("<td style='width:200px;'>{0}</td>", Resources.Resource.Client_OrderConfirmation_Price)
            .AppendFormat("<td style='width:240px; text-align: center;' >{0}</td>", Resources.Resource.Client_OrderConfirmation_Count)
            .AppendFormat("<td style='width:200px;'>{0}</td></tr>", Resources.Resource.Client_OrderConfirmation_Cost)


            Dim countPrice As String = ""
            Dim pricea As String = ""

            For Each row As Basket.BasketRow In table

                ' Line cost and unit price use the same formatter with the session rate and code.
                ' The last argument is row.Amount for the line cost and 1 for the unit price.
                countPrice = Catalog.GetStringPrice(CDbl(row.Price), CDbl(Session("CurrentCurrencyRate")), CType(Session("CurrentCurrencyCode"), String), 0, CDbl(row.Amount))
                pricea = Catalog.GetStringPrice(CDbl(row.Price), CDbl(Session("CurrentCurrencyRate")), CType(Session("CurrentCurrencyCode"), String), 0, 1)

                .Append("<tr>")
                .AppendFormat("<td >{0}{1}</td>", row.ProductName, RenderSelectedOptions(row.SelectedOptions))
                .AppendFormat("<td style='width:200px;' >{0}</td>", pricea)
                .AppendFormat("<td style='width:240px; text-align: center;' >{0}</td>", row.Amount)
                .AppendFormat("<td style='width:200px;' >{0}</td>", countPrice)
                .Append("</tr>")
            Next

            .Append("<tr>")
            .AppendFormat("<td colspan='3' style='text-align:right;'><b>{0}:</b></td>", Resources.Resource.Client_OrderConfirmation_OrderCost)
            ' The summary rows use the one-argument formatter, without the session rate and code
            ' used for the item rows.
            .AppendFormat("<td style='width:200px' ><b>{0}</b></td>", Catalog.GetStringPrice(CDbl(totalprice)))
            .Append("</tr>")

            .Append("<tr>")
            .AppendFormat("<td colspan='3' style='text-align:right;'><b>{0}:</b></td>", Resources.Resource.Client_OrderConfirmation_Discount)
            .AppendFormat("<td style='width:200px' ><b>{0}</b></td> -", Catalog.GetStringPrice(CDbl(discount)))
            .Append("</tr>")

            .Append("<tr>")
            .AppendFormat("<td colspan='3' style='text-align:right;'><b>{0}:</b></td>", Resources.Resource.Client_OrderConfirmation_DeliveryCost)
            .AppendFormat("<td style='width:200px' ><b>{0}</b></td>", Catalog.GetStringPrice(CDbl(shippingprice)))
            .Append("</tr>")

            .Append("<tr>")
            .AppendFormat("<td colspan='3' style='text-align:right;'><b>{0}:</b></td>", Resources.Resource.Client_OrderConfirmation_Total)
            ' Example: a total of 6000, a discount of 600 and shipping of 250 give 6000 - 600 +
            ' 250 = 5650, the same figure GetTotalPaymentPriceInBaseCurrency yields when both use
            ' a 10% discount.
            .AppendFormat("<td style='width:200px' ><b>{0}</b></td>", Catalog.GetStringPrice(CDbl(totalprice - discount + shippingprice)))
            .Append("</tr>")

            .Append("</table>")

        End With
        Return builder.ToString()


    End Function
#End Region

#Region "Handlres"

#Region "btnCheckCapcha Handler"
    ''' <summary>
    ''' Handles the confirm button on the review view. Signed-in customers order directly. Shoppers
    ''' who chose to register pass the captcha here, are registered and signed in, and then order as
    ''' just-registered; if no session customer results, an error is shown unless the captcha
    ''' already failed. Everyone else orders without an account.
    ''' </summary>
    Protected Sub btnRegUserConfirm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegUserConfirm.Click

        Dim hasSomeError As Boolean = False

        If Not Session("Customer") Is Nothing Then
            UserOrderConfirm(OrderConfirmation.enUserType.RegistredUser)
        ElseIf Session("isRegNewUser") = True Then

            'isRegNewUser=true so we start registration of the new user in the database

            If Me.dnfValid.Validate(Me.txtValidCode.Text) Then

                QReg_UserRegistrationNow()

            Else
                hasSomeError = True
                Me.msgErr(Resources.Resource.Client_Registration_CodeDiffrent)
            End If

            If Not Session("Customer") Is Nothing Then
                UserOrderConfirm(OrderConfirmation.enUserType.JustRegistredUser)
            ElseIf Not hasSomeError Then
                Me.msgErr(Resources.Resource.Client_OrderConfirmation_Error)
            End If
        Else
            UserOrderConfirm(OrderConfirmation.enUserType.NewUserWithOutRegistration)
        End If

    End Sub
#End Region

#Region "btnGoWithReg_Click"
    Protected Sub btnGoWithReg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGoWithReg.Click
        ' Redirecting with a cmd value, rather than switching views here, puts the choice into the
        ' URL. Page_Load then shows the form and sets the registration flag on this request and on
        ' every later postback.
        Me.Page.Response.Redirect("OrderConfirmation.aspx?cmd=qregformreg", True)
    End Sub
#End Region

#Region "bntGoQReg_Click"
    Protected Sub bntGoQReg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bntGoQReg.Click
        ' Same as the registering variant but with registration off, so the login and password
        ' rows stay hidden.
        Me.Page.Response.Redirect("OrderConfirmation.aspx?cmd=qregform", True)
    End Sub
#End Region

#Region "btn_GoBack_Click"
    Protected Sub btn_GoBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_GoBack.Click
        ' Dropping the cmd value restarts the flow as a first visit.
        Me.Page.Response.Redirect("OrderConfirmation.aspx", True)
    End Sub
#End Region

#Region "LinkButtonAddUpdateAddress_Click"

    Protected Sub LinkButtonAddUpdateAddress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkButtonAddUpdateAddress.Click, LinkButtonAddUpdateAddress2.Click

        ' Saves the current shipping and payment positions before leaving for the address book;
        ' Page_Load restores them when this page is next requested with cmd=step1.
        Session.Add("ShippingMethod_regUserIndex", Me.ShippingMethod_regUser.SelectedIndex)
        Session.Add("PaymentMethod_regUserIndex", Me.PaymentMethod_regUser.SelectedIndex)

        Me.Page.Response.Redirect("MyAccount.aspx?View=addressbook&k=lnkcart", True)

    End Sub

#End Region


    ''' <summary>
    ''' Repeats the first-visit rule: the region drop-down when the country has regions, the
    ''' free-text state box otherwise.
    ''' </summary>
    Protected Sub cboCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCountry.SelectedIndexChanged
        Dim reg As New Regions

        If reg.GetRegionsCount(Me.cboCountry.SelectedValue) > 0 Then
            MultiViewRegion.ActiveViewIndex = 0
        Else
            MultiViewRegion.ActiveViewIndex = 1
        End If

    End Sub


#End Region

#Region "Enums"

    ''' <summary>
    ''' Tells UserOrderConfirm where to take customer and address data from: 0 is the quick form
    ''' with the shared customer ID, 1 is an account created in this flow, and 2 is a signed-in
    ''' customer with contacts on file.
    ''' </summary>
    Public Enum enUserType
        NewUserWithOutRegistration = 0
        JustRegistredUser = 1
        RegistredUser = 2
    End Enum
#End Region

End Class
