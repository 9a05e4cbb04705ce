Imports LanvoLin
Imports System.Data.SqlClient
Imports LanvoLin.Core
Imports System.Web.UI.WebControls

Partial Class Admin_Properties
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before the page's controls and resource strings are loaded, so every Resources.Resource
    ''' text on this page comes out in the culture chosen here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Load runs before postback event handlers, so resetting the message here hides a leftover
    ''' message while still letting a handler later in the same request show a new one.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_Properties_SubHeader)
        Me.Message.Visible = False
        Me.Message.Text = ""
    End Sub


    ''' <summary>
    ''' Shows the given text as it is, without HTML encoding, so a message that contains markup is
    ''' rendered as markup.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Me.Message.Visible = True
        Me.Message.Text = messageText
    End Sub

    ''' <summary>
    ''' Only the "DeletePropertyByID" command is handled, and its CommandArgument is passed
    ''' unchanged as the property ID to both stored procedures.
    ''' </summary>
    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView1.RowCommand
        If (e.CommandName = "DeletePropertyByID") Then
            If (e.CommandArgument IsNot Nothing) Then
                Dim SqlCn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
                Dim SqlCmd As New SqlCommand()

                Try
                    With SqlCmd
                        .Connection = SqlCn
                        SqlCn.Open()

                        .CommandType = CommandType.StoredProcedure
                        ' The property's product assignments are deleted before the property row
                        ' itself, on one open connection; there is no transaction, so if the
                        ' second call fails, the first deletion stays done.
                        .CommandText = "[Catalog].[sp_DeleteAllPropertyInProductsByPropertyID]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@PropertyID", e.CommandArgument)
                        .ExecuteNonQuery()

                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Catalog].[sp_DeleteProperty]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ID", e.CommandArgument)
                        .ExecuteNonQuery()

                        SqlCn.Close()
                        ' Rebinding only after both deletions means the grid drops the row only
                        ' when the whole delete went through.
                        GridView1.DataBind()
                    End With
                Catch ex As Exception
                    SqlCn.Close()
                    ' The raw exception text gets the suffix " at DeleteProperty" so the shown
                    ' message names the step that failed.
                    msgErr(ex.Message & " at DeleteProperty")

                    Call Debug.LogError(ex, sender, e)
                Finally
                    SqlCn.Close()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a successful insert the list is refreshed, and the links switch back to showing the
    ''' insert link while the cancel link is hidden; the details view itself stays visible.
    ''' </summary>
    Protected Sub DetailsView2_ItemInserted(ByVal sender As Object, ByVal e As DetailsViewInsertedEventArgs) Handles DetailsView2.ItemInserted
        GridView1.DataBind()
        LinkButton1.Visible = True
        lblSplit2.Visible = True
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub

    Protected Sub DetailsView2_ItemInserting(ByVal sender As Object, ByVal e As DetailsViewInsertEventArgs) Handles DetailsView2.ItemInserting
        ' In Visual Basic a Nothing value compares equal to "", so a missing name cancels the
        ' insert just as an empty one does.
        If e.Values("Name") = "" Then
            Me.Message.Visible = True
            Me.Message.Text = Resources.Resource.Admin_Properties_NoName
            e.Cancel = True
        End If
    End Sub

    Protected Sub DetailsView2_ItemUpdated(ByVal sender As Object, ByVal e As DetailsViewUpdatedEventArgs) Handles DetailsView2.ItemUpdated
        GridView1.DataBind()
    End Sub


    ''' <summary>
    ''' Puts the details view into insert mode and clears the grid selection, so no row stays
    ''' highlighted while a new property is entered.
    ''' </summary>
    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        LinkButton2.Visible = True
        DetailsView2.Visible = True
        DetailsView2.ChangeMode(DetailsViewMode.Insert)
        GridView1.SelectedIndex = -1
    End Sub

    Protected Sub DetailsView2_ItemUpdating(ByVal sender As Object, ByVal e As DetailsViewUpdateEventArgs) Handles DetailsView2.ItemUpdating
        ' Applies the same rule as inserting: an empty or missing name cancels the update, but
        ' with a different resource message.
        If e.NewValues("Name") = "" Then
            Me.Message.Visible = True
            Me.Message.Text = Resources.Resource.Admin_Properties_NoPropertyName
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Selecting a row opens the details view in edit mode and shows both links, with LinkButton1
    ''' relabelled as the insert command.
    ''' </summary>
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.SelectedIndexChanged

        DetailsView2.ChangeMode(DetailsViewMode.Edit)
        DetailsView2.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub



    ''' <summary>
    ''' Cancels editing or inserting by hiding the details view and restoring the single insert
    ''' link.
    ''' </summary>
    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True
        DetailsView2.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub

    Protected Sub DetailsView2_PageIndexChanging(ByVal sender As Object, ByVal e As DetailsViewPageEventArgs) Handles DetailsView2.PageIndexChanging

    End Sub

    Protected Sub SqlDataSource4_Init(ByVal sender As Object, ByVal e As EventArgs) Handles SqlDataSource4.Init
        ' Both data sources get the connection string during Init, before any select or update
        ' they run later in the page lifecycle.
        SqlDataSource4.ConnectionString = LanvoLin.Connection.GetConnectionString
    End Sub

    Protected Sub SqlDataSource3_Init(ByVal sender As Object, ByVal e As EventArgs) Handles SqlDataSource3.Init
        SqlDataSource3.ConnectionString = LanvoLin.Connection.GetConnectionString
    End Sub
End Class
