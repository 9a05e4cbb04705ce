' Runs an admin page for managing categories: a GridView lists the rows and a DetailsView inserts
' or edits one of them, both fed by data sources whose connection strings are set when they
' initialise. Selecting a row opens the details view in edit mode, and the add link opens it in
' insert mode. After an insert or delete, the grid is rebound and the panel is closed through
' lnkHide_Click, which resets the links and clears the selection. Insert and update are validated
' before the data source writes, and a template action fills the editor from a stored procedure.
Imports System.Data.SqlClient
Imports LanvoLin
Imports System.Web.UI.WebControls

Public Class Admin_AuxCategory
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture is set here, before controls are built, so resource lookups such as the title and
    ''' messages use it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

#Region "Methods"
    ''' <summary>
    ''' Both branches hide the label, but only True also clears its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)

        If Clean Then
            Me.Message.Visible = False
            Me.Message.Text = ""
        Else
            Me.Message.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The leading line break sets the message below the surrounding content.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Me.Message.Visible = True
        Me.Message.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Returns the text before the last "/", so "a/b/c" gives "a/b"; a path with no "/" makes
    ''' LastIndexOf return -1, and Substring then throws.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String

        Dim newPath As String = strPath.Substring(0, strPath.LastIndexOf("/"))
        Return newPath
    End Function

#End Region

    ''' <summary>
    ''' Clearing the grid selection keeps any row from appearing chosen while a new one is being
    ''' entered.
    ''' </summary>
    Protected Sub lnkAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAdd.Click
        lnkAdd.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        lnkHide.Visible = True
        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        GridView1.SelectedIndex = -1
    End Sub

    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView1.RowCommand
    End Sub

    ''' <summary>
    ''' Closes the details panel so it stops showing the removed row.
    ''' </summary>
    Protected Sub GridView1_RowDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeletedEventArgs) Handles GridView1.RowDeleted
        lnkHide_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' The add link stays visible, with its text taken from resources, so the user can switch from
    ''' editing to inserting.
    ''' </summary>
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
        DetailsView1.Visible = True
        lnkAdd.Text = Resources.Resource.Admin_HeadCmdInsert
        lnkHide.Visible = True
        lblSplit1.Visible = True
        lnkAdd.Visible = True
        lblSplit2.Visible = True
    End Sub

    ''' <summary>
    ''' ChangeMode raises ModeChanged, which hides the add link; calling lnkHide_Click afterwards
    ''' makes it visible again, so this order matters.
    ''' </summary>
    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridView1.DataBind()

        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        lnkHide_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Rebinding shows the new row in the grid, and the panel is then closed.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
        GridView1.DataBind()
        lnkHide_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Unlike insert and delete, an update leaves the panel open in edit mode.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView1.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting

        ' Only an empty name is rejected and the insert cancelled. A name made of spaces passes
        ' this check.
        If e.Values("Name") = "" Then
            msgErr(Resources.Resource.Admin_AuxCategory_msg_EmptyName)
            e.Cancel = True
        Else
            ' A sort order that is not numeric, such as "abc", is replaced by 0 before the data
            ' source writes it.
            If Not IsNumeric(e.Values("SortOrder")) Then e.Values("SortOrder") = 0
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Produces a title such as "ShopName - Caption".
        Page.Title = String.Format("{0} - {1}", Settings.GetShopName(), Resources.Resource.Admin_AuxPage_lblSubMain)
        ' Runs on every request, so a message shows only on the postback that set it.
        msgErr(True)
    End Sub

    ''' <summary>
    ''' Looks up the template for the page chosen in DropDownList1 and puts it into the editor; a
    ''' DBNull result empties the editor.
    ''' </summary>
    Protected Sub onTemplateClick(sender As Object, e As EventArgs)
        Dim item = CType(DetailsView1.FindControl("DropDownList1"), DropDownList)
        If item.SelectedValue Is Nothing Then Return

        Dim oConnectionOne As New SqlConnection(Connection.GetConnectionString())
        Dim oCommandOne As New SqlCommand()
        Try
            With oCommandOne
                .Connection = oConnectionOne
                .CommandText = "[Settings].[sp_GetAuxTemplate]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@PageID", item.SelectedValue)
                oConnectionOne.Open()
                If (.ExecuteScalar() IsNot DBNull.Value) Then
                    ' The procedure runs a second time here to read the value that the check above
                    ' tested.
                    CType(DetailsView1.FindControl("FCKeditor1"), FredCK.FCKeditorV2.FCKeditor).Value = CStr(.ExecuteScalar())
                Else
                    CType(DetailsView1.FindControl("FCKeditor1"), FredCK.FCKeditorV2.FCKeditor).Value = ""
                End If
                oConnectionOne.Close()
            End With
        Catch ex As Exception
            ' Any failure closes the connection, shows the error with an " at AuxPage" suffix and
            ' logs it with the sender and arguments.
            oConnectionOne.Close()
            msgErr(ex.Message & " at AuxPage")
            LanvoLin.Core.Debug.LogError(ex, New Object() {sender, e})
        End Try
    End Sub

    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        ' Same rule as on insert: an empty name cancels the update, and a non-numeric sort order
        ' becomes 0.
        If e.NewValues("Name") = "" Then
            msgErr(Resources.Resource.Admin_AuxCategory_msg_EmptyName)
            e.Cancel = True
        Else
            If Not IsNumeric(e.NewValues("SortOrder")) Then e.NewValues("SortOrder") = 0
        End If
    End Sub

    ''' <summary>
    ''' Also called from code with Nothing arguments, which is fine because it reads neither.
    ''' </summary>
    Protected Sub lnkHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkHide.Click
        lnkAdd.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        lnkHide.Visible = False
        GridView1.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Only insert mode hides the add link; in other modes its visibility is left to the caller.
    ''' </summary>
    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.ModeChanged
        If (DetailsView1.CurrentMode = DetailsViewMode.Insert) Then
            lnkAdd.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Connection strings are assigned at Init, before the data sources are used for binding.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource3_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource3.Init
        SqlDataSource3.ConnectionString = Connection.GetConnectionString()
    End Sub
End Class
