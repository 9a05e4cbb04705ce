' Manages countries and their regions on one admin page, switching between a country list and a
' region editor by query string alone. Searches are turned into a redirect carrying Name, ISO2 and
' ISO3 parameters, and BindSearshResult reapplies them after each rebind so the filtered list
' survives inserts, updates, deletes and mode changes. Choosing a country's regions redirects with
' a country id, and Page_Load then switches the MultiView and loads that country's regions once
' per visit. Region add, save and delete each rebind the regions grid and report the outcome in
' the shared Message label, which Page_Load hides at the start of every request.
Imports LanvoLin
Imports System.Web.UI.WebControls
Imports LanvoLin.Core
Imports LanvoLin.Core.RegionService

Public Class Admin_Country
    Inherits System.Web.UI.Page

    Protected WithEvents lblCustomer As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCustomerName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSplit3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LinkButton1 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblSplit2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LinkButton2 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblSplit1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSearchInName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents tbSearchInName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblSearchInISO2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents tbSearchInISO2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblSearchInISO3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents tbSearchInISO3 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents btnSearch As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnRefresh As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblNotFound As Global.System.Web.UI.WebControls.Label
    Protected WithEvents GridViewCountry As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents DetailsView1 As Global.System.Web.UI.WebControls.DetailsView
    Protected WithEvents ViewCountries As Global.System.Web.UI.WebControls.View
    Protected WithEvents LabelSlash1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbBack As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents LabelSlash2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LiteralSelectedCountry As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents LabelSelectedCountry As Global.System.Web.UI.WebControls.Label
    Protected WithEvents GridViewRegions As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents btnSaveChanges As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Regions As Global.System.Web.UI.WebControls.View
    ''' <summary>
    ''' Index 1 is the regions view; Page_Load activates it whenever the query string carries a
    ''' country.
    ''' </summary>
    Protected WithEvents MultiView As Global.System.Web.UI.WebControls.MultiView
    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSource2 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSourceRegion As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Hides the message label in both cases; only a True argument also clears its text.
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
    ''' Shows the label with a leading line break; the text is inserted as given, so callers encode
    ''' anything that is not a resource string, as Page_Load does with exception messages.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub
    ''' <summary>
    ''' Does nothing unless at least one search parameter is present. Otherwise the grid is taken
    ''' off its declared data source, filled directly from GetSearchResult and shown unpaged. The
    ''' search boxes are refilled from the same parameters, so the form shows the current filter.
    ''' </summary>
    Public Sub BindSearshResult()
        If Not (Request.Params("Name") <> "" OrElse Request.Params("ISO2") <> "" OrElse Request.Params("ISO3") <> "") Then Exit Sub
        GridViewCountry.DataSourceID = ""
        tbSearchInName.Text = Request.Params("Name")
        tbSearchInISO2.Text = Request.Params("ISO2")
        tbSearchInISO3.Text = Request.Params("ISO3")
        GridViewCountry.DataSource = GetSearchResult(Request.Params("Name"), Request.Params("ISO2"), Request.Params("ISO3"))
        GridViewCountry.AllowPaging = False
        GridViewCountry.DataBind()
        ' The label is shown or hidden on every bind, because its visibility persists in view
        ' state across postbacks.
        lblNotFound.Visible = (GridViewCountry.Rows.Count = 0)
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            msgErr(True)

            ' The page size is set before binding so the first page already uses the configured
            ' size.
            GridViewCountry.PageSize = Settings.GetPageSize()
            GridViewCountry.DataBind()
            Page.Title = String.Format("{0} - {1}", Settings.GetShopName, Resources.Resource.Admin_Country_SubHeader)
            ' Search results are bound only on the first request; later postbacks reapply them
            ' through the event handlers that call BindSearshResult.
            If Not Page.IsPostBack Then
                BindSearshResult()
            End If
            ' A non-numeric country value makes CInt throw, which the Catch below reports as a
            ' message and logs.
            If Request.Params("country") <> "" Then
                LabelSelectedCountry.Text = LanvoLin.Core.RegionService.GetCountryNameById(CInt(Request.Params("country"))).ToString()
                MultiView.ActiveViewIndex = 1
                ' The regions grid is filled only on first load, so edits typed into it are not
                ' overwritten before a save or add handler reads them.
                If Not Page.IsPostBack Then
                    SelectRegionTable(GridViewRegions, Request.Params("country"), False)
                End If
            End If
        Catch ex As Exception
            msgErr(Server.HtmlEncode(ex.Message) & " at Load")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order and only the first failure is reported. For example, a name, an ISO2 of
    ''' "USA" and an ISO3 of "FRA" stop at the ISO2 length check because 3 &gt; 2. Setting e.Cancel
    ''' keeps the row from being inserted.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        If e.Values.Item("CountryName") = "" Then
            msgErr(Resources.Resource.Admin_Country_NoName)
            e.Cancel = True
        ElseIf e.Values.Item("CountryISO2") = "" Then
            msgErr(Resources.Resource.Admin_Country_NoISO2)
            e.Cancel = True
        ElseIf e.Values.Item("CountryISO2").ToString().Length > 2 Then
            msgErr(Resources.Resource.Admin_Country_ISO2More2)
            e.Cancel = True
        ElseIf e.Values.Item("CountryISO3") = "" Then
            msgErr(Resources.Resource.Admin_Country_NoISO3)
            e.Cancel = True
        ElseIf e.Values.Item("CountryISO3").ToString().Length > 3 Then
            msgErr(Resources.Resource.Admin_Country_ISO3More3)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same ordered checks as ItemInserting to the new values; the details panel is
    ''' hidden only when every check passes.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        If e.NewValues.Item("CountryName") = "" Then
            msgErr(Resources.Resource.Admin_Country_NoName)
            e.Cancel = True
        ElseIf e.NewValues.Item("CountryISO2") = "" Then
            msgErr(Resources.Resource.Admin_Country_NoISO2)
            e.Cancel = True
        ElseIf e.NewValues.Item("CountryISO2").ToString().Length > 2 Then
            msgErr(Resources.Resource.Admin_Country_ISO2More2)
            e.Cancel = True
        ElseIf e.NewValues.Item("CountryISO3") = "" Then
            msgErr(Resources.Resource.Admin_Country_NoISO3)
            e.Cancel = True
        ElseIf e.NewValues.Item("CountryISO3").ToString().Length > 3 Then
            msgErr(Resources.Resource.Admin_Country_ISO3More3)
            e.Cancel = True
        Else
            DetailsView1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' After a delete there is no current record left to show, so the panel switches to insert
    ''' mode.
    ''' </summary>
    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridViewCountry.DataBind()
        BindSearshResult()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        GridViewCountry.DataBind()
        BindSearshResult()
    End Sub

    ''' <summary>
    ''' Returns the panel to read-only mode so the saved record is displayed rather than left open
    ''' for editing.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridViewCountry.DataBind()
        BindSearshResult()
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub


    ''' <summary>
    ''' Selecting a row shows its record read-only and restores both the insert link and the hide
    ''' link with their separators.
    ''' </summary>
    Protected Sub GridViewCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridViewCountry.SelectedIndexChanged
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView1.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    ''' <summary>
    ''' Opens the details panel for a new country and hides the insert link while it is in use. The
    ''' grid selection is cleared to -1 so no row is shown as selected during the insert.
    ''' </summary>
    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        LinkButton2.Visible = True
        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        GridViewCountry.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Mode changes rebind the grid, so the search filter is reapplied here; in insert mode the
    ''' insert link and its separator stay hidden.
    ''' </summary>
    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.ModeChanged
        BindSearshResult()
        If DetailsView1.CurrentMode = DetailsViewMode.Insert Then
            LinkButton1.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the details panel and its hide link and brings back the insert link.
    ''' </summary>
    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub

    ''' <summary>
    ''' The connection string is assigned at Init, before the data source runs any query.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = Connection.GetConnectionString()
    End Sub

    ''' <summary>
    ''' e.CommandArgument holds an index into the grid's current Rows. Cell 1 holds the country
    ''' name, which is looked up to get its id. The redirect drops the whole existing query: a
    ''' request to "Country.aspx?Name=Fr" goes to "Country.aspx?country=" followed by that id,
    ''' leaving the search behind.
    ''' </summary>
    Public Sub GridViewCountry_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs)
        BindSearshResult()
        If e.CommandName = "SelectRegions" Then
            Dim Index As Integer = Convert.ToInt32(e.CommandArgument)
            Dim row As GridViewRow = GridViewCountry.Rows(Index)
            Dim path As String = Request.Url.ToString().Split("?"c)(0).ToString()
            Response.Redirect(path & "?country=" & LanvoLin.Core.RegionService.GetCountryIdByName(row.Cells(1).Text).ToString())
        End If
    End Sub
    ''' <summary>
    ''' Adds a region for the country in the query string. On failure the grid is reloaded with the
    ''' last argument True rather than False, and the failure message replaces the success one.
    ''' </summary>
    Public Sub GridViewRegions_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs)
        If e.CommandName = "addRegion" Then
            Message.Visible = True
            If InsertRegionTable(GridViewRegions, CInt(Request.Params("country"))) Then
                SelectRegionTable(GridViewRegions, Request.Params("country"), False)
                Message.Text = Resources.Resource.Admin_Region_Update_Successful
            Else
                SelectRegionTable(GridViewRegions, Request.Params("country"), True)
                Message.Text = Resources.Resource.Admin_Region_Update_Unsuccessful
            End If
        End If
    End Sub
    ''' <summary>
    ''' Redirects to the bare page path, dropping the country and any search parameters, so
    ''' Page_Load no longer selects the regions view.
    ''' </summary>
    Public Sub LinkButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim path As String = Request.Url.ToString().Split("?"c)(0).ToString()
        Response.Redirect(path)
    End Sub
    ''' <summary>
    ''' The regions grid is reloaded only after a successful save; on failure it keeps the values as
    ''' entered.
    ''' </summary>
    Protected Sub btnSaveChanges_Click(sender As Object, e As EventArgs) Handles btnSaveChanges.Click
        Message.Visible = True
        If UpdateRegionTable(GridViewRegions) Then
            SelectRegionTable(GridViewRegions, Request.Params("country"), False)
            Message.Text = Resources.Resource.Admin_Region_Update_Successful
        Else
            Message.Text = Resources.Resource.Admin_Region_Update_Unsuccessful
        End If

    End Sub
    ''' <summary>
    ''' The region id is read from the row's hidden field named TextBoxRegionID, and the grid is
    ''' reloaded only if the delete succeeds.
    ''' </summary>
    Protected Sub GridViewRegions_RowDeleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeleteEventArgs) Handles GridViewRegions.RowDeleting
        Message.Visible = True
        Dim row As GridViewRow = GridViewRegions.Rows(e.RowIndex)
        If DeleteRegionTable(CType(row.FindControl("TextBoxRegionID"), HiddenField).Value) Then
            SelectRegionTable(GridViewRegions, Request.Params("country"), False)
            Message.Text = Resources.Resource.Admin_Region_Update_Successful
        Else
            Message.Text = Resources.Resource.Admin_Region_Update_Unsuccessful
        End If
    End Sub
    ''' <summary>
    ''' Builds a query string from the non-empty boxes only. firstParam records whether a "&amp;"
    ''' separator is needed before the next pair. For example, Name "New Zea" and ISO3 "NZL" give
    ''' "Country.aspx?Name=New+Zea&amp;ISO3=NZL". With all boxes empty the URL is "Country.aspx?",
    ''' which BindSearshResult treats as no search.
    ''' </summary>
    Protected Sub btnSearchByName_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        If DetailsView1.Visible Then
            DetailsView1.Visible = False
        End If
        Dim url As String = "Country.aspx?"
        Dim firstParam As Boolean = False
        If tbSearchInName.Text <> String.Empty Then
            url = String.Format("{0}Name={1}", url, Server.UrlEncode(tbSearchInName.Text))
            firstParam = True
        End If
        If tbSearchInISO2.Text <> String.Empty Then
            url = String.Format("{0}{1}ISO2={2}", url, If(firstParam, "&", ""), Server.UrlEncode(tbSearchInISO2.Text))
            firstParam = True
        End If
        If tbSearchInISO3.Text <> String.Empty Then
            url = String.Format("{0}{1}ISO3={2}", url, If(firstParam, "&", ""), Server.UrlEncode(tbSearchInISO3.Text))
        End If
        Response.Redirect(url)
    End Sub
    ''' <summary>
    ''' Redirecting to the bare page clears the search, any selected country and the state of the
    ''' details panel.
    ''' </summary>
    Protected Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Response.Redirect("Country.aspx")
    End Sub

End Class
