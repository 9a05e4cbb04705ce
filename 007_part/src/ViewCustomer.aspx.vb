' Shows one customer, chosen by the CustomerID request value, in an admin page with five views (0
' common info, 1 address book, 2 order history, 3 password, 4 contact form) switched through
' MultiView1. Page_Load loads the customer row and its contacts on the first request and keeps
' them in session under generic keys and under keys suffixed with the customer ID; every postback
' copies the suffixed entries back to the generic keys before any click handler reads them. The
' edit handlers write to the database through stored procedures or SQLData and then update the
' cached row so the page matches without a reload. The order history list is paged through three
' text controls (intCurrIndex offset, intPageSize, intRecordCount), which carry paging state
' between postbacks and feed every paging and status calculation.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports Resources
Imports System.Web.UI.WebControls
Imports System.Collections.Generic
Imports System.Web.Profile

Partial Class Admin_ViewCustomer
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Read once when the page object is built; it is copied into intPageSize only when paging is
    ''' reset, and all paging arithmetic then reads the control text rather than this field.
    ''' </summary>
    Private m_intPageSize As Integer = LanvoLin.Settings.GetPageSize_OrderView()

    ''' <summary>
    ''' Runs before controls are created, so resource strings and the date formatting in Page_Load
    ''' already use the culture set here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' True hides the message and empties it; False only hides it and leaves its text in place.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the text after a line break; the error handlers pass the exception message with a
    ''' short suffix naming where it failed.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    Protected Sub llbCommonInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 0

    End Sub

    ''' <summary>
    ''' The order matters: the redirect guard runs first, then the first request loads data and
    ''' fills session, while a postback only restores session so the click handlers that run after
    ''' Load find the customer.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resource.Admin_ViewCustomer_Header)


        ' In VB a missing request value (Nothing) compares equal to "", so both an absent and an
        ' empty CustomerID redirect; Response.Redirect with one argument ends the response, so
        ' nothing below runs for such requests.
        If Request.Item("CustomerID") = "" Then
            Response.Redirect("default.aspx")
        End If

        If Not Page.IsPostBack Then
            'set current country from local ip
            Dim arIpCountry As List(Of Integer) = LanvoLin.Core.RegionService.GetCountryIdByIP(Request.UserHostAddress)
            ' This runs on the first request only. The country and region view are set to the
            ' IP-based or default country; postbacks keep the current selection. Only a single IP
            ' match is used; zero or several matches fall back to the resource default.
            If arIpCountry.Count = 1 Then
                ' The IP lookup returns a list of country IDs, and its single entry becomes the
                ' selected country value as text.
                CascadingDropDownCountry.SelectedValue = arIpCountry.Item(0).ToString()
            Else
                CascadingDropDownCountry.SelectedValue = Resource.Admin_Default_Country
            End If

            ' A country with at least one region shows the region drop-down (view 0); otherwise
            ' the free-text zone box (view 1) is used. cboCountry_SelectedIndexChanged applies the
            ' same rule later.
            Dim objReg = New Regions()
            If objReg.GetRegionsCount(CascadingDropDownCountry.SelectedValue) > 0 Then
                MultiViewRegion.ActiveViewIndex = 0
            Else
                MultiViewRegion.ActiveViewIndex = 1
            End If
        End If

        If Not Page.IsPostBack Then

            ' The table serves only to create typed rows; the row is never added to it. If the
            ' procedure returns no rows, objRow stays this blank row and is still stored in
            ' session.
            Dim objCustomer As Customer.CustomerDataTable = New Customer.CustomerDataTable()
            Dim objRow As Customer.CustomerRow = objCustomer.NewCustomerRow()

            Dim sqlConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString())
            Try

                sqlConnection.Open()

                Dim sqlcmd As New SqlCommand()

                With sqlcmd
                    .Connection = sqlConnection
                    .CommandText = "[Customers].[sp_GetCustomerByID]"
                    .CommandType = CommandType.StoredProcedure
                    ' The value goes to the procedure as the raw request string.
                    .Parameters.AddWithValue("@CustomerID", Request.Item("CustomerID"))
                    Dim reader As SqlDataReader = .ExecuteReader()

                    Dim objR As Customer.CustomerRow
                    ' Each row read replaces objRow, so with several rows the last one is the one
                    ' cached and shown, and lblCustomerName also ends with its name.
                    While reader.Read()
                        objRow = objCustomer.NewCustomerRow()
                        objR = objRow
                        objR.ID = reader("ID").ToString()
                        objR.CustomerGroupID = reader("CustomerGroupID")
                        objR.Login = reader("Login")
                        objR.Password = reader("Password")
                        objR.FirstName = reader("FirstName")
                        objR.LastName = reader("LastName")
                        ' The header shows last name then first name, HTML-encoded because it is
                        ' written into the page.
                        lblCustomerName.Text = Server.HtmlEncode(reader("LastName") & " " & reader("FirstName"))
                        objR.BaseContact = reader("BaseContact").ToString()
                        ' A NULL web address becomes an empty string, so the typed row and txtWWW
                        ' always receive a string.
                        If reader("WWW").GetType().Name = "DBNull" Then
                            objR.WWW = ""
                        Else
                            objR.WWW = reader("WWW")

                        End If
                        objR.RegistrationDate = reader("RegistrationDateTime")
                        objR.Subscribed4News = reader("Subscribed4News")
                        objR.Email = reader("Email")
                        objR.OfferListID = reader("OfferTypeID")
                        objR.GroupName = reader("GroupName")
                        objR.GroupDiscount = reader("GroupDiscount")
                    End While
                    reader.Close()

                    ' Both keys are session-wide. Copies keyed by the customer ID are kept too, and
                    ' each postback restores both keys for the customer in the query string.
                    Session("EditCurrentCustomer") = objRow
                    ' The suffixed copies let each postback restore data for its own CustomerID
                    ' even after another customer page in the same session has overwritten the
                    ' generic keys.
                    Session("EditCustomerContacts") = SQLData.GetCustomerContacts(objRow.ID)
                    Session("EditCurrentCustomer" & Request.Item("CustomerID")) = objRow
                    ' The contacts table is read back from the generic key, so both keys refer to
                    ' the same table object in session.
                    Session("EditCustomerContacts" & Request.Item("CustomerID")) = Session("EditCustomerContacts")

                    With objRow
                        lblLogin.Text = .Login
                        ' The registration date is formatted by the culture helper, in the culture
                        ' set in InitializeCulture.
                        lblRegistrationDate.Text = LanvoLin.Culture.ConvertDate(.RegistrationDate)
                        txtFirstName.Text = .FirstName
                        txtLastName.Text = .LastName
                        txtWWW.Text = .WWW
                        txtEmail.Text = .Email
                        chkSubscribed4News.Checked = .Subscribed4News

                    End With

                    ' Must come after the session keys above are set, because DisplayAddressBook
                    ' reads both of them.
                    DisplayAddressBook()

                End With

                ' The Finally block closes again; closing an already closed SqlConnection does
                ' nothing.
                sqlConnection.Close()

                ' Paging starts at offset 0 with the configured page size, and DtDataBind reads
                ' both values from these controls.
                intPageSize.Text = m_intPageSize
                intCurrIndex.Text = "0"
                'follow code will allow you filter the datalist by status too

                DtDataBind()
            Catch ex As Exception
                sqlConnection.Close()
                ' Errors are shown with the " at Load" suffix and logged with the event arguments.
                msgErr(ex.Message & " at Load")

                LanvoLin.Core.Debug.LogError(ex, sender, e)
            Finally
                sqlConnection.Close()
            End Try
        Else
            ' On postback the generic keys are reloaded from the entries for the CustomerID in the
            ' request; if those entries are absent, the generic keys become Nothing.
            Session("EditCurrentCustomer") = Session("EditCurrentCustomer" & Request.Item("CustomerID"))
            Session("EditCustomerContacts") = Session("EditCustomerContacts" & Request.Item("CustomerID"))
        End If
    End Sub 'Page_Load

    ''' <summary>
    ''' Rebuilds CustomerContacts from the cached contacts table: each item's text is HTML with
    ''' localized labels and HTML-encoded field values, and its value is the contact ID that the
    ''' edit, delete and set-default handlers use.
    ''' </summary>
    Private Sub DisplayAddressBook()
        CustomerContacts.Items.Clear()
        For Each objRow As CustomerContact.CustomerContactRow In DirectCast(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable)
            Dim item As New ListItem()
            item.Text = "<b>" & Resource.Admin_ViewCustomer_ContactPerson & ":</b>&nbsp;" & Server.HtmlEncode(objRow.Name)
            ' The contact whose ID equals the customer's BaseContact gets the localized default
            ' marker after its name.
            If objRow.ID = DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact Then
                item.Text = item.Text & "&nbsp;" & Resource.Admin_ViewCustomer_Default
            End If
            item.Text = item.Text & "<br />"
            ' Country, city, address, phone and email are always printed; zone, zip, fax and the
            ' last field appear only when they are not blank after trimming.
            item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactCountry & "</b>&nbsp;" & Server.HtmlEncode(objRow.Country) & "<br />"
            item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactCity & "</b>&nbsp;" & Server.HtmlEncode(objRow.City) & "<br />"
            If objRow.Zone.Trim() <> "" Then
                item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactZone & "</b>&nbsp;" & Server.HtmlEncode(objRow.Zone) & "<br />"
            End If
            If objRow.Zip.Trim() <> "" Then
                item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactZip & "</b>&nbsp;" & Server.HtmlEncode(objRow.Zip) & "<br />"
            End If
            item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactAddress & "</b>&nbsp;" & Server.HtmlEncode(objRow.Address) & "<br />"
            item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactPhone & "</b>&nbsp;" & Server.HtmlEncode(objRow.Phone) & "<br />"
            If objRow.Fax.Trim() <> "" Then
                item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactFax & "</b>&nbsp;" & Server.HtmlEncode(objRow.Fax) & "<br />"
            End If
            item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactEmail & "</b>&nbsp;" & Server.HtmlEncode(objRow.Email) & "<br />"
            If objRow.ICQ.Trim() <> "" Then
                ' The last line has no trailing break because nothing follows it in the item.
                item.Text = item.Text & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resource.Admin_ViewCustomer_ContactICQ & "</b>&nbsp;" & Server.HtmlEncode(objRow.ICQ)
            End If
            item.Value = objRow.ID
            CustomerContacts.Items.Add(item)
        Next
        ' Selecting the first item gives the action buttons a SelectedValue to work on; with no
        ' contacts they are disabled so none of them can run on an empty list.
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
    ''' Saves the common info in two calls on one command: the info update, then the group change,
    ''' with the parameters cleared between them. The calls share no transaction, so if the second
    ''' one fails the first update stays.
    ''' </summary>
    Protected Sub btnChangeCommonInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeCommonInfo.Click
        ' In demo mode changes are refused unless Session("isDebug") is True; a missing entry
        ' compares equal to False in VB, so demo mode blocks it too. And evaluates both sides.
        If LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False Then
            Message.Text = Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Return
        End If

        Dim sqlConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Try
            sqlConnection.Open()

            Dim sqlcmd As New SqlCommand()

            With sqlcmd
                .Connection = sqlConnection
                .CommandText = "[Customers].[sp_UpdateCustomerInfo]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' The customer ID comes from the cached row, not from the request, so the save
                ' always targets the customer loaded into session.
                .Parameters.AddWithValue("@CustomerID", DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID)
                .Parameters.AddWithValue("@FirstName", txtFirstName.Text)
                .Parameters.AddWithValue("@LastName", txtLastName.Text)
                .Parameters.AddWithValue("@WWW", txtWWW.Text)
                .Parameters.AddWithValue("@Subscribed4News", chkSubscribed4News.Checked)
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                .ExecuteNonQuery()

                .CommandText = "[Customers].[sp_ChangeCustomerGroup]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerID", DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID)
                ' Every save also writes back the CustomerGroupID that was loaded.
                .Parameters.AddWithValue("@CustomerGroupID", DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).CustomerGroupID)
                .ExecuteNonQuery()

            End With

            sqlConnection.Close()
            ' The success message goes to lblMessage, separate from the Message label used for
            ' errors.
            lblMessage.Text = "<br />" & Resource.Admin_ViewCustomer_Saved & "<br />"
            lblMessage.Visible = True

            ' The cached row is updated only after both calls succeed, so later reads in this
            ' session show what was saved.
            With DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow)
                .FirstName = txtFirstName.Text
                .LastName = txtLastName.Text
                .WWW = txtWWW.Text
                .Subscribed4News = chkSubscribed4News.Checked
                .Email = txtEmail.Text
            End With
        Catch ex As Exception
            sqlConnection.Close()
            msgErr(ex.Message & " at btnChangeCommonInfo_Click")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        Finally
            sqlConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Changes the password only when both boxes match; two empty boxes also match. Either outcome
    ''' is reported in lblMessageChangePassword.
    ''' </summary>
    Protected Sub btnChangePassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
        If LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False Then
            Message.Text = Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Return
        End If

        If txtNewPassword.Text = txtNewPasswordConfirm.Text Then
            ' The password change takes the customer ID from the cached row and the new password
            ' as typed.
            Secure.ChangePassword(DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, txtNewPassword.Text)
            lblMessageChangePassword.Text = Resource.Admin_ViewCustomer_PasswordSaved
        Else
            lblMessageChangePassword.Text = Resource.Admin_ViewCustomer_DiffrentPasswords
        End If
        lblMessageChangePassword.Visible = True
    End Sub

    Protected Sub llbChangePassword_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 3

    End Sub

    Protected Sub llbAddressBook_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 1
    End Sub

    ''' <summary>
    ''' Writes the new base contact to the database, then to the cached row, then rebuilds the list
    ''' so the default marker moves; the rebuild selects the first item again.
    ''' </summary>
    Protected Sub btnSetContactAsDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetContactAsDefault.Click
        If LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False Then
            Message.Text = Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Return
        End If

        SQLData.ChangeBaseContact(DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, CustomerContacts.SelectedValue)
        DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact = CustomerContacts.SelectedValue
        DisplayAddressBook()
    End Sub

    ''' <summary>
    ''' Deletes the selected contact from the database first, then from the cached table and the
    ''' list. If it was the base contact, the first remaining item becomes the new base, or "" when
    ''' none remain, in both the cache and the database.
    ''' </summary>
    Protected Sub btnDeleteContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteContact.Click
        If LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False Then
            Message.Text = Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Return
        End If

        SQLData.DeleteContact(CustomerContacts.SelectedValue)
        Dim changeBaseContact As Boolean = False
        For Each objRow As CustomerContact.CustomerContactRow In DirectCast(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable)
            ' The base-contact test runs before Delete, while the row's values can still be read.
            If objRow.ID = CustomerContacts.SelectedValue AndAlso objRow.ID = DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact Then
                changeBaseContact = True
            End If
            If objRow.ID = CustomerContacts.SelectedValue Then
                objRow.Delete()
                ' Removing the list item here makes Items(0) below refer to the first contact that
                ' remains.
                CustomerContacts.Items.Remove(CustomerContacts.SelectedItem)
                Exit For
            End If
        Next
        If changeBaseContact Then
            If CustomerContacts.Items.Count >= 1 Then
                DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact = CustomerContacts.Items(0).Value
                SQLData.ChangeBaseContact(DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, CustomerContacts.Items(0).Value)
            Else
                DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact = ""
                SQLData.ChangeBaseContact(DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, "")
            End If
        End If
        DisplayAddressBook()
    End Sub

    ''' <summary>
    ''' Saves the contact form as an insert or an update, chosen by ViewState("AddOrEdit"), which
    ''' btnAddNewContact_Click or btnEditContact_Click set when the form was opened.
    ''' </summary>
    Protected Sub btnAddChangeContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddChangeContact.Click
        ' When the region drop-down is showing, its chosen text is copied into the zone box, so
        ' @Zone always reads txtContactZone. This happens before the demo check.
        If MultiViewRegion.ActiveViewIndex = 0 Then
            txtContactZone.Text = cboRegion.SelectedItem.Text
        End If

        If LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False Then
            Message.Text = Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Return
        End If

        Dim sqlConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Try
            sqlConnection.Open()

            Dim sqlcmd As New SqlCommand()

            With sqlcmd
                .Connection = sqlConnection
                Select Case CType(ViewState("AddOrEdit"), String)
                    Case "Add"
                        .CommandText = "[Customers].[sp_InsertCustomerContact]"
                        ' An insert links the contact to the cached customer's ID; an update
                        ' targets the contact still selected in the address book list.
                        .Parameters.AddWithValue("@CustomerGuid", DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID)
                    Case "Edit"
                        .CommandText = "[Customers].[sp_UpdateCustomerContact]"
                        .Parameters.AddWithValue("@ContactID", CustomerContacts.SelectedValue)
                End Select
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@Name", txtContactName.Text)
                ' The country is stored by its displayed name; btnEditContact_Click maps that name
                ' back to an ID with GetCountryIdByName.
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

            sqlConnection.Close()
        Catch ex As Exception

            ' Failures are logged and shown, and the form stays open with the entered data.
            msgErr(ex.Message & " at btnAddChangeContact_Click")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
            Return
        Finally
            sqlConnection.Close()
        End Try
        ' After a save the contacts are reloaded from the database into both session keys so the
        ' cache matches the stored rows.
        Session("EditCustomerContacts") = SQLData.GetCustomerContacts(DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID)
        Session("EditCustomerContacts" & Request.Item("CustomerID")) = Session("EditCustomerContacts")
        ' When exactly one contact exists, as after adding the first one, it becomes the base
        ' contact in the database and in the cached row.
        If DirectCast(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable).Rows.Count = 1 Then
            Dim objCC As CustomerContact.CustomerContactRow = CType(DirectCast(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable).Rows(0), CustomerContact.CustomerContactRow)
            SQLData.ChangeBaseContact(DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, objCC.ID)
            DirectCast(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact = objCC.ID
        End If

        DisplayAddressBook()
        ' Returns to the address book view, which was just rebuilt.
        MultiView1.ActiveViewIndex = 1
    End Sub

    ''' <summary>
    ''' Opens the contact form empty in add mode; the country and region drop-downs keep their
    ''' current selection because only text boxes are cleared.
    ''' </summary>
    Protected Sub btnAddNewContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNewContact.Click
        If LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False Then
            Message.Text = Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Return
        End If

        ViewState("AddOrEdit") = "Add"
        btnAddChangeContact.Text = Resource.Admin_ViewCustomer_Add
        txtContactName.Text = ""
        txtContactCity.Text = ""
        txtContactZone.Text = ""
        txtContactAddress.Text = ""
        txtContactZip.Text = ""
        txtContactPhone.Text = ""
        txtContactFax.Text = ""
        txtContactEmail.Text = ""
        txtContactICQ.Text = ""
        MultiView1.ActiveViewIndex = 4
    End Sub

    ''' <summary>
    ''' Opens the contact form in edit mode, filled from the cached row whose ID matches the
    ''' selected list value. If no row matches, the form keeps its previous contents but still
    ''' switches to edit mode.
    ''' </summary>
    Protected Sub btnEditContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditContact.Click
        If LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False Then
            Message.Text = Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Return
        End If

        For Each objRow As CustomerContact.CustomerContactRow In DirectCast(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable)
            If objRow.ID = CustomerContacts.SelectedValue Then
                With objRow
                    txtContactName.Text = .Name
                    ' The stored country name is turned back into an ID to select it in the
                    ' cascading country list.
                    CascadingDropDownCountry.SelectedValue = LanvoLin.Core.RegionService.GetCountryIdByName(.Country).ToString()

                    ' Uses GetRegions here, while Page_Load and cboCountry_SelectedIndexChanged
                    ' use GetRegionsCount; with regions, the stored zone name is mapped to a
                    ' region ID and selected.
                    If LanvoLin.Core.RegionService.GetRegions(CascadingDropDownCountry.SelectedValue).ToArray().Length > 0 Then
                        MultiViewRegion.ActiveViewIndex = 0

                        CascadingDropDownRegion.SelectedValue = LanvoLin.Core.RegionService.GetRegionIdByName(.Zone).ToString()
                    Else
                        MultiViewRegion.ActiveViewIndex = 1

                    End If
                    txtContactCity.Text = .City
                    ' The zone box is filled in both cases, so it holds the stored zone even when
                    ' the region drop-down is showing.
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
        Next
        ViewState("AddOrEdit") = "Edit"
        btnAddChangeContact.Text = Resource.Admin_ViewCustomer_Edit
        MultiView1.ActiveViewIndex = 4
    End Sub

    Protected Sub llbOrderHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 2
    End Sub

    ''' <summary>
    ''' Only the ShowOrderDetails command acts; its argument is appended to the order page URL as
    ''' OrderID.
    ''' </summary>
    Protected Sub DataListOrderHistory_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataListOrderHistory.ItemCommand
        If e.CommandName = "ShowOrderDetails" Then
            Response.Redirect("ViewOrder.aspx?OrderID=" & e.CommandArgument)
        End If
    End Sub


    ''' <summary>
    ''' Looks up a single order by the typed ID: it clears messages, hides the pager, and shows
    ''' lblEmpty for non-numeric input; otherwise paging restarts at offset 0 before DtDataBind_ByID
    ''' runs.
    ''' </summary>
    Protected Sub btnSearchByID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchByID.Click
        Try
            msgErr(True)
            PanelPading.Visible = False
            lblEmpty.Visible = False

            If Not (txtOrderID.Text Is Nothing) Then
                If IsNumeric(txtOrderID.Text) Then

                    intPageSize.Text = m_intPageSize
                    intCurrIndex.Text = "0"
                    'follow code will allow you filter the datalist by status too

                    DtDataBind_ByID()
                Else
                    lblEmpty.Visible = True
                End If
            Else
                lblEmpty.Visible = True
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at Show")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the history from offset 0 with the checked status filters. The pager shows only when
    ''' the record count is at least the page size: with 10 per page, 7 records hide it (7 &lt; 10)
    ''' and 10 records show it.
    ''' </summary>
    Protected Sub btnSearchByStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            msgErr(True)
            intPageSize.Text = m_intPageSize
            intCurrIndex.Text = "0"
            'follow code will allow you filter the datalist by status too
            DtDataBind()

            lblEmpty.Visible = False
            If intRecordCount.Text <> "" Then
                If CInt(intRecordCount.Text) < CInt(intPageSize.Text) Then
                    PanelPading.Visible = False
                Else
                    PanelPading.Visible = True
                End If
            Else
                PanelPading.Visible = False
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at btnSearchByStatus")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the query text for DtDataBind: 0 builds the history SELECT with a customer and
    ''' status filter, 1 returns an EXEC of the single-order procedure, and any other value returns
    ''' "".
    ''' </summary>
    Private Function GetCmd(ByVal intID As Integer) As String
        Select Case intID
            Case 0
                Dim cmd As String = ""
                Try
                    ' Add the selected order status 
                    Dim arrChkBox As New List(Of Integer)()
                    Dim intItem As Integer
                    Dim i As Integer = 0
                    arrChkBox.Clear()
                    Dim item As ListItem

                    ' Checked status values are added to a List(Of Integer), so each is converted
                    ' to an Integer as it is added.
                    For Each item In CheckBoxList1.Items
                        If item.Selected Then
                            arrChkBox.Add(item.Value)
                        End If
                    Next

                    cmd = "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName, "
                    cmd = cmd + "[Order].[Order].Sum, [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, [Order].[Order].CurrencyValue, "
                    cmd = cmd + "[Order].[Order].ShippingMethod, [Order].[Order].PaymentType, Customers.Customer.ID, Customers.Customer.FirstName, Customers.Customer.LastName, "
                    cmd = cmd + "Customers.Customer.ID2, [Order].[Order].CustomerID "
                    cmd = cmd + "FROM  [Order].[Order] INNER JOIN  [Order].OrderStatus ON [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID "
                    cmd = cmd + "INNER JOIN Customers.Customer ON [Order].[Order].CustomerID = Customers.Customer.ID "

                    ' On this page CustomerID is always present, because Page_Load redirects
                    ' without it. With statuses 2 and 5 checked, the text ends "WHERE CustomerID =
                    ' @CustomerID AND (  ...OrderStatusID = '2'  or  ...OrderStatusID = '5'  )
                    ' ORDER BY ...OrderDate DESC".
                    If Page.Request.Item("CustomerID") = "" Then

                        If arrChkBox.Count > 0 Then
                            cmd += " WHERE "
                        End If
                    Else
                        If arrChkBox.Count > 0 Then
                            cmd = cmd + " WHERE CustomerID = @CustomerID AND (  "
                        Else
                            cmd = cmd + " WHERE CustomerID = @CustomerID "
                        End If

                    End If
                    For Each intItem In arrChkBox
                        i = i + 1
                        cmd = cmd + " [Order].[Order].OrderStatusID = '" & intItem & "' "
                        ' The counter puts " or " between conditions and none after the last one.
                        If i < arrChkBox.Count Then
                            cmd += " or "
                        End If

                    Next intItem
                    If arrChkBox.Count > 0 Then
                        cmd += " )  "
                    End If

                    cmd = cmd + " ORDER BY [Order].[Order].OrderDate DESC"

                Catch ex As Exception
                    msgErr(ex.Message & " at Cmd")
                    ' A failure while building returns "", and the error is shown and logged here.
                    cmd = ""
                    LanvoLin.Core.Debug.LogError(ex, intID)
                End Try

                Return cmd
            Case 1
                ' The @OrderID value is supplied by DtDataBind_ByID, which adds the parameter to
                ' the adapter's select command.
                Return "EXEC [Order].[sp_GetOrderHistory_specify] @OrderID = @OrderID"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Formats an amount in the currency whose ISO3 code matches, using the session Currency table;
    ''' the last matching row wins. With no match it returns the plain sum followed by the code, for
    ''' example "12.5 EUR".
    ''' </summary>
    Public Function RenderSum(ByVal sum As Double, ByVal rate As Double, ByVal currency As String) As String
        Dim curTable As Currency.CurrencyDataTable = CType(Session("Currency"), Currency.CurrencyDataTable)
        Dim curRow As Currency.CurrencyRow = Nothing

        Dim sResult As String = ""

        For Each row As Currency.CurrencyRow In curTable
            If row.CurrencyISO3 = currency Then
                curRow = row
            End If
        Next

        If curRow IsNot Nothing Then
            With curRow
                ' The found row supplies the symbol, whether it comes before the number, and the
                ' price format; the rate is passed through unchanged.
                sResult = LanvoLin.Catalog.GetStringPrice(sum, rate, .Code, 0, 1, .IsCodeBefore, .PriceFormat)
            End With
        Else
            sResult = String.Format("{0} {1}", sum.ToString(), currency)
        End If

        Return sResult
    End Function

    ''' <summary>
    ''' Fills twice: first the whole result, to count rows for intRecordCount; then only the window
    ''' from intCurrIndex of intPageSize rows, which is bound to the list. Unlike DtDataBind it does
    ''' not toggle the no-records panel.
    ''' </summary>
    Private Sub DtDataBind_ByID()
        Try
            Dim cn As New SqlConnection(LanvoLin.Connection.GetConnectionString())
            Dim da As New SqlDataAdapter(GetCmd(1), cn)
            da.SelectCommand.Parameters.AddWithValue("@OrderID", txtOrderID.Text)

            Dim ds As New DataSet()
            ' The connection starts closed, so Fill opens and closes it itself.
            da.Fill(ds)
            intRecordCount.Text = ds.Tables(0).Rows.Count()
            ds = Nothing
            ds = New DataSet()
            da.Fill(ds, CType(intCurrIndex.Text, Integer), CType(intPageSize.Text, Integer), "Order")

            DataListOrderHistory.DataSource = ds.Tables(0).DefaultView
            DataListOrderHistory.DataBind()

            cn.Close()
            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt2")
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the status-filtered history at the current offset. With zero rows it shows the
    ''' no-records panel and skips the second fill; otherwise it refills just the page window, for
    ''' example rows 20 to 29 at offset 20 and size 10.
    ''' </summary>
    Private Sub DtDataBind()
        Try
            Dim cn As New SqlConnection(LanvoLin.Connection.GetConnectionString())
            Dim da As New SqlDataAdapter(GetCmd(0), cn)
            If Page.Request.Item("CustomerID") <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@CustomerID", Page.Request.Item("CustomerID"))
            End If

            Dim ds As New DataSet()
            da.Fill(ds)
            intRecordCount.Text = ds.Tables(0).Rows.Count()
            If ds.Tables(0).Rows.Count() = 0 Then
                dvDataListNoRecords.Visible = True
                DataListOrderHistory.Visible = False
            Else
                dvDataListNoRecords.Visible = False
                DataListOrderHistory.Visible = True
                ds = Nothing
                ds = New DataSet()
                da.Fill(ds, CType(intCurrIndex.Text, Integer), CType(intPageSize.Text, Integer), "Order")

                DataListOrderHistory.DataSource = ds.Tables(0).DefaultView
                DataListOrderHistory.DataBind()
            End If


            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same as DtDataBind but takes the start offset as an argument; btnGoToPage_Click uses it. It
    ''' does not toggle the no-records panel.
    ''' </summary>
    Private Sub DtDataBind(ByVal iCurrIndex As Integer)
        Try
            Dim cn As New SqlConnection(LanvoLin.Connection.GetConnectionString())
            Dim da As New SqlDataAdapter(GetCmd(0), cn)
            If Page.Request.Item("CustomerID") <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@CustomerID", Page.Request.Item("CustomerID"))
            End If

            Dim ds As New DataSet()
            da.Fill(ds)
            intRecordCount.Text = ds.Tables(0).Rows.Count()

            ds = Nothing
            ds = New DataSet()
            da.Fill(ds, iCurrIndex, CType(intPageSize.Text, Integer), "Order")

            DataListOrderHistory.DataSource = ds.Tables(0).DefaultView
            DataListOrderHistory.DataBind()

            cn.Close()
            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
            LanvoLin.Core.Debug.LogError(ex, iCurrIndex)
        End Try
    End Sub

    ''' <summary>
    ''' Jumps back to offset 0 and rebinds.
    ''' </summary>
    Sub ShowFirst(ByVal s As Object, ByVal e As EventArgs)
        intCurrIndex.Text = "0"
        DtDataBind()
    End Sub

    Sub ShowPrevious(ByVal s As Object, ByVal e As EventArgs)
        Try
            ' Steps back one page and clamps at 0: offset 10 at size 10 gives 0, and offset 5
            ' gives -5, which becomes 0.
            intCurrIndex.Text = CInt(intCurrIndex.Text) - CInt(intPageSize.Text)
            If CInt(intCurrIndex.Text) < 0 Then intCurrIndex.Text = "0"
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowPrevious")
            LanvoLin.Core.Debug.LogError(ex, s, e)
        End Try
    End Sub

    Sub ShowNext(ByVal s As Object, ByVal e As EventArgs)
        Try
            ' Example at size 10 with 25 records: offset 0 moves to 10 (10 < 25), and 10 moves to
            ' 20 (20 < 25).
            If CInt(intCurrIndex.Text) + CInt(intPageSize.Text) < CInt(intRecordCount.Text) Then
                intCurrIndex.Text = CInt(intCurrIndex.Text) + CInt(intPageSize.Text)
            End If
            ' When the test fails, as at offset 20 with 25 records (30 is not below 25), the
            ' offset stays the same and the last page is bound again.
            DtDataBind()

        Catch ex As Exception
            msgErr(ex.Message & " at ShowNext")
            LanvoLin.Core.Debug.LogError(ex, s, e)
        End Try
    End Sub

    Sub ShowLast(ByVal s As Object, ByVal e As EventArgs)
        Try
            ' The last page starts after the full pages: 25 records at size 10 leave a remainder
            ' of 5, so the offset becomes 20; 30 records leave 0, so the offset is 30 - 10 = 20.
            Dim iRecs As Integer = CInt(intRecordCount.Text) Mod CInt(intPageSize.Text)
            If iRecs > 0 Then
                intCurrIndex.Text = CInt(intRecordCount.Text) - iRecs
            Else
                intCurrIndex.Text = CInt(intRecordCount.Text) - CInt(intPageSize.Text)
            End If
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowLast")
            LanvoLin.Core.Debug.LogError(ex, s, e)
        End Try

    End Sub

    ''' <summary>
    ''' Writes "total: N - page: P of M" with bold numbers. P is offset divided by size plus 1, so
    ''' offset 20 at size 10 gives 3. M is 1 when there are fewer records than one page (0
    ''' included), otherwise the count divided by size, plus 1 when there is a remainder: 25 at 10
    ''' gives 3 and 30 gives 3.
    ''' </summary>
    Private Sub PrintStatus()
        Try
            'print the page status
            lblStatus.Text = Resource.Admin_ViewCustomer_TotalRecords & ": <b>" & intRecordCount.Text
            lblStatus.Text += "</b> - " & Resource.Admin_ViewCustomer_Page & ":<b> "
            ' The division uses / and is then converted to Integer; offsets are multiples of the
            ' page size, so the result is exact.
            lblStatus.Text += System.Convert.ToString(System.Convert.ToInt32(System.Convert.ToInt32(intCurrIndex.Text) / System.Convert.ToInt32(intPageSize.Text) + 1))
            lblStatus.Text += "</b> " & Resource.Admin_ViewCustomer_Of & " <b>"
            If System.Convert.ToInt32(intRecordCount.Text) < System.Convert.ToInt32(intPageSize.Text) Then
                lblStatus.Text += "1"
            Else
                If CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                    lblStatus.Text += System.Convert.ToString(System.Convert.ToInt32(intRecordCount.Text) \ System.Convert.ToInt32(intPageSize.Text) + 1)
                Else
                    lblStatus.Text += System.Convert.ToString(System.Convert.ToInt32(intRecordCount.Text) \ System.Convert.ToInt32(intPageSize.Text))
                End If
            End If
            lblStatus.Text += "</b>"
        Catch ex As Exception
            msgErr(ex.Message & " at PrintStatus")
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the typed page number, computes the page count with the same rule as PrintStatus, and
    ''' rejects numbers above that count or at most 0 by showing lblPageNoFound.
    ''' </summary>
    Protected Sub btnGoToPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGoToPage.Click
        Try
            If Not (IsNumeric(txtGoToPage.Text)) Then
                lblPageNoFound.Visible = True
                Exit Sub
            End If

            Dim iPageCount As Integer = 0
            If System.Convert.ToInt32(intRecordCount.Text) < System.Convert.ToInt32(intPageSize.Text) Then
                iPageCount = 1
            Else
                If CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                    iPageCount = System.Convert.ToInt32(intRecordCount.Text) \ System.Convert.ToInt32(intPageSize.Text) + 1
                Else
                    iPageCount = System.Convert.ToInt32(intRecordCount.Text) \ System.Convert.ToInt32(intPageSize.Text)
                End If
            End If

            If CInt(txtGoToPage.Text) > iPageCount Or CInt(txtGoToPage.Text) <= 0 Then
                lblPageNoFound.Visible = True
                Exit Sub
            Else
                lblPageNoFound.Visible = False
            End If

            ' The offset is (page - 1) * size, so page 3 at size 10 starts at row 20.
            intCurrIndex.Text = (CType(txtGoToPage.Text, Integer) - 1) * CInt(intPageSize.Text)
            DtDataBind(CType(intCurrIndex.Text, Integer))

        Catch ex As Exception
            msgErr(ex.Message & " at PageChange")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try

    End Sub

    ''' <summary>
    ''' The connection string is set in Init so it is in place before the data source runs a query.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    ''' <summary>
    ''' Switches between the region drop-down and the free-text zone for the new country; when the
    ''' country has no regions, the zone box is emptied so a region name from the previous country
    ''' is not kept.
    ''' </summary>
    Protected Sub cboCountry_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboCountry.SelectedIndexChanged
        Dim objReg = New Regions()

        If objReg.GetRegionsCount(cboCountry.SelectedValue) > 0 Then
            MultiViewRegion.ActiveViewIndex = 0

        Else
            txtContactZone.Text = ""
            MultiViewRegion.ActiveViewIndex = 1
        End If


    End Sub

End Class 'Admin_ViewCustomer
