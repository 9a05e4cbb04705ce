' Drives an admin screen that lists auxiliary pages in GridView1, filters them by category through
' DropDownList1, and edits or inserts one page through DetailsView1. Page_Load chooses
' SqlDataSource3's SELECT text and parameters on every request, from either a PsyID lookup or the
' category filter, and then binds the grid. Selection, grid page, filter index and a lookup flag
' are carried across redirects in the Session keys _RowIndex, _PageIndex, _DropDLIndex and
' _FromButton, which the event handlers write and Page_Load reads back. Insert and update handlers
' validate and normalise the form values before the data sources run, and demo or trial checks can
' cancel each write.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient


Partial Class AuxPage
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs before controls are created, so the shared culture setup applies to all resource
    ''' strings used on this page.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

#Region "Error Handling"

    ''' <summary>
    ''' Clean=True hides the message label and clears its text; False only hides it, so the old text
    ''' stays in the label.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)

        If (Clean = True) Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the label and prefixes the text with a line break; the text is written as HTML without
    ''' encoding.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)

        Message.Visible = True
        Message.Text = "<br/>" & messageText

    End Sub

#End Region

    Public strGNewID As String = ""

    ''' <summary>
    ''' Set only for a request that arrives through the ID lookup button, and read later in
    ''' DetailsView1_DataBound to decide whether an empty result shows the not-found notice.
    ''' </summary>
    Private blnFromButton As Boolean = False

    ''' <summary>
    ''' Returns the text before the last "/", e.g. "admin/pages/x.aspx" gives "admin/pages"; with no
    ''' "/" LastIndexOf is -1 and Substring throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String

        Dim strPathChanged As String

        strPathChanged = strPath.Substring(0, strPath.LastIndexOf("/"))

        Return (strPathChanged)
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' Adds an onkeypress handler to the ID box that calls the client function clickButton
            ' with the go button's ClientID.
            txtPageID.Attributes.Add("onkeypress", "return clickButton(event,'" & btnToGoAuxID.ClientID & "')")

            ' Resets the message on every request, so only errors raised during this request are
            ' shown.
            msgErr(True)
            GridView1.PageSize = LanvoLin.Settings.GetPageSize()

            Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_AuxPage_lblSubMain)

            If Not IsPostBack Then
                ' The filter list is bound only on the first load; on postbacks it keeps its items
                ' and posted selection.
                RefreshDropDownList()
            End If
            ' Cleared each request; DetailsView1_DataBound fills it again only when a lookup finds
            ' nothing.
            spAuxFoundNotification.InnerHtml = ""
            ' An unset session key compares as False here, so an ordinary visit falls through to
            ' the filter branch.
            If Session("_FromButton") = True Then
                blnFromButton = True
                ' The flag is consumed at once, so only the request right after the redirect is
                ' treated as a lookup.
                Session("_FromButton") = False
                Session("_DropDLIndex") = 0
                DropDownList1.SelectedIndex = 0
                SqlDataSource3.SelectCommandType = SqlDataSourceCommandType.Text
                If Page.Request("ID") IsNot Nothing Then
                    ' A parameter is added only when missing and otherwise updated, so repeated
                    ' loads don't add a second PsyID parameter.
                    If SqlDataSource3.SelectParameters("PsyID") Is Nothing Then
                        SqlDataSource3.SelectParameters.Add("PsyID", Page.Request("ID"))
                    Else
                        SqlDataSource3.SelectParameters("PsyID").DefaultValue = Page.Request("ID")
                    End If
                    SqlDataSource3.SelectCommand = "SELECT Settings.AuxPage.PageName, Settings.AuxPage.PageText, Settings.AuxPage.AuxPageID, Settings.AuxPage.PageTitle, Settings.AuxPage.ModifyDate, Settings.AuxPage.SortOrder, Settings.AuxCategory.Name, Settings.AuxPage.PsyID, Settings.AuxPage.InternalName FROM [Settings].[AuxPage] INNER JOIN Settings.AuxCategory ON Settings.AuxPage.AuxCategory = Settings.AuxCategory.ID WHERE Settings.AuxPage.PsyID = @PsyID"
                Else
                    ' Without an ID the lookup falls back to the category filter, using the value
                    ' of the just-reset filter item.
                    SetCategoryParameter()
                    SqlDataSource3.SelectCommand = "SELECT Settings.AuxPage.PageName, Settings.AuxPage.PageText, Settings.AuxPage.AuxPageID, Settings.AuxPage.PageTitle, Settings.AuxPage.ModifyDate, Settings.AuxPage.SortOrder, Settings.AuxCategory.Name, Settings.AuxPage.PsyID, Settings.AuxPage.InternalName FROM [Settings].[AuxPage] INNER JOIN Settings.AuxCategory ON Settings.AuxPage.AuxCategory = Settings.AuxCategory.ID WHERE Settings.AuxCategory.ID = @AuxCategoryID ORDER BY [PsyID], [AuxCategory]"
                End If
                ' A lookup starts the grid at its first page with the first row selected, ignoring
                ' the state saved by the button.
                Session("_RowIndex") = 0
                Session("_PageIndex") = 0
            Else
                ' Posted data is already loaded at this point, so SelectedValue reflects a filter
                ' choice made in this same postback.
                Select Case DropDownList1.SelectedValue


                    ' Value 0 is the "no filter" item added by RefreshDropDownList; it lists pages
                    ' of all categories.
                    Case 0
                        SqlDataSource3.SelectCommandType = SqlDataSourceCommandType.Text
                        SqlDataSource3.SelectCommand = "SELECT Settings.AuxCategory.Name, Settings.AuxPage.PageName, Settings.AuxPage.PageText, Settings.AuxPage.PageTitle, Settings.AuxPage.AuxPageID, Settings.AuxPage.ModifyDate, Settings.AuxPage.SortOrder, Settings.AuxPage.PsyID, Settings.AuxPage.InternalName FROM [Settings].[AuxPage] INNER JOIN Settings.AuxCategory ON Settings.AuxPage.AuxCategory = Settings.AuxCategory.ID ORDER BY [PsyID], [AuxCategory]"

                    Case Else
                        SqlDataSource3.SelectCommandType = SqlDataSourceCommandType.Text
                        SetCategoryParameter()
                        SqlDataSource3.SelectCommand = "SELECT Settings.AuxPage.PageName, Settings.AuxPage.PageText, Settings.AuxPage.AuxPageID, Settings.AuxPage.PageTitle, Settings.AuxPage.ModifyDate, Settings.AuxPage.SortOrder, Settings.AuxCategory.Name, Settings.AuxPage.PsyID, Settings.AuxPage.InternalName FROM [Settings].[AuxPage] INNER JOIN Settings.AuxCategory ON Settings.AuxPage.AuxCategory = Settings.AuxCategory.ID WHERE Settings.AuxCategory.ID = @AuxCategoryID ORDER BY [PsyID], [AuxCategory]"
                End Select
            End If


            ' Restores the grid position saved by the selection, paging or lookup handlers before
            ' binding.
            If Session("_RowIndex") IsNot Nothing Then
                GridView1.SelectedIndex = Session("_RowIndex")
            End If
            If Session("_PageIndex") IsNot Nothing Then
                GridView1.PageIndex = Session("_PageIndex")
            End If


            GridView1.DataBind()


            ' Only the first GET of ?cmd=addnew opens the insert form, so a postback from that
            ' form doesn't reset the prefilled fields.
            If Not (Page.IsPostBack) AndAlso Page.Request("cmd") = "addnew" Then
                DetailsView1.Visible = True
                DetailsView1.ChangeMode(DetailsViewMode.Insert)
                DetailsView1.DataBind()

                ' Prefills the next PsyID, e.g. a highest PsyID of 40 proposes 50.
                CType(DetailsView1.FindControl("txtNextID2"), TextBox).Text = GenNewPsyID()
                ' Subtracts one to skip the "no filter" entry at index 0 of DropDownList1; with
                ' that entry selected the result is -1.
                CType(DetailsView1.FindControl("DropDownList2"), DropDownList).SelectedIndex = DropDownList1.SelectedIndex - 1
                CType(DetailsView1.FindControl("chkIndexAtSiteMap"), CheckBox).Checked = True
            End If

            ' A missing ID compares equal to "" in Visual Basic, so edit mode opens only when an
            ' ID is actually given.
            If Not (Page.Request("ID") = "") Then
                DetailsView1.Visible = True
                DetailsView1.ChangeMode(DetailsViewMode.Edit)
            End If

        Catch ex As Exception
            msgErr(ex.Message + " at Load")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try

    End Sub


    Private Sub SetCategoryParameter()
        If SqlDataSource3.SelectParameters("AuxCategoryID") Is Nothing Then
            SqlDataSource3.SelectParameters.Add("AuxCategoryID", DropDownList1.SelectedValue)
        Else
            SqlDataSource3.SelectParameters("AuxCategoryID").DefaultValue = DropDownList1.SelectedValue
        End If
    End Sub

    Protected Sub lnkAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAdd.Click
        ' The trial check runs before the redirect, so the insert form is never opened once the
        ' limit is reached.
        If LanvoLin.TrialLimit.isAuxTrialLimitOver() Then
            msgErr(True)
            msgErr(Resources.Resource.Admin_TrialLimit_AuxPageCountOver)
            Exit Sub
        End If
        Page.Response.Redirect("AuxPage.aspx?cmd=addnew")
    End Sub

    ''' <summary>
    ''' Proposes the next PsyID as the table's highest PsyID plus 10. An empty table makes MAX
    ''' return NULL, giving 1; any database error gives 0 and shows the error message. The string
    ''' result is converted to Integer on return.
    ''' </summary>
    Private Function GenNewPsyID() As Integer

        Dim dbConnectionX As SqlConnection = New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim sqlCmd As SqlCommand = New SqlCommand
        Dim strGeneratedID As String

        Try
            With sqlCmd
                .Connection = dbConnectionX
                .CommandText = "SELECT MAX(PsyID) + 10 AS NewID FROM [Settings].[AuxPage]"
                .CommandType = CommandType.Text
                dbConnectionX.Open()
                ' ExecuteScalar runs once for the NULL test and again for the value, so two
                ' queries reach the database.
                If Not .ExecuteScalar Is DBNull.Value Then
                    strGeneratedID = CInt(.ExecuteScalar)
                Else
                    strGeneratedID = 1
                End If
                dbConnectionX.Close()
            End With
        Catch ex As Exception
            dbConnectionX.Close()
            strGeneratedID = 0
            msgErr(ex.Message + " at GenNewPsyID")
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try

        Return (strGeneratedID)
    End Function

    Protected Sub GridView1_PageIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.PageIndexChanged
        ' Changing the grid page drops the selection and saves -1 as the row, so Page_Load
        ' restores an unselected grid.
        GridView1.SelectedIndex = -1
        Session("_PageIndex") = GridView1.PageIndex
        Session("_RowIndex") = GridView1.SelectedIndex
    End Sub

    Protected Sub GridView1_RowDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeletedEventArgs) Handles GridView1.RowDeleted
        ' After a delete no row is selected, and the filter index is saved again through the
        ' filter handler.
        GridView1.SelectedIndex = -1
        DropDownList1_SelectedIndexChanged(Me, Nothing)
    End Sub


    Protected Sub GridView1_RowDeleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeleteEventArgs) Handles GridView1.RowDeleting

    End Sub

    ''' <summary>
    ''' Saves page, row and filter index together so Page_Load can restore the same view on the next
    ''' request or after a redirect.
    ''' </summary>
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged

        Session("_PageIndex") = GridView1.PageIndex
        Session("_RowIndex") = GridView1.SelectedIndex
        Session("_DropDLIndex") = DropDownList1.SelectedIndex
    End Sub
    Protected Sub GridView1_Sorting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewSortEventArgs) Handles GridView1.Sorting
        ' Sorting reorders rows, so the selection and the detail panel are cleared to avoid
        ' showing a row that moved.
        DetailsView1.Visible = False
        GridView1.SelectedIndex = -1
    End Sub

    Protected Sub DetailsView1_DataBound(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.DataBound
        ' An empty detail result reports not-found only after a lookup, not after an ordinary
        ' empty bind.
        If DetailsView1.DataItemCount = 0 Then
            If blnFromButton Then
                spAuxFoundNotification.InnerHtml = Resources.Resource.Client_AuxView_AuxNotFound

            End If

        End If

    End Sub
    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        ' On failure the error is shown and marked handled, and the form stays in insert mode so
        ' the user's input is kept.
        If e.Exception IsNot Nothing Then
            msgErr(e.Exception.Message + " at Insert")
            LanvoLin.Core.Debug.LogError(e.Exception, sender, e)
            e.ExceptionHandled = True
            e.KeepInInsertMode = True
            Exit Sub
        End If
        ' A successful insert reopens a fresh insert form with a new proposed PsyID.
        Page.Response.Redirect("AuxPage.aspx?cmd=addnew")
    End Sub

    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        ' Saves the filter index, then resets and hides the detail form and rebinds the grid so
        ' the edited row shows its new values.
        DropDownList1_SelectedIndexChanged(Me, Nothing)
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        DetailsView1.DataBind()
        DetailsView1.Visible = False
        GridView1.DataBind()
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        ' Checked again here because the insert form may have been opened before the limit was
        ' reached.
        If LanvoLin.TrialLimit.isAuxTrialLimitOver() Then
            msgErr(Resources.Resource.Admin_TrialLimit_AuxPageCountOver)
            e.Cancel = True
            Exit Sub
        End If

        ' A missing value equals "" here too, so both a missing and an empty title cancel the
        ' insert.
        If (e.Values("PageName") = "") Then
            msgErr(Resources.Resource.Client_AuxView_EnterTitle)
            e.Cancel = True
        Else
            If (e.Values("PageText") = "") Then
                msgErr(Resources.Resource.Client_AuxView_EnterText)
                e.Cancel = True
            Else
                ' A non-numeric sort order becomes 0 and a non-numeric AddAux0 becomes empty, so
                ' the insert command gets values it can use.
                If Not (IsNumeric(e.Values("SortOrder"))) Then
                    e.Values("SortOrder") = 0
                End If
                If Not (IsNumeric(e.Values("AddAux0"))) Then
                    e.Values("AddAux0") = ""
                End If

                ' A missing or non-numeric PsyID is replaced by a generated one; a user-entered
                ' number is kept even if another page already uses it.
                If e.Values("PsyID") Is Nothing Then
                    e.Values("PsyID") = GenNewPsyID()
                Else
                    If Not (IsNumeric(e.Values("PsyID"))) Then
                        e.Values("PsyID") = GenNewPsyID()
                    End If
                End If

                ' The demo check runs only after validation passes; the label text is always set
                ' but shown only in demo mode.
                e.Cancel = LanvoLin.Demo.isDemoEnabled()
                lDemoMode.Text = Resources.Resource.Admin_AuxPage_AddingDisabled
                lDemoMode.Visible = LanvoLin.Demo.isDemoEnabled()

            End If

        End If

    End Sub


    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        ' As on insert, Nothing = "" catches both a missing and an empty value.
        If (e.NewValues("PageName") = "") Then
            msgErr(Resources.Resource.Client_AuxView_EnterTitle)
            e.Cancel = True
        Else

            If (e.NewValues("PageText") = "") Then
                msgErr(Resources.Resource.Client_AuxView_EnterText)
                e.Cancel = True
            Else

                ' Same normalisation as on insert; the trial limit isn't checked here, and demo
                ' mode is applied in SqlDataSource2_Updating.
                If Not (IsNumeric(e.NewValues("SortOrder"))) Then
                    e.NewValues("SortOrder") = 0
                End If
                If Not (IsNumeric(e.NewValues("AddAux0"))) Then
                    e.NewValues("AddAux0") = ""
                End If
                If e.NewValues("PsyID") Is Nothing Then
                    e.NewValues("PsyID") = GenNewPsyID()
                Else
                    If Not (IsNumeric(e.NewValues("PsyID"))) Then
                        e.NewValues("PsyID") = GenNewPsyID()
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Binds the category list, then inserts the "no filter" item with value 0 at index 0, so each
    ''' category index is one higher than in the bound data. An unset session index converts to 0,
    ''' which selects that item.
    ''' </summary>
    Protected Sub RefreshDropDownList()
        Dim myItemAll As New ListItem(Resources.Resource.Admin_AuxPage_Filter_NoFilter, 0)
        With DropDownList1
            .DataSource = SqlDataSource4
            .DataValueField = "ID"
            .DataTextField = "Name"
            .DataBind()
            .Items.Insert(0, myItemAll)
            .SelectedIndex = Session("_DropDLIndex")
        End With
    End Sub



    ''' <summary>
    ''' Page_Load already reads the posted filter value, so this handler only has to persist the
    ''' index for later requests and redirects.
    ''' </summary>
    Protected Sub DropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Session("_DropDLIndex") = DropDownList1.SelectedIndex
        Catch ex As Exception
            msgErr(ex.Message + " at FilterIndexChanged")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try
    End Sub


    Protected Sub btnToGoAuxID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToGoAuxID.Click

        ' A blank or whitespace-only entry does nothing; otherwise the untrimmed text goes into
        ' the query string.
        If Not (txtPageID.Text.Trim = "") Then

            Session("_PageIndex") = GridView1.PageIndex
            Session("_RowIndex") = GridView1.SelectedIndex
            Session("_DropDLIndex") = DropDownList1.SelectedIndex
            ' Set just before the redirect so the next Page_Load takes the PsyID lookup branch.
            Session("_FromButton") = True
            Page.Response.Redirect(String.Format("AuxPage.aspx?ID={0}", txtPageID.Text))

        End If

    End Sub

    Protected Sub DetailsView1_ModeChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewModeEventArgs) Handles DetailsView1.ModeChanging

    End Sub

    ''' <summary>
    ''' Demo mode cancels the delete before it reaches the database; the label text is set but shown
    ''' only in demo mode.
    ''' </summary>
    Protected Sub SqlDataSource2_Deleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.SqlDataSourceCommandEventArgs) Handles SqlDataSource2.Deleting
        e.Cancel = LanvoLin.Demo.isDemoEnabled()
        lDemoMode.Text = Resources.Resource.Admin_AuxPage_DeletingDisabled
        lDemoMode.Visible = LanvoLin.Demo.isDemoEnabled()
    End Sub

    ''' <summary>
    ''' Each data source gets its connection string at Init, before any select or write can run.
    ''' </summary>
    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_bak_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2_bak.Init
        SqlDataSource2_bak.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource3_Deleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.SqlDataSourceCommandEventArgs) Handles SqlDataSource3.Deleting
        e.Cancel = LanvoLin.Demo.isDemoEnabled()
        lDemoMode.Text = Resources.Resource.Admin_AuxPage_DeletingDisabled
        lDemoMode.Visible = LanvoLin.Demo.isDemoEnabled()
    End Sub

    Protected Sub SqlDataSource3_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource3.Init
        SqlDataSource3.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource4_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource4.Init

        SqlDataSource4.ConnectionString = LanvoLin.Connection.GetConnectionString()

    End Sub

    ''' <summary>
    ''' Sets no label text; the demo notice for inserts is set in DetailsView1_ItemInserting.
    ''' </summary>
    Protected Sub SqlDataSource2_Inserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.SqlDataSourceCommandEventArgs) Handles SqlDataSource2.Inserting
        e.Cancel = LanvoLin.Demo.isDemoEnabled()
    End Sub

    Protected Sub SqlDataSource2_Updating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.SqlDataSourceCommandEventArgs) Handles SqlDataSource2.Updating
        e.Cancel = LanvoLin.Demo.isDemoEnabled()
        lDemoMode.Text = Resources.Resource.Admin_AuxPage_EditingDisabled
        lDemoMode.Visible = LanvoLin.Demo.isDemoEnabled()
    End Sub
End Class
