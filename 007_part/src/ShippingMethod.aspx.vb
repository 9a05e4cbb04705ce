' Admin page for maintaining shipping methods: GridView1 lists them and DetailsView2 shows, edits,
' inserts or deletes one record. Selecting a grid row opens DetailsView2 read-only, while
' LinkButton1 opens it in insert mode and LinkButton2 hides it; the two links and their separator
' labels are shown or hidden together. Inserts and updates are checked before they reach the data
' source and are refused in demo mode unless the session has the debug flag. After each insert,
' update or delete, the grid is rebound so it shows the new data.
Imports System.Web.UI.WebControls
Imports LanvoLin

Partial Class ShippingMethod
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' ASP.NET calls this before controls are created, so resource texts and formatting on the page
    ''' use the culture set here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub DetailsView2_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView2.ItemDeleted
        GridView1.DataBind()
        ' Switching to insert mode keeps the details view from pointing at the record that was
        ' just removed.
        DetailsView2.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView2_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView2.ItemInserted
        GridView1.DataBind()
    End Sub

    Protected Sub DetailsView2_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView2.ItemUpdated
        GridView1.DataBind()
        ' Returns the form to read-only so the saved values are shown.
        DetailsView2.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub

    Protected Sub DetailsView2_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView2.ItemInserting

        ' Demo mode blocks writes unless the session's isDebug value is True; the return skips the
        ' field checks.
        If Demo.isDemoEnabled And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ShippingMethod_FuncNotAvailable
            Message.Visible = True
            e.Cancel = True
            Return
        End If

        ' Because of the ElseIf, only the first failing check is reported: a missing name hides a
        ' missing description.
        If e.Values("Name") = "" Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_ShippingMethod_NoName
            e.Cancel = True
        ElseIf e.Values("Description") = "" Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_ShippingMethod_NoDescription
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same rules as inserting, but checks the edited values in NewValues.
    ''' </summary>
    Protected Sub DetailsView2_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView2.ItemUpdating
        If Demo.isDemoEnabled And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ShippingMethod_FuncNotAvailable
            Message.Visible = True
            e.Cancel = True
            Return
        End If

        If e.NewValues("Name") = "" Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_ShippingMethod_NoName
            e.Cancel = True
        ElseIf e.NewValues("Description") = "" Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_ShippingMethod_NoDescription
            e.Cancel = True
        End If
    End Sub

    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged
        ' Shows the selected row read-only and brings back both links and separators, whatever
        ' state the insert or close buttons left.
        DetailsView2.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView2.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = String.Format("{0} - {1}", Settings.GetShopName, Resources.Resource.Admin_ShippingMethod_SubHeader)

        ' Load runs before postback event handlers, so the message is cleared on each request and
        ' only text set later in the same request appears.
        Message.Text = ""
        Message.Visible = True

    End Sub

    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click

        LinkButton1.Visible = False
        lblSplit2.Visible = False

        LinkButton2.Visible = True
        lblSplit1.Visible = True

        DetailsView2.Visible = True
        ' Clearing the grid selection means no row looks selected while a new record is entered.
        GridView1.SelectedIndex = -1
        DetailsView2.ChangeMode(DetailsViewMode.Insert)

    End Sub

    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click

        LinkButton1.Visible = True
        lblSplit2.Visible = True

        DetailsView2.Visible = False

        LinkButton2.Visible = False
        lblSplit1.Visible = False
    End Sub

    Protected Sub DetailsView2_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView2.ModeChanged

        ' When inserting, the insert link and its separator are hidden because they would do
        ' nothing.
        If DetailsView2.CurrentMode = DetailsViewMode.Insert Then

            LinkButton1.Visible = False
            lblSplit2.Visible = False

        End If

    End Sub

    Protected Sub SqlDataSourceGridView_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSourceGridView.Init
        ' Set at Init so the connection string is in place before any data binding.
        SqlDataSourceGridView.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub
End Class
