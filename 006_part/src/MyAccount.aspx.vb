Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

''' <summary>
''' Code-behind for the customer account page. MultiView1 switches between sections, and the section
''' is chosen only on the first GET, from the View query value. The menu and link handlers redirect
''' with a changed View value, so each section switch is a fresh request, not a postback. Session
''' holds the customer row, the contact table, the currency table and the current rate and code.
''' Each handler that writes to the database also updates the matching session object, so both stay
''' in step without a reload.
''' </summary>
Public Class MyAccount
    Inherits System.Web.UI.Page

    Protected WithEvents Menu1 As Global.System.Web.UI.WebControls.Menu
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblLogin As Global.System.Web.UI.WebControls.Label
    Protected WithEvents llbChangePassword As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblRegistrationDate As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtFirstName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator6 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtLastName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator9 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtContacts As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEmail As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator10 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RegularExpressionValidator2 As Global.System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents chkSubscribed4News As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents btnChangeCommonInfo As Global.LanvoLin.Controls.SelnoviaButton
    Protected WithEvents ViewCommonInformation As Global.System.Web.UI.WebControls.View
    Protected WithEvents CustomerContacts As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents btnAddNewContact As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnDeleteContact As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnEditContact As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnSetContactAsDefault As Global.System.Web.UI.WebControls.Button
    Protected WithEvents bntGoShoppingCart As Global.LanvoLin.Controls.SelnoviaButton
    Protected WithEvents ViewAddressBook As Global.System.Web.UI.WebControls.View
    Protected WithEvents DataListOrderHistory As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents lblTotalOrdersPrice As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlTotalOrderSum As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents ViewOrderHistory As Global.System.Web.UI.WebControls.View
    Protected WithEvents llbBackToCommonInfo As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblMessageChangePassword As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Localize1 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents txtOldPassword As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents PasswordStrength3 As Global.AjaxControlToolkit.PasswordStrength
    Protected WithEvents Localize_Client_MyAccount_NewPassword As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents txtNewPassword As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator2 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents PasswordStrength1 As Global.AjaxControlToolkit.PasswordStrength
    Protected WithEvents Localize_Client_MyAccount_NewPasswordAgain As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents txtNewPasswordConfirm As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator7 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents PasswordStrength2 As Global.AjaxControlToolkit.PasswordStrength
    Protected WithEvents btnChangePassword As Global.System.Web.UI.WebControls.Button
    Protected WithEvents ViewChangePassword As Global.System.Web.UI.WebControls.View
    Protected WithEvents LinkButton1 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblAddressBookMessage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtContactName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator14 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents CascadingDropDownCountry As Global.AjaxControlToolkit.CascadingDropDown
    Protected WithEvents cboCountry As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents CascadingDropDownRegion As Global.AjaxControlToolkit.CascadingDropDown
    Protected WithEvents cboRegion As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents ViewDdl As Global.System.Web.UI.WebControls.View
    Protected WithEvents txtContactZone As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ViewTb As Global.System.Web.UI.WebControls.View
    Protected WithEvents MultiViewRegion As Global.System.Web.UI.WebControls.MultiView
    Protected WithEvents txtContactCity As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator8 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtContactAddress As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator11 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtContactZip As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtContactPhone As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidatorPhone As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtContactFax As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtContactEmail As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator13 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtContactICQ As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents btnAddChangeContact As Global.System.Web.UI.WebControls.Button
    Protected WithEvents ViewAddEditContact As Global.System.Web.UI.WebControls.View
    Protected WithEvents LinkButton2 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblOrderID As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblOrderStatus As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblBillingName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblBillingInfo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblShippingName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblShippingInfo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblShippingMethod As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPaymentType As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LocalizeClient_OrderConfirmation_OrganizationName As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents txtCompanyName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LocalizeClient_OrderConfirmation_INN As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents txtINN As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents paymentDetails As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents btnPrintPaymentDetails As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents printPaymentDetails As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents DataListOrderItems As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents lblTotalOrderPrice As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblOrderDiscount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblShippingPrice As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblTotalPrice As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlSummary As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents lblUserComments As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ViewOrderDetails As Global.System.Web.UI.WebControls.View
    ''' <summary>
    ''' Indexes used on MultiView1 in this class: 0 to 3 follow MyAccountView, 4 is the add/edit
    ''' contact form and 5 is the order details view.
    ''' </summary>
    Protected WithEvents MultiView1 As Global.System.Web.UI.WebControls.MultiView

    ''' <summary>
    ''' Typed access to the request's profile, cast to the default profile type.
    ''' </summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Typed access to the running application object, cast to the Global.asax class.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base Master so callers get the concrete master page type, which exposes
    ''' SelectedTabMenu, SetCategoryName and the CurrencyChanged event used below.
    ''' </summary>
    Public Shadows ReadOnly Property Master() As Global.MasterPage
        Get
            Return CType(MyBase.Master, Global.MasterPage)
        End Get
    End Property

    ''' <summary>
    ''' InitializeCulture runs before the page's controls are built and before Load, so resource
    ''' strings read later come out in the culture set here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Page_Load uses these values both as MultiView1 indexes and as Menu1 item indexes, so their
    ''' order must match the markup. Page_Load parses the View query value into this enum without
    ''' regard to case.
    ''' </summary>
    Public Enum MyAccountView
        CommonInf = 0
        AddressBook = 1
        OrderHistory = 2
        ChangePassword = 3
    End Enum

    ''' <summary>
    ''' Subscribing during Init means the handler is attached before the master page can raise
    ''' CurrencyChanged later in the same request.
    ''' </summary>
    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        AddHandler Master.CurrencyChanged, AddressOf OnCurrencyChanged
    End Sub

    ''' <summary>
    ''' With Clean True the label is hidden and its text cleared. With False it is only hidden, and
    ''' the text is kept, so later appends add to it.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            lblMessage.Visible = False
            lblMessage.Text = ""
        Else
            lblMessage.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reports whether an error message is currently shown.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return lblMessage.Visible
    End Function

    ''' <summary>
    ''' Appends rather than replaces, so several errors raised in one request all show, each wrapped
    ''' in line breaks.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblMessage.Visible = True
        lblMessage.Text &= "<br/>" & messageText & "<br/>"
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Master.SelectedTabMenu = "MyAccount"

        ' Response.Redirect with one argument ends the response, so nothing below runs for a
        ' visitor who has no customer row in session.
        If Session("Customer") Is Nothing Then
            Response.Redirect("default.aspx")
        End If

        ' The label's text persists in view state, so it is reset on every request to keep an old
        ' message from showing again after a postback.
        msgErr(True)

        ' On the first GET, the Header.Title assignment further down replaces this title with the
        ' meta title. On postbacks this value stands.
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Client_MyAccount_MyAccount)
        Master.SetCategoryName(Resources.Resource.Client_MyAccount_MyAccount)

        ' On postbacks, control values come back from view state, so the fields are filled and the
        ' view is chosen only on the first request.
        If (Not IsPostBack) Then
            Dim myView As MyAccountView = MyAccountView.CommonInf

            'Set view form the Request
            If Not String.IsNullOrEmpty(Request.Item("View")) Then
                Try
                    myView = DirectCast([Enum].Parse(GetType(MyAccountView), Request.Item("View"), True), MyAccountView)
                Catch ex As Exception

                End Try
            End If

            Dim currentCustomer As Customer.CustomerRow = CType(Session("Customer"), Customer.CustomerRow)

            ' Chooses how the region is entered for the selected country: index 0 shows the region
            ' drop-down, and index 1 shows the free-text zone box when the country has no regions.
            Dim regoins As New Regions
            If regoins.GetRegionsCount(cboCountry.SelectedValue) > 0 Then
                MultiViewRegion.ActiveViewIndex = 0
            Else
                MultiViewRegion.ActiveViewIndex = 1
            End If
            ' Kept in view state so btnAddChangeContact_Click, on a later postback, knows whether
            ' to insert or update.
            Me.ViewState.Add("AddOrEdit", "Add")

            ' Copies the session customer row into the common-information fields.
            With currentCustomer
                lblLogin.Text = .Login
                lblRegistrationDate.Text = LanvoLin.Culture.ConvertDate(.RegistrationDate)
                txtFirstName.Text = .FirstName
                txtLastName.Text = .LastName
                txtContacts.Text = .WWW
                txtEmail.Text = .Email
                chkSubscribed4News.Checked = .Subscribed4News
            End With
            ' Built for every section, so the radio list already holds the contacts when the user
            ' switches to the address book.
            DisplayAddressBook()

            Select Case myView
                Case MyAccountView.CommonInf
                    ' Works because the CommonInf enum value and menu item 0 line up.
                    Menu1.Items.Item(myView).Selected = True
                    MultiView1.ActiveViewIndex = myView

                    txtFirstName.Text = currentCustomer.FirstName
                    txtLastName.Text = currentCustomer.LastName
                    txtContacts.Text = currentCustomer.WWW

                    Exit Select

                Case MyAccountView.AddressBook
                    Menu1.Items.Item(myView).Selected = True
                    MultiView1.ActiveViewIndex = myView
                    ' The query value k=lnkcart shows the button that leads back to checkout.
                    If Page.Request("k") = "lnkcart" Then
                        bntGoShoppingCart.Visible = True
                    End If

                ' Loads the order status IDs first, then asks for this customer's order history
                ' filtered by those IDs.
                Case MyAccountView.OrderHistory
                    Menu1.Items.Item(myView).Selected = True
                    MultiView1.ActiveViewIndex = myView
                    Dim Connect As New SqlClient.SqlConnection()
                    Dim Command As SqlClient.SqlCommand
                    Dim Reader As SqlClient.SqlDataReader
                    Dim StatusIDList As New Generic.List(Of Integer)

                    StatusIDList.Clear()

                    ' If this block fails, the message is tagged "(1)", StatusIDList stays empty,
                    ' and the next block hides the history.
                    Try
                        Connect.ConnectionString = LanvoLin.Connection.GetConnectionString

                        Connect.Open()
                        Command = New SqlClient.SqlCommand()
                        With Command
                            .Connection = Connect
                            .CommandText = "SELECT * FROM [Order].OrderStatus"
                            Reader = .ExecuteReader()
                            While (Reader.Read())

                                StatusIDList.Add(Reader("OrderStatusID"))

                            End While

                            Reader.Close()

                        End With

                        Connect.Close()

                    Catch exc As Exception
                        LanvoLin.Core.Debug.LogError(New Exception("Error to load order history"), New Object() {sender, e})

                        msgErr(exc.Message & " at Load history (1)")
                    Finally
                        Connect.Close()
                    End Try

                    Try
                        ' Either no statuses exist or the status query failed; in both cases the
                        ' list and the total panel are hidden.
                        If StatusIDList.Count = 0 Then
                            DataListOrderHistory.Visible = False
                            pnlTotalOrderSum.Visible = False
                        Else
                            'Fill DateList
                            DataListOrderHistory.DataSource = SQLData.GetCustomerOrderHistory(DirectCast(Session("Customer"), Customer.CustomerRow).ID, StatusIDList)

                            DataListOrderHistory.DataBind()

                            ' Adds up the stored sums, divides by the session currency rate, and
                            ' passes 1 in the rate position because the rate has already been
                            ' applied. Example: sums 100 and 50 with rate 2 give 150 / 2 = 75,
                            ' which is formatted with the session currency code.
                            Dim summ As Decimal = 0
                            ' Needs the bound DataSource to yield OrderHistoryRow items; any other
                            ' row type fails the cast and is reported under "(2)".
                            For Each oh As OrderHistory.OrderHistoryRow In DataListOrderHistory.DataSource
                                summ += oh.Sum
                            Next oh

                            summ /= Session("CurrentCurrencyRate")
                            lblTotalOrdersPrice.Text = LanvoLin.Catalog.GetStringPrice(summ, 1, Session("CurrentCurrencyCode"))

                            DataListOrderHistory.Visible = True
                            pnlTotalOrderSum.Visible = True
                        End If
                    Catch exc As Exception
                        LanvoLin.Core.Debug.LogError(New Exception("Error to load order history"), New Object() {sender, e})

                        msgErr(exc.Message & " at  Load history (2)")
                    End Try


                ' Shows view 3 while highlighting the first menu item, rather than selecting the
                ' menu item by enum value as the other cases do.
                Case MyAccountView.ChangePassword
                    Menu1.Items.Item(0).Selected = True
                    MultiView1.ActiveViewIndex = 3
            End Select

            ' Meta title, keywords and description come from the shared helper and are added to
            ' the page head only on the first request.
            Dim meta As LanvoLin.Data.MetaInfo = LanvoLin.Helpers.Helper.GetPageMetaInfo()

            Header.Title = meta.Title

            Dim hmk As New HtmlMeta
            hmk.Name = "Keywords"
            hmk.Content = meta.MetaKeywords
            Header.Controls.Add(hmk)
            hmk = New HtmlMeta
            hmk.Name = "Description"
            hmk.Content = meta.MetaDescription
            Header.Controls.Add(hmk)

        End If
    End Sub

    ''' <summary>
    ''' When the master page changes the currency, the page redirects to the order history so the
    ''' totals are computed again with the new session rate.
    ''' </summary>
    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        llbOrderHistory_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Rebuilds the radio list from the session contact table. Each item's text is HTML, so contact
    ''' values are passed through HtmlEncode while resource labels are inserted as they are. Zone,
    ''' Zip, Fax and ICQ appear only when they are not blank after Trim. The item value is the
    ''' contact ID, which the edit, delete and set-default handlers read through SelectedValue.
    ''' </summary>
    Private Sub DisplayAddressBook()
        CustomerContacts.Items.Clear()
        Dim contactRow As CustomerContact.CustomerContactRow
        Dim item As ListItem
        For Each contactRow In Session("CustomerContacts")
            item = New ListItem()
            item.Text = Resources.Resource.Client_MyAccount_ContactPerson & Server.HtmlEncode(contactRow.Name)
            ' The customer's base contact gets the default marker text.
            If contactRow.ID = CType(Session("Customer"), Customer.CustomerRow).BaseContact Then
                item.Text &= Resources.Resource.Client_MyAccount_Default2
                item.Selected = True
            End If
            item.Text &= "<br />"
            item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Country & "</b>&nbsp;" & Server.HtmlEncode(contactRow.Country) & "<br />"
            item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_City & "</b>&nbsp;" & Server.HtmlEncode(contactRow.City) & "<br />"
            If contactRow.Zone.Trim <> "" Then item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Region & "</b>&nbsp;" & Server.HtmlEncode(contactRow.Zone) & "<br />"
            If contactRow.Zip.Trim <> "" Then item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Postcode & "</b>&nbsp;" & Server.HtmlEncode(contactRow.Zip) & "<br />"
            item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Address & "</b>&nbsp;" & Server.HtmlEncode(contactRow.Address) & "<br />"
            item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Phone & "</b>&nbsp;" & Server.HtmlEncode(contactRow.Phone) & "<br />"
            If contactRow.Fax.Trim <> "" Then item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Fax & "</b>&nbsp;" & Server.HtmlEncode(contactRow.Fax) & "<br />"
            item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>E-mail:</b>&nbsp;" & Server.HtmlEncode(contactRow.Email) & "<br />"
            If contactRow.ICQ.Trim <> "" Then item.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ICQ:</b>&nbsp;" & Server.HtmlEncode(contactRow.ICQ)
            item.Value = contactRow.ID

            CustomerContacts.Items.Add(item)

        Next contactRow

        ' Delete, edit and set-default all act on SelectedValue, so they are enabled only when at
        ' least one contact exists, and the first item is then selected.
        If CustomerContacts.Items.Count > 0 Then
            CustomerContacts.SelectedIndex = 0
            btnDeleteContact.Enabled = True
            btnEditContact.Enabled = True
            btnSetContactAsDefault.Enabled = True
        Else
            btnDeleteContact.Enabled = False
            btnEditContact.Enabled = False
            btnSetContactAsDefault.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Writes the common fields through a stored procedure. The session customer row is updated
    ''' only after ExecuteNonQuery succeeds, so a failure leaves the session as it was and appends
    ''' the error to the message label. The Finally block closes the connection again if the body
    ''' did not get that far.
    ''' </summary>
    Protected Sub btnChangeCommonInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeCommonInfo.Click
        Dim connection As SqlClient.SqlConnection = Nothing
        Try
            connection = New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
            connection.Open()

            Dim command As New SqlClient.SqlCommand()
            With command
                .Connection = connection
                .CommandText = "[Customers].[sp_UpdateCustomerInfo]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", DirectCast(Session("Customer"), Customer.CustomerRow).ID)
                .Parameters.AddWithValue("@FirstName", txtFirstName.Text)
                .Parameters.AddWithValue("@LastName", txtLastName.Text)
                .Parameters.AddWithValue("@WWW", txtContacts.Text)
                .Parameters.AddWithValue("@Subscribed4News", chkSubscribed4News.Checked)
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                .ExecuteNonQuery()
            End With

            connection.Close()

            ' Assigned directly instead of through msgErr, so the success text replaces any
            ' earlier text and shows in blue.
            lblMessage.Text = Resources.Resource.Client_MyAccount_DataSuccessSaved
            lblMessage.ForeColor = Drawing.Color.Blue
            lblMessage.Visible = True
            With DirectCast(Session("Customer"), Customer.CustomerRow)
                .FirstName = txtFirstName.Text
                .LastName = txtLastName.Text
                .WWW = txtContacts.Text
                .Subscribed4News = chkSubscribed4News.Checked
                .Email = txtEmail.Text
            End With
        Catch exc As Exception
            LanvoLin.Core.Debug.LogError(exc, New Object() {sender, e})
            msgErr(exc.Message)
        Finally
            If connection IsNot Nothing Then connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Hashes the typed old password and compares it with the hash stored on the session customer
    ''' row. Only if it matches, and the two new entries are equal, is the password changed.
    ''' </summary>
    Protected Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (Secure.GetPasswordHash(txtOldPassword.Text) = DirectCast(Session("Customer"), Customer.CustomerRow).Password) Then
            ' Check the password
            If (txtNewPassword.Text = txtNewPasswordConfirm.Text) Then

                ' The database change comes first. The session hash is then replaced, so a second
                ' change in the same session is checked against the new password.
                Secure.ChangePassword(DirectCast(Session("Customer"), Customer.CustomerRow).ID, txtNewPassword.Text)
                DirectCast(Session("Customer"), Customer.CustomerRow).Password = Secure.GetPasswordHash(txtNewPassword.Text)
                lblMessageChangePassword.Text = Resources.Resource.Client_MyAccount_PasswordSaved
                lblMessageChangePassword.ForeColor = Drawing.Color.Blue
            Else
                lblMessageChangePassword.Text = Resources.Resource.Client_MyAccount_PasswordDiffrent
                lblMessageChangePassword.ForeColor = Drawing.Color.Red
            End If
        Else
            lblMessageChangePassword.Text = Resources.Resource.Client_MyAccount_WrongOldPassword
            lblMessageChangePassword.ForeColor = Drawing.Color.Red
        End If
        ' Made visible on every path, so the success or error text set above always shows.
        lblMessageChangePassword.Visible = True
    End Sub

    ''' <summary>
    ''' Redirects to the same path with View set to ChangePassword; ChangeQueryParam is given the
    ''' current query so it can carry over the other parameters.
    ''' </summary>
    Protected Sub llbChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Response.Redirect(Request.Url.AbsolutePath & LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "View", "ChangePassword"))
    End Sub


    ''' <summary>
    ''' Saves the selected contact as the base contact in the database, mirrors it into the session
    ''' customer row, then redraws the list so the default marker moves.
    ''' </summary>
    Protected Sub btnSetContactAsDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SQLData.ChangeBaseContact(DirectCast(Session("Customer"), Customer.CustomerRow).ID, CustomerContacts.SelectedValue)
        DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact = CustomerContacts.SelectedValue
        DisplayAddressBook()
    End Sub


    ''' <summary>
    ''' Deletes the selected contact in the database first, then finds it in the session table,
    ''' notes whether it was the default, deletes the row and removes its radio item. Exit For stops
    ''' the loop right after the row is changed.
    ''' </summary>
    Protected Sub btnDeleteContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SQLData.DeleteContact(CustomerContacts.SelectedValue)
        Dim isDeletingDefaultContact As Boolean
        Dim contactRow As CustomerContact.CustomerContactRow
        For Each contactRow In Session("CustomerContacts")
            If contactRow.ID = CustomerContacts.SelectedValue AndAlso contactRow.ID = DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact Then isDeletingDefaultContact = True
            If contactRow.ID = CustomerContacts.SelectedValue Then
                contactRow.Delete()
                CustomerContacts.Items.Remove(CustomerContacts.SelectedItem)
                Exit For
            End If
        Next contactRow

        ' When the default was deleted, the first remaining item is promoted. Example: with A as
        ' default and B remaining, deleting A makes B the base contact in session and database.
        ' With no contacts left, the base contact becomes an empty string.
        If isDeletingDefaultContact Then
            If CustomerContacts.Items.Count >= 1 Then
                DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact = CustomerContacts.Items(0).Value
                SQLData.ChangeBaseContact(DirectCast(Session("Customer"), Customer.CustomerRow).ID, CustomerContacts.Items(0).Value)
            Else
                DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact = ""
                SQLData.ChangeBaseContact(DirectCast(Session("Customer"), Customer.CustomerRow).ID, "")
            End If
        End If
        DisplayAddressBook()
    End Sub


    Protected Sub btnAddChangeContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddChangeContact.Click
        If MultiViewRegion.ActiveViewIndex = 0 Then
            txtContactZone.Text = cboRegion.SelectedItem.Text
        End If

        Dim connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        connection.Open()

        Try
            Dim command As New SqlClient.SqlCommand()
            With command
                .Connection = connection
                ' The mode stored in view state picks the stored procedure and its key: the
                ' customer ID for an insert, or the selected contact ID for an update.
                Select Case CStr(ViewState("AddOrEdit"))
                    Case "Add"
                        .CommandText = "[Customers].[sp_InsertCustomerContact]"
                        .Parameters.AddWithValue("@CustomerGuid", DirectCast(Session("Customer"), Customer.CustomerRow).ID)
                    Case "Edit"
                        .CommandText = "[Customers].[sp_UpdateCustomerContact]"
                        .Parameters.AddWithValue("@ContactID", CustomerContacts.SelectedValue)
                End Select
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@Name", txtContactName.Text)
                .Parameters.AddWithValue("@Country", cboCountry.SelectedItem.Text)
                .Parameters.AddWithValue("@City", txtContactCity.Text)
                .Parameters.AddWithValue("@Zone", txtContactZone.Text)
                .Parameters.AddWithValue("@Address", txtContactAddress.Text)
                .Parameters.AddWithValue("@Zip", txtContactZip.Text)
                .Parameters.AddWithValue("@Telephone", txtContactPhone.Text)
                .Parameters.AddWithValue("@Fax", txtContactFax.Text)
                .Parameters.AddWithValue("@Email", txtContactEmail.Text)
                .Parameters.AddWithValue("@ICQ", txtContactICQ.Text)
                .ExecuteNonQuery()
            End With
        Finally
            connection.Close()
        End Try

        ' The contact table is reloaded from the database so session rows carry the IDs the
        ' database assigned.
        Session("CustomerContacts") = SQLData.GetCustomerContacts(DirectCast(Session("Customer"), Customer.CustomerRow).ID)

        ' When exactly one contact exists, it is made the base contact. Example: a customer's
        ' first contact becomes the default as soon as it is saved.
        If CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable).Rows.Count = 1 Then
            Dim contact As CustomerContact.CustomerContactRow = CType(CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable).Rows(0), CustomerContact.CustomerContactRow)
            SQLData.ChangeBaseContact(DirectCast(Session("Customer"), Customer.CustomerRow).ID, contact.ID)
            DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact = contact.ID
        End If

        DisplayAddressBook()
        ' Returns to the address book view.
        MultiView1.ActiveViewIndex = 1
    End Sub
    ''' <summary>
    ''' Prepares the contact form for a new entry: sets the mode to Add, clears the fields and shows
    ''' view 4.
    ''' </summary>
    Protected Sub btnAddNewContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNewContact.Click
        ViewState("AddOrEdit") = "Add"
        btnAddChangeContact.Text = Resources.Resource.Client_MyAccount_Add
        txtContactName.Text = ""

        MultiViewRegion.ActiveViewIndex = 0
        ' Preselects the country found for the caller's IP address only when the lookup returns
        ' exactly one ID. Otherwise the default country from resources is used.
        Dim lst As List(Of Integer) = LanvoLin.Core.RegionService.GetCountryIdByIP(Request.UserHostAddress)
        If lst.Count = 1 Then
            CascadingDropDownCountry.SelectedValue = lst(0).ToString()
        Else
            CascadingDropDownCountry.SelectedValue = Resources.Resource.Admin_Default_Country
        End If

        txtContactCity.Text = ""
        txtContactZone.Text = ""
        txtContactAddress.Text = ""
        txtContactZip.Text = ""
        txtContactPhone.Text = ""
        txtContactFax.Text = ""
        txtContactEmail.Text = ""
        txtContactICQ.Text = ""
        MultiView1.ActiveViewIndex = 4

        ' Running these validators on the server marks the empty required fields as invalid, so
        ' their messages show as soon as the form opens.
        RequiredFieldValidator14.Validate()
        RequiredFieldValidator8.Validate()
        RequiredFieldValidator11.Validate()
        RequiredFieldValidatorPhone.Validate()
        RequiredFieldValidator13.Validate()

    End Sub


    ''' <summary>
    ''' Fills the form from the session row whose ID matches the selected radio value, and converts
    ''' the stored country and region names back to IDs for the cascading drop-downs.
    ''' </summary>
    Protected Sub btnEditContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditContact.Click
        For Each contactRow As CustomerContact.CustomerContactRow In Session("CustomerContacts")
            If contactRow.ID = CustomerContacts.SelectedValue Then
                With contactRow
                    txtContactName.Text = .Name

                    CascadingDropDownCountry.SelectedValue = LanvoLin.Core.RegionService.GetCountryIdByName(.Country).ToString()

                    ' Uses the region drop-down when the country has regions, and the free-text
                    ' zone box otherwise.
                    If LanvoLin.Core.RegionService.GetRegions(CascadingDropDownCountry.SelectedValue).ToArray().Length > 0 Then
                        MultiViewRegion.ActiveViewIndex = 0
                        CascadingDropDownRegion.SelectedValue = LanvoLin.Core.RegionService.GetRegionIdByName(.Zone).ToString()
                    Else
                        MultiViewRegion.ActiveViewIndex = 1
                    End If

                    txtContactCity.Text = .City
                    txtContactZone.Text = .Zone
                    txtContactAddress.Text = .Address
                    txtContactZip.Text = .Zip
                    txtContactPhone.Text = .Phone
                    txtContactFax.Text = .Fax
                    txtContactEmail.Text = .Email
                    txtContactICQ.Text = .ICQ
                End With
                Exit For
            End If
        Next contactRow
        ' The mode is set to Edit even when no row matched, in which case the fields keep whatever
        ' they held before.
        ViewState("AddOrEdit") = "Edit"
        btnAddChangeContact.Text = Resources.Resource.Client_MyAccount_Change
        MultiView1.ActiveViewIndex = 4
    End Sub


    ''' <summary>
    ''' Redirects with View set to OrderHistory, so Page_Load loads the history on a fresh GET.
    ''' </summary>
    Protected Sub llbOrderHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Response.Redirect(Request.Url.AbsolutePath & LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "View", "OrderHistory"))
    End Sub


    ''' <summary>
    ''' The command argument carries the order ID, which is used for the heading, the order lookup
    ''' and the printable link.
    ''' </summary>
    Protected Sub DataListOrderHistory_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs)

        If e.CommandName = "ShowOrderDetails" Then

            lblOrderID.Text = Resources.Resource.Client_MyAccount_OrderNum & e.CommandArgument

            Dim order As LanvoLin.Data.Order = LanvoLin.Core.ProductService.GetOrderById(e.CommandArgument)

            __OrderId = e.CommandArgument

            lblOrderStatus.Text = "(" & order.StatusName & ")"

            ' The new table is used only to create two detached rows shaped like contacts, so
            ' ConvertToLinedAddress can format the shipping and billing addresses. Missing
            ' optional fields show as "-".
            With CType(New CustomerContact.CustomerContactDataTable, CustomerContact.CustomerContactDataTable)
                Dim shippingAddress As CustomerContact.CustomerContactRow = .NewCustomerContactRow
                With shippingAddress
                    .Name = order.ShippingName
                    .Address = order.ShippingAddress
                    .City = order.ShippingCity
                    .Country = order.ShippingCountry
                    .Email = order.ShippingEmail

                    If order.ShippingZone Is Nothing Then
                        .Zone = "-"
                    Else
                        .Zone = order.ShippingZone
                    End If

                    If order.ShippingZip Is Nothing Then
                        .Zip = "-"
                    Else
                        .Zip = order.ShippingZip
                    End If
                    If order.ShippingTelephone Is Nothing Then
                        .Phone = "-"
                    Else
                        .Phone = order.ShippingTelephone
                    End If
                    If order.ShippingFax Is Nothing Then
                        .Fax = "-"
                    Else
                        .Fax = order.ShippingFax
                    End If

                    .ICQ = "-"
                End With

                Dim billingAddress As CustomerContact.CustomerContactRow = .NewCustomerContactRow
                With billingAddress
                    .Name = order.BillingName
                    .Address = order.BillingAddress
                    .City = order.BillingCity
                    .Country = order.BillingCountry
                    .Email = order.BillingEmail
                    If order.BillingZone Is Nothing Then
                        .Zone = "-"
                    Else
                        .Zone = order.BillingZone
                    End If
                    If order.BillingZip Is Nothing Then
                        .Zip = "-"
                    Else
                        .Zip = order.BillingZip
                    End If
                    If order.BillingTelephone Is Nothing Then
                        .Phone = "-"
                    Else
                        .Phone = order.BillingTelephone
                    End If
                    If order.BillingFax Is Nothing Then
                        .Fax = "-"
                    Else
                        .Fax = order.BillingFax
                    End If
                    .ICQ = "-"
                End With


                lblShippingName.Text = order.ShippingName.ToString
                lblShippingInfo.Text = StringProcessing.ConvertToLinedAddress(shippingAddress)
                lblBillingName.Text = order.BillingName.ToString
                lblBillingInfo.Text = StringProcessing.ConvertToLinedAddress(billingAddress)
                lblShippingMethod.Text = order.ShippingMethod.ToString
                lblPaymentType.Text = order.PaymentType.ToString

                Dim cur As Currency.CurrencyRow
                Dim str As String = order.CurrencyCode.ToString
                Dim strCode As String = ""
                ' Finds the display code of the currency whose ISO code matches the order's,
                ' ignoring case and surrounding spaces. If nothing matches, strCode stays empty.
                ' If several match, the last one wins.
                For Each cur In CType(System.Web.HttpContext.Current.Session("Currency"), Currency.CurrencyDataTable)
                    If cur.CurrencyISO3.Trim.ToLower = str.Trim.ToLower Then
                        strCode = cur.Code
                    End If
                Next

                'from TotalPrice substruct the shipping price. from the result subtruct the discount.
                'берем начальную сумму * 100 и делим ее на 100 минус дискаунт, чтобы получить первоначальную цену
                Dim totalprice As Decimal = ((order.Sum - order.ShippingCost) * 100) / (100 - order.OrderDiscount)

                'from (total price substruct the shipping) discount
                'and get discount
                Dim discount As Decimal = totalprice * (order.OrderDiscount / 100)
                'fill labels with values
                lblTotalOrderPrice.Text = LanvoLin.Catalog.GetStringPrice(CType(totalprice, Double), CType(order.CurrencyValue, Double), strCode)
                ' Worked example: Sum 190, ShippingCost 10 and OrderDiscount 10 give totalprice
                ' (180 * 100) / 90 = 200 and discount 20, shown as 200, -20, +10 and 190. An
                ' OrderDiscount of 100 makes the divisor zero, and Decimal division then throws.
                lblOrderDiscount.Text = "-" & LanvoLin.Catalog.GetStringPrice(CType(discount, Double), CType(order.CurrencyValue, Double), strCode)
                lblShippingPrice.Text = "+" & LanvoLin.Catalog.GetStringPrice(CType(order.ShippingCost, Double), CType(order.CurrencyValue, Double), strCode)
                lblTotalPrice.Text = LanvoLin.Catalog.GetStringPrice(CType(order.Sum, Double), CType(order.CurrencyValue, Double), strCode)

                ' A missing comment hides the label. A present one is HTML-encoded, because the
                ' label text is rendered as markup.
                If order.CustomerComment Is Nothing Then
                    lblUserComments.Visible = False
                Else
                    lblUserComments.Text = Resources.Resource.Client_MyAccount_YourComment & " <br />&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & Server.HtmlEncode(order.CustomerComment)
                    lblUserComments.Visible = True
                End If

                ' Only the three payment type strings listed below map to a printable document.
                ' Any other type stays noPaper, and the print controls are not touched.
                Dim paymentMethod As LanvoLin.Data.PaperPaymentMethod = LanvoLin.Data.PaperPaymentMethod.noPaper

                Select Case order.PaymentType
                    Case "Оплата по счету"
                        paymentMethod = LanvoLin.Data.PaperPaymentMethod.Bill
                    Case "Квитанция Сбербанка"
                        paymentMethod = LanvoLin.Data.PaperPaymentMethod.Bill2
                    Case "Check"
                        paymentMethod = LanvoLin.Data.PaperPaymentMethod.Check
                End Select

                ' Both arrays are indexed by the PaperPaymentMethod value, so their order must
                ' line up with Bill, Bill2 and Check.
                Dim urlArray As String() = {"Bill.aspx", "Bill2.aspx", "Check.aspx"}

                Dim buttonTitleArray As String() = {Resources.Resource.Client_OrderConfirmation_PrintLuggage, Resources.Resource.Client_OrderConfirmation_PrintBill, Resources.Resource.Client_OrderConfirmation_PrintCheck}

                If paymentMethod <> LanvoLin.Data.PaperPaymentMethod.noPaper Then
                    printPaymentDetails.Visible = True

                    btnPrintPaymentDetails.Value = buttonTitleArray(paymentMethod)
                    ' The order ID goes into the query after an XOR with the constant shown. For a
                    ' check, the URL ends there. For the bill kinds, the script reads the company
                    ' name and tax number from the text boxes when the button is clicked and adds
                    ' them, escaped, to the URL.
                    btnPrintPaymentDetails.Attributes.Add("onclick", "javascript:open_printable_version('" & urlArray(paymentMethod) & "?orderid=" & Convert.ToString((__OrderId Xor 8367)) & _
                            If(paymentMethod = LanvoLin.Data.PaperPaymentMethod.Check, "');", "&bill_CompanyName=' + escape(document.getElementById('" & txtCompanyName.ClientID & "').value) + '&bill_INN=' + escape(document.getElementById('" & txtINN.ClientID & "').value));"))

                    ' Only the bill kinds show the company and tax number inputs, prefilled from
                    ' any payment details saved with the order.
                    If paymentMethod = LanvoLin.Data.PaperPaymentMethod.Bill OrElse (paymentMethod = LanvoLin.Data.PaperPaymentMethod.Bill2) Then
                        paymentDetails.Visible = True

                        If Not order.PaymentDetails Is Nothing Then
                            txtCompanyName.Text = order.PaymentDetails.CompanyName
                            txtINN.Text = order.PaymentDetails.INN
                        End If
                    End If
                End If

            End With

            ' Binds the order's items and shows the order details view.
            DataListOrderItems.DataSource = order.OrderedShoppingCartItems
            DataListOrderItems.DataBind()

            MultiView1.ActiveViewIndex = 5

        End If

    End Sub

    ''' <summary>
    ''' Plain field set in DataListOrderHistory_ItemCommand just before the print link is built; it
    ''' is not kept between requests.
    ''' </summary>
    Protected __OrderId As Integer

    ''' <summary>
    ''' Finds the currency whose ISO code matches ccode, ignoring case, and takes its symbol
    ''' position, format and code, with the last match winning. If none matches, Code and
    ''' PriceFormat stay Nothing and IsCodeBefore stays False before the values go to
    ''' GetStringPrice.
    ''' </summary>
    Protected Function RenderPrice(ByVal price As Decimal, ByVal qty As Double, ByVal ccode As String, ByVal cvalue As Decimal) As String

        Dim IsCodeBefore As Boolean
        Dim PriceFormat As String = Nothing
        Dim Code As String = Nothing

        For Each cur As Currency.CurrencyRow In CType(Session("Currency"), Currency.CurrencyDataTable)
            If cur.CurrencyISO3.Trim.ToLower = ccode.Trim.ToLower Then
                IsCodeBefore = cur.IsCodeBefore
                PriceFormat = cur.PriceFormat
                Code = cur.Code
            End If
        Next

        Dim str As String = LanvoLin.Catalog.GetStringPrice(price, cvalue, Code, 0, qty, IsCodeBefore, PriceFormat)
        Return str
    End Function

    ''' <summary>
    ''' Writes one line per evaluated option: title, chosen value and price. Only a positive price
    ''' gets a "+" in front. An empty list gives an empty div.
    ''' </summary>
    Protected Function RenderSelectedOptions(ByVal evlist As IList(Of LanvoLin.Data.EvaluatedCustomOptions)) As String
        Dim str As New Text.StringBuilder("<div class=""customoptions"" >")
        For Each ev As LanvoLin.Data.EvaluatedCustomOptions In evlist
            str.Append(ev.CustomOptionTitle)
            str.Append(": ")
            str.Append(ev.OptionTitle)
            str.Append(" ")
            If ev.OptionPriceBC > 0 Then str.Append("+")
            str.Append(LanvoLin.Catalog.GetStringPrice(ev.OptionPriceBC))
            str.Append("<br />")
        Next
        str.Append("</div>")
        Return str.ToString
    End Function

    ''' <summary>
    ''' Maps the menu value to the same redirects as the links, passing Nothing because those
    ''' handlers do not read their arguments. A value not listed here does nothing.
    ''' </summary>
    Protected Sub Menu1_MenuItemClick(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.MenuEventArgs) Handles Menu1.MenuItemClick

        Select Case Menu1.SelectedValue

            Case "Common"

                llbCommonInformation_Click(Nothing, Nothing)

            Case "AddressBook"

                llbAddressBook_Click(Nothing, Nothing)

            Case "OrderHistory"

                llbOrderHistory_Click(Nothing, Nothing)

        End Select

    End Sub

    Protected Sub llbAddressBook_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Response.Redirect(Request.Url.AbsolutePath & LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "View", "AddressBook"))
    End Sub


    Protected Sub llbCommonInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Response.Redirect(Request.Url.AbsolutePath & LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "View", "CommonInf"))
    End Sub

    ''' <summary>
    ''' Sends the customer to the first checkout step; this button is shown only when the address
    ''' book was opened with k=lnkcart.
    ''' </summary>
    Protected Sub bntGoShoppingCart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bntGoShoppingCart.Click

        Page.Response.Redirect("OrderConfirmation.aspx?cmd=step1")
    End Sub

    ''' <summary>
    ''' Switches between the region drop-down and the free-text zone box when the country changes.
    ''' Switching to the text box clears the zone, so a region name from the previous country is not
    ''' saved. View 4 is set again so the contact form stays on screen.
    ''' </summary>
    Protected Sub cboCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry.SelectedIndexChanged
        Dim oRegions As New Regions
        If oRegions.GetRegionsCount(cboCountry.SelectedValue) > 0 Then
            MultiViewRegion.ActiveViewIndex = 0
        Else
            txtContactZone.Text = ""
            MultiViewRegion.ActiveViewIndex = 1
        End If
        MultiView1.ActiveViewIndex = 4
    End Sub

End Class
