Imports System.Data.SqlClient
Imports System.Web
Imports Resources
Imports LanvoLin.SEO
Imports LanvoLin.Core

Partial Class linksadd
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET calls InitializeCulture before the page's controls are built, so the shared culture
    ''' setup runs before any Resource strings on this page are read.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Builds a string of random decimal digits of the requested length, one random byte per
    ''' attempt. Only bytes 0–249 are kept: 250 is a multiple of 10, so Mod 10 maps exactly 25 byte
    ''' values onto each digit and every digit is equally likely. For example, byte 137 adds "7",
    ''' and byte 253 is thrown away and drawn again. A length of 0 or less returns an empty string.
    ''' </summary>
    Private Shared Function CreateActivateCode(ByVal length As Integer) As String
        Dim rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
        Dim sb As New System.Text.StringBuilder(length)
        Dim buffer(0) As Byte
        While sb.Length < length
            rng.GetBytes(buffer)
            If buffer(0) < 250 Then
                sb.Append((buffer(0) Mod 10).ToString())
            End If
        End While
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Adds, depth first, every child of the category id to dlist, with each child directly under
    ''' its parent. The names are indented with nasted plus signs. The command must already be the
    ''' stored procedure set up by DataBindDropList, with a single parameter. Errors are logged and
    ''' swallowed, so a failing branch leaves the list partly filled.
    ''' </summary>
    Public Sub GetNastedCategories(ByVal id As Integer, ByRef cmd As SqlCommand, ByRef da As SqlDataAdapter, ByRef dlist As DropDownList, ByVal nasted As Integer)
        Try
            Dim dt As New DataTable
            With cmd
                ' Overwriting the first parameter, instead of adding a new one, lets the same
                ' command and adapter serve every level of the recursion.
                .Parameters(0).Value = id
                ' SqlDataAdapter.Fill opens the connection itself when it is closed and closes it
                ' again afterwards, so no explicit Open is needed here.
                da.Fill(dt)
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' Space(n).Replace turns the depth into n plus signs: at depth 2 an item shows
                    ' as "++Name".
                    dlist.Items.Add(New ListItem(Space(nasted).Replace(" ", "+") & dt.Rows(i)("CategoryName"), dt.Rows(i)("ID")))
                    ' Recursing right after each Add places every subtree directly beneath its
                    ' parent item in the list.
                    GetNastedCategories(CInt(dt.Rows(i)("ID")), cmd, da, dlist, nasted + 1)
                Next
            End With
        Catch ex As Exception
            Debug.LogError(ex, id, cmd, da, nasted)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds DropDownList1 from scratch. It adds two placeholder items, then each root category
    ''' followed by its whole subtree. The passed command is reconfigured as a stored procedure with
    ''' its parameters cleared, so callers that reuse it afterwards must reset CommandType and
    ''' CommandText. On failure the list stays partly filled and the category error label is shown.
    ''' </summary>
    Public Sub DataBindDropList(ByRef cmd As SqlCommand)
        Try
            lblMessageErrorSelectCategory.Visible = False
            Me.DropDownList1.Items.Clear()
            Dim da As New SqlDataAdapter(cmd)
            Dim dt As New DataTable
            With cmd
                ' Both placeholders carry the value -1, so they fail the "SelectedValue < 1" check
                ' in lnkAddLink_Click.
                Me.DropDownList1.Items.Add(New ListItem(Resource.Client_LinksAdd_ChooseSection, -1))
                Me.DropDownList1.Items.Add(New ListItem("---------------", -1))

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[SEO].[sp_Get_CategoriesListByFKID]"
                .Parameters.Clear()
                ' Parent ID 0 selects the top-level categories; the same 0 is used as the root
                ' parent when a new category is created.
                .Parameters.AddWithValue("ID", 0)
                da.Fill(dt)
                For i As Integer = 0 To dt.Rows.Count - 1
                    Me.DropDownList1.Items.Add(New ListItem(dt.Rows(i)("CategoryName"), dt.Rows(i)("ID")))
                    ' Children start at depth 1, so the first nested level gets one "+" and root
                    ' items get none.
                    GetNastedCategories(CInt(dt.Rows(i)("ID")), cmd, da, Me.DropDownList1, 1)
                Next
            End With
        Catch ex As Exception
            lblMessageErrorSelectCategory.Visible = True
            lblMessageErrorSelectCategory.Text = Resource.Client_LinksAdd_ListNotLoaded
            Debug.LogError(ex, cmd)
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The title is set on every request, postbacks included.
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resource.Client_LinksAdd_LinksExchangeLinksAdding)

        Dim conn As New SqlConnection
        Try
            Me.lblMessageErrorSiteCode.Visible = False
            conn.ConnectionString = LanvoLin.Connection.GetConnectionString()
            Dim cmd As New SqlCommand
            cmd.Connection = conn
            ' The category list is only built on the first request; postbacks reuse the items
            ' already held by the control.
            If Not IsPostBack Then
                DataBindDropList(cmd)
            End If

            Dim SiteCode As String
            ' CommandType is reset to Text because DataBindDropList left the shared command
            ' configured as a stored procedure.
            With cmd
                .Connection = conn
                .CommandType = CommandType.Text
                .CommandText = "SELECT ParamValue FROM SEO.Settings WHERE ParamName = 'SiteLinksURL'"
                .Connection.Open()
                ' With no matching settings row, ExecuteScalar returns Nothing and the text box is
                ' left empty.
                SiteCode = .ExecuteScalar
                .Connection.Close()
                Me.txtSiteCode.Text = SiteCode
            End With
        Catch ex As Exception
            lblMessageErrorSiteCode.Visible = True
            lblMessageErrorSiteCode.Text = Resource.Client_LinksAdd_CodeNotLoaded
            Debug.LogError(ex, sender, e)
        Finally
            ' Closes the connection if an exception was thrown between Open and Close.
            If conn IsNot Nothing AndAlso conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Hides all error labels and checks the inputs in a fixed order, stopping at the first
    ''' failure. It can then create a hidden category, re-checks the target category, inserts a
    ''' hidden link with its own activation code, and e-mails the administrator activate and delete
    ''' links. Finally it swaps the form panel for the confirmation panel.
    ''' </summary>
    Protected Sub lnkAddLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAddLink.Click
        Me.lblMessageErrorEmail.Visible = False
        Me.lblMessageErrorSiteCode.Visible = False
        Me.lblMessageErrorURLPage.Visible = False
        Me.lblMessageErrorURLSite.Visible = False
        Me.lblMessageErrorURLDescription.Visible = False
        Me.lblMessageErrorAddLink.Visible = False
        Me.lblMessageErrorSelectCategory.Visible = False
        Me.lblMessageErrorNewCategory.Visible = False

        Dim conn As New SqlConnection
        Try
            If String.IsNullOrEmpty(Me.txtURLSite.Text) Then
                Me.lblMessageErrorURLSite.Visible = True
                Me.lblMessageErrorURLSite.Text = Resource.Client_LinksAdd_EnterURL
                Exit Sub
            End If
            If String.IsNullOrEmpty(Me.txtURLPage.Text) Then
                Me.lblMessageErrorURLPage.Visible = True
                Me.lblMessageErrorURLPage.Text = Resource.Client_LinksAdd_EnterURL
                Exit Sub
            End If
            If String.IsNullOrEmpty(Me.txtEmail.Text) Then
                Me.lblMessageErrorEmail.Visible = True
                Me.lblMessageErrorEmail.Text = Resource.Client_LinksAdd_EnterEmail
                Exit Sub
            End If

            ' A placeholder (-1) is only accepted when the new-category panel is open, because the
            ' new category may then be created at the root.
            If Me.DropDownList1.SelectedValue < 1 AndAlso Me.pnlAddCategory.Visible = False Then
                Me.lblMessageErrorSelectCategory.Visible = True
                Me.lblMessageErrorSelectCategory.Text = Resource.Client_LinksAdd_ChooseSection
                Exit Sub
            End If

            If Me.pnlAddCategory.Visible AndAlso String.IsNullOrEmpty(Me.txtNameNewCategory.Text) Then
                Me.lblMessageErrorNewCategory.Visible = True
                Me.lblMessageErrorNewCategory.Text = Resource.Client_LinksAdd_EnterName
                Exit Sub
            End If

            If String.IsNullOrEmpty(Me.txtURLDescription.Text) Then
                Me.lblMessageErrorURLDescription.Visible = True
                Me.lblMessageErrorURLDescription.Text = Resource.Client_LinksAdd_EnterDescription
                Exit Sub
            End If

            'Create new temp category
            Dim cmdAddCategory As New SqlCommand
            ' Starts as the selected item's ID. When a new category is created, it is replaced by
            ' the ID that insert returns.
            Dim IDCategory As Integer = Me.DropDownList1.SelectedValue
            Dim ActivateCodeCategory As String = ""

            conn.ConnectionString = LanvoLin.Connection.GetConnectionString()
            With cmdAddCategory
                .Connection = conn
                .CommandType = CommandType.StoredProcedure
                .Connection.Open()
                If Me.pnlAddCategory.Visible Then
                    Dim FkIDParent As Integer = 0
                    ' If a parent is selected, it must still exist; otherwise FkIDParent stays 0
                    ' and the new category goes at the root.
                    If Me.DropDownList1.SelectedValue > 0 Then
                        Dim IsValidCategory As Integer
                        .CommandText = "[SEO].[sp_Valid_IDCategorySEO]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("ID", Me.DropDownList1.SelectedValue)
                        IsValidCategory = .ExecuteScalar
                        If IsValidCategory <> 1 Then
                            Me.lnkAddLink.Focus()
                            Me.lblMessageErrorSelectCategory.Visible = True
                            Me.lblMessageErrorSelectCategory.Text = Resource.Client_LinksAdd_SectionNotExsists
                            .Connection.Close()
                            ' The list is rebuilt because the chosen entry is no longer valid.
                            ' Fill reopens the connection it needs.
                            DataBindDropList(cmdAddCategory)
                            Exit Sub
                        Else
                            FkIDParent = Me.DropDownList1.SelectedValue
                        End If

                    End If
                    Dim NewID As Integer

                    ' Serializable isolation keeps the MAX read below and the insert in one
                    ' transaction, with the read range locked until commit.
                    Dim tranAddCategory As SqlTransaction = .Connection.BeginTransaction(IsolationLevel.Serializable)
                    .Transaction = tranAddCategory
                    .CommandType = CommandType.Text
                    ' The new PsyID is 10 above the current maximum; a maximum of 40 gives 50. On
                    ' an empty table MAX returns NULL, so DBNull comes back and NewID falls to 1.
                    .CommandText = "SELECT MAX(PsyID) + 10 AS NewID FROM [SEO].[CategoryLinks]"
                    Dim obj As Object = .ExecuteScalar
                    If Not obj Is DBNull.Value Then
                        NewID = .ExecuteScalar
                    Else
                        NewID = 1
                    End If

                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[SEO].[sp_Add_CategorySEO]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("PSYID", NewID)
                    .Parameters.AddWithValue("FKIDParent", FkIDParent)
                    .Parameters.AddWithValue("CategoryName", Me.txtNameNewCategory.Text.Trim)
                    ' The new category is stored invisible; it only appears once the activation
                    ' link mailed below is used.
                    .Parameters.AddWithValue("IsVisible", False)
                    .Parameters.AddWithValue("SortID", 0)

                    ActivateCodeCategory = CreateActivateCode(20)

                    .Parameters.AddWithValue("ActivateCode", ActivateCodeCategory)
                    ' The scalar returned by the insert procedure is taken as the new category's
                    ' ID. It is validated and used as the link's category below.
                    IDCategory = .ExecuteScalar
                    tranAddCategory.Commit()
                    ' Clears the committed transaction so the following commands on this
                    ' connection run outside it.
                    .Transaction = Nothing
                End If

                ' Checks the final category, whether chosen or just created. Only a result of 1
                ' lets the link be inserted.
                Dim IsValidCategoryLevel2 As Integer
                .CommandText = "[SEO].[sp_Valid_IDCategorySEO]"
                .Parameters.Clear()
                .Parameters.AddWithValue("ID", IDCategory)
                IsValidCategoryLevel2 = .ExecuteScalar
                If IsValidCategoryLevel2 = 1 Then
                    .CommandText = "[SEO].[sp_Add_LinkSEO]"
                    .Parameters.Clear()
                    ' PSYID is passed as NULL; the procedure returns the new link's PSYID in the
                    ' reader read below.
                    .Parameters.AddWithValue("PSYID", DBNull.Value)
                    .Parameters.AddWithValue("FKIDCategory", IDCategory)
                    .Parameters.AddWithValue("URLSite", Me.txtURLSite.Text)
                    .Parameters.AddWithValue("URLPage", Me.txtURLPage.Text)
                    .Parameters.AddWithValue("EMail", Me.txtEmail.Text)
                    ' Backslashes in the banner URL are stored as forward slashes.
                    .Parameters.AddWithValue("URLBanner", Me.txtURLBaner.Text.Replace("\", "/"))
                    .Parameters.AddWithValue("AltBanner", Me.txtAltBaner.Text)
                    .Parameters.AddWithValue("DescriptionLink", Me.txtURLDescription.Text)
                    .Parameters.AddWithValue("IsVisible", False)

                    Dim LinkPsyID As Integer
                    Dim ActivateCode As String = CreateActivateCode(20)

                    .Parameters.AddWithValue("ActivateCode", ActivateCode)
                    Dim dr As SqlDataReader
                    dr = .ExecuteReader
                    ' If the procedure returns no row, LinkPsyID stays 0 and the shown URL ends in
                    ' linkID=0.
                    If dr.Read() Then
                        LinkPsyID = dr("PSYID")
                    End If
                    dr.Close()
                    ' Any failure while building the URL or sending mail is only logged. The link
                    ' is already stored, so the success panel is still shown.
                    Try
                        Dim s As String
                        Dim Protocol As String
                        If Not String.IsNullOrEmpty(Session("ShopURL")) Then
                            ' When ShopURL does not end in "/" or "\", s adds a "/" before the
                            ' page name in every generated URL.
                            Dim c As Char = Session("ShopURL").ToString.Substring(Session("ShopURL").ToString.Length - 1, 1)
                            If Not (c = "\" Or c = "/") Then
                                s = "/"
                            Else
                                s = ""
                            End If
                            Dim sProtocol As String = Session("ShopURL").ToString.Substring(0, 7)
                            If sProtocol = "http://" Or sProtocol = "http:\\" Or Session("ShopURL").ToString.StartsWith("https://") Then
                                Protocol = ""
                            Else
                                Protocol = "http://"
                            End If

                        Else
                            s = ""
                            Protocol = "http://"
                        End If
                        Me.lblLinkURl.Text = Protocol & Session("ShopURL") & s & "link.aspx?linkID=" & LinkPsyID
                        ' Отправка оповещения администратору
                        .CommandType = CommandType.Text
                        ' The administrator's address comes from the EmailActivate setting.
                        .CommandText = "SELECT ParamValue FROM SEO.Settings WHERE ParamName = 'EmailActivate'"
                        .Parameters.Clear()
                        Dim EmailToShop As String = .ExecuteScalar
                        ' The shop URL and the current time are appended to the message title.
                        Dim NameShop As String = Resource.Client_LinksAdd_LinksExchange & Session("ShopURL") & " " & Now.ToString
                        Dim body As String = ""
                        If Me.pnlAddCategory.Visible Then
                            ' The body is HTML markup, so the user-typed category name is passed
                            ' through HtmlEncode.
                            body = Resources.Resource.Client_LinksAdd_SectionAdded & HttpUtility.HtmlEncode(Me.txtNameNewCategory.Text.Trim) & Resources.Resource.Client_LinksAdd_At
                            If Me.DropDownList1.SelectedValue > 0 Then
                                body = body & Resources.Resource.Client_LinksAdd_Section & Me.DropDownList1.SelectedItem.Text & """"
                            Else
                                body = body & Resources.Resource.Client_LinksAdd_Root
                            End If

                            ' Both category links carry the category's activation code; the delete
                            ' link adds cmd=del.
                            body = body & "<br /><a href=""" & Protocol & Session("ShopURL") & s & "categoryactivate.aspx?ActivateCode=" & ActivateCodeCategory & """ target=""_blank"">" & Resources.Resource.Client_LinksAdd_ActivateSection & "</a>" & _
                        "<br /><a href=""" & Protocol & Session("ShopURL") & s & "categoryactivate.aspx?ActivateCode=" & ActivateCodeCategory & "&cmd=del"" target=""_blank"">" & Resources.Resource.Client_LinksAdd_DeleteSection + "</a>" & _
                        "<br />" & _
                        "<br />"

                            body = body & Resources.Resource.Client_LinksAdd_LinkAddedToSection & HttpUtility.HtmlEncode(Me.txtNameNewCategory.Text.Trim) & """"
                        Else
                            ' The section name is the list item's text, which includes its "+"
                            ' depth prefix.
                            body = Resources.Resource.Client_LinksAdd_LinkAddedToSection & Me.DropDownList1.SelectedItem.Text & """"
                        End If

                        body = body & Resources.Resource.Client_LinksAdd_AtSite & Session("ShopURL") & "<br />" & _
                            Resources.Resource.Client_LinksAdd_SiteURL + "<a href=""http://" & HttpUtility.HtmlEncode(Me.txtURLSite.Text) & """ target=""_blank"">" & HttpUtility.HtmlEncode(Me.txtURLSite.Text) & "</a><br />" & _
                        Resources.Resource.Client_LinksAdd_PageURL + " <a href=""http://" & HttpUtility.HtmlEncode(Me.txtURLPage.Text) & """ target=""_blank"">" & HttpUtility.HtmlEncode(Me.txtURLPage.Text) & "</a><br />" & _
                        Resources.Resource.Client_LinksAdd_Email + "<a href=""mailto:" & HttpUtility.HtmlEncode(Me.txtEmail.Text) & """>" & HttpUtility.HtmlEncode(Me.txtEmail.Text) & "</a>." & "<br />" & _
                        Resources.Resource.Client_LinksAdd_CommentsToLink + "" & "<br />" & _
                        HttpUtility.HtmlEncode(Me.txtURLDescription.Text) & "<br />" & "<br />" & _
                        "<a href=""" & Protocol & Session("ShopURL") & s & "linkactivate.aspx?ActivateCode=" & ActivateCode & """ target=""_blank"">" + Resources.Resource.Client_LinksAdd_ActivateLink & "</a><br />" + _
                        "<a href=""" & Protocol & Session("ShopURL") & s & "linkactivate.aspx?ActivateCode=" & ActivateCode & "&cmd=del"" target=""_blank"">" + Resources.Resource.Client_LinksAdd_DeleteLink + "</a>" & _
                        "<br />" & _
                        "<br />" & _
                        "<br />"

                        SendMail.SendMail(EmailToShop, NameShop, body, True)

                    Catch ex As Exception
                        Debug.LogError(ex, sender, e)
                    End Try

                    .Connection.Close()
                    ' After a successful insert the inputs are cleared and the form panel is
                    ' swapped for the confirmation panel.
                    Me.DropDownList1.DataBind()
                    Me.txtURLSite.Text = ""
                    Me.txtURLPage.Text = ""
                    Me.txtEmail.Text = ""
                    Me.txtURLDescription.Text = ""
                    Me.pnlLinkAdded.Visible = True
                    Me.pnlAddLink.Visible = False
                Else
                    ' The final category check failed, so the link is not inserted and the list is
                    ' reloaded.
                    Me.lnkAddLink.Focus()
                    Me.lblMessageErrorSelectCategory.Visible = True
                    Me.lblMessageErrorSelectCategory.Text = Resources.Resource.Client_LinksAdd_SectionNotExsists
                    .Connection.Close()
                    DataBindDropList(cmdAddCategory)
                End If
            End With
        Catch ex As Exception
            ' Any unhandled failure, including one after the category commit, is reported as "link
            ' not added" and logged.
            Me.lnkAddLink.Focus()
            lblMessageErrorAddLink.Visible = True
            lblMessageErrorAddLink.Text = Resources.Resource.Client_LinksAdd_LinkNotAdded
            Debug.LogError(ex, sender, e)
        Finally
            If conn IsNot Nothing AndAlso conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs after Load and the click handlers on every request. When the request carries a numeric
    ''' CategoryID, it maps that PSYID to the category's ID and selects the matching list item.
    ''' </summary>
    Protected Sub Page_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LoadComplete
        Me.DropDownList1.DataBind()
        If Not Request("CategoryID") Is Nothing And IsNumeric(Request("CategoryID")) Then
            Dim conn As New SqlConnection
            Try
                Dim cmd As New SqlCommand
                Dim ID As Integer
                conn.ConnectionString = LanvoLin.Connection.GetConnectionString()
                With cmd
                    .Connection = conn
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT ID FROM [SEO].[CategoryLinks] WHERE PSYID = @PSYID"
                    .Parameters.AddWithValue("@PSYID", Request("CategoryID"))
                    .Connection.Open()
                    ' With no matching row, ExecuteScalar returns Nothing and ID becomes 0.
                    ID = .ExecuteScalar
                    .Connection.Close()
                    For i As Integer = 0 To DropDownList1.Items.Count - 1
                        ' Item values are compared numerically, so the "-1" placeholders can never
                        ' match a looked-up ID.
                        If CDbl(Me.DropDownList1.Items(i).Value) = ID Then
                            Me.DropDownList1.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End With
            Catch ex As Exception
                Debug.LogError(ex, sender, e)
            Finally
                If conn IsNot Nothing AndAlso conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Toggles the new-category panel and the link text. The panel's visibility is what makes
    ''' lnkAddLink_Click create a new category.
    ''' </summary>
    Protected Sub lnkAddCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAddCategory.Click
        Me.pnlAddCategory.Visible = Not (Me.pnlAddCategory.Visible)
        If Me.pnlAddCategory.Visible Then
            Me.lnkAddCategory.Text = Resource.Client_LinksAdd_Cancel
        Else
            Me.lnkAddCategory.Text = Resource.Client_LinksAdd_YourSection
        End If
    End Sub

End Class
