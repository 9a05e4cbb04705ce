' Admin page for maintaining mail format records: GridView1 lists them, and DetailsView1 edits the
' selected row or inserts a new one through the SqlDataSource controls. The link buttons and
' separator labels are toggled in pairs so that either the add link or the hide link shows the
' details panel. The inserting and updating handlers cancel the write when the name or text is
' empty or the sort order is not numeric. Each successful insert, update or delete rebinds the
' grid. On first load a text listing of every mail format type is stored in Session.
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports Resources

Partial Public Class Admin_MailFormat
    Inherits System.Web.UI.Page
    Public strTypeInfo As String

    ''' <summary>
    ''' Runs before controls are built, so the culture it sets applies to the Resource lookups used
    ''' throughout the page.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            ' Page_Load calls this with True on every request, so a message from an earlier
            ' postback never lingers.
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    'add string to message-string
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        ' Replaces any earlier text rather than appending, so only the latest message shows.
        Message.Text = "<br/>" + messageText
    End Sub

    'delete in string '/-----.aspx' for Path
    Private Function SplitPath(ByVal strPath As String) As String
        'define variables
        Dim s1 As String = strPath

        'separation of the string
        Dim newVar As String = s1.Substring(0, s1.LastIndexOf("/"))
        Return newVar
    End Function

    '_________________________
    'BUTTON ADD
    Protected Sub lnkAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkAdd.Click
        ' Hides the add link while the insert form is open and shows the hide link in its place.
        lnkAdd.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        lnkHide.Visible = True
        DetailsView1.Visible = True

        'Insert mode
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        ' Clears the grid selection so no row looks bound to the blank insert form.
        GridView1.SelectedIndex = -1

        ' default
        Try
            ' FindControl returns Nothing when the template lacks the control, and the CType then
            ' throws; the Catch shows the error instead of failing the page.
            CType(Me.DetailsView1.FindControl("chkEnable"), CheckBox).Checked = True
            CType(Me.DetailsView1.FindControl("txtSortOrderItemTemplate"), TextBox).Text = "0"
        Catch ex As Exception
            msgErr(ex.Message + " at lnkAdd_Click")
            LanvoLin.Core.Debug.LogError(ex, New Object() {sender, e})
        End Try
    End Sub


    'BUTTON ADD
    '_________________________


    Protected Sub GridView1_RowDeleted(ByVal sender As Object, ByVal e As GridViewDeletedEventArgs) Handles GridView1.RowDeleted
        ' The deleted row's index may no longer exist, so the selection is cleared.
        GridView1.SelectedIndex = -1
    End Sub
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.SelectedIndexChanged

        'DetailsView
        'and mode "Edit"
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
        DetailsView1.Visible = True
        ' Shows the add link alongside the edit form so the user can switch from editing to
        ' inserting.
        lnkAdd.Text = Resource.Admin_Insert
        lnkHide.Visible = True
        lblSplit1.Visible = True
        lnkAdd.Visible = True
        lblSplit2.Visible = True
    End Sub

    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        ' Rebinds the grid to drop the deleted row, then leaves the form ready for a new record.
        GridView1.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub
    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        'to Insert
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        ' Stays in Insert mode so several records can be added in a row.
        GridView1.DataBind()
    End Sub
    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView1.DataBind()

        'True isn\t close DetailsView
        e.KeepInEditMode = True
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting

        ' Checks run in order and stop at the first failure, so only one message shows. A missing
        ' value compares equal to "" in VB and is rejected too. IsNumeric accepts "5" but rejects
        ' "" and "abc".
        If e.Values("FormatName") = "" Then
            msgErr(Resource.Admin_MailFormat_NoName)
            e.Cancel = True
            Exit Sub
        ElseIf e.Values("FormatText") = "" Then
            msgErr(Resource.Admin_MailFormat_NoText)
            e.Cancel = True
            Exit Sub
        ElseIf Not IsNumeric(e.Values("SortOrder")) Then
            msgErr(Resource.Admin_MailFormat_SortNotNum)
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' For example, a shop name of "Shop" gives "Shop - " followed by the header resource.
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resource.Admin_MailFormat_Header)
        msgErr(True)

        If Not IsPostBack Then
            ' Built only on the first request; postbacks reuse the Session copy instead of
            ' querying again.
            Session.Add("DescriptionTypeInfo", GetTypeInfo())
        End If
    End Sub

    Protected Function GetTypeInfo() As String

        Dim Sql As New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim i As SqlCommand = New SqlCommand()
        Dim reader As SqlDataReader
        Dim Info As String = ""
        Try
            With i
                .Connection = Sql
                .CommandType = CommandType.Text
                .CommandText = "SELECT [ID], [TypeName], [SortOrder], [Comment] FROM [Settings].[MailFormatType] ORDER BY [SortOrder]"
                Sql.Open()
                reader = .ExecuteReader()
                While reader.Read
                    ' Each type adds its name and its comment, each followed by a space and a
                    ' carriage return, plus an extra carriage return as a blank line between
                    ' types, in SortOrder order.
                    Info &= reader("TypeName") & " " & ChrW(13)
                    Info &= reader("Comment") & " " & ChrW(13) & ChrW(13)
                End While
                reader.Close()
                Sql.Close()
            End With
        Catch ex As Exception
            msgErr(ex.Message + " at SelectedIndexChanged")
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            ' Runs on both success and error; calling Close on an already closed SqlConnection has
            ' no effect.
            Sql.Close()
        End Try
        Return Info

    End Function

    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating


        ' Same checks as on insert, applied to the edited values so updates keep the same rules.
        If e.NewValues("FormatName") = "" Then
            msgErr(Resource.Admin_MailFormat_NoName)
            e.Cancel = True
            Exit Sub
        ElseIf e.NewValues("FormatText") = "" Then
            msgErr(Resource.Admin_MailFormat_NoText)
            e.Cancel = True
            Exit Sub
        ElseIf Not IsNumeric(e.NewValues("SortOrder")) Then
            msgErr(Resource.Admin_MailFormat_SortNotNum)
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    'button Hide____________
    Protected Sub lnkHide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkHide.Click
        'Visible
        lnkAdd.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        ' Hides the form and restores the add link, reversing lnkAdd_Click.
        lblSplit1.Visible = False
        lnkHide.Visible = False

        'unchecked GridView
        GridView1.SelectedIndex = -1

    End Sub
    'button Hide____________

    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DetailsView1.ModeChanged
        ' Hides the add link when the form is in Insert mode, since the form is already in that
        ' state.
        If DetailsView1.CurrentMode = DetailsViewMode.Insert Then
            lnkAdd.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub
    Protected Sub DropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim Sql As New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Try
            Dim i As SqlCommand = New SqlCommand()
            Dim result As String = ""
            With i
                .Connection = Sql
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Settings].[sp_GetMailFormatTypeCommentByID]"
                .Parameters.Clear()
                ' Reads the type ID chosen in DropDownList2 inside the form; the stored procedure
                ' returns that type's comment.
                .Parameters.AddWithValue("@ID", CType(Me.DetailsView1.FindControl("DropDownList2"), DropDownList).SelectedValue)
                Sql.Open()
                result = CStr(.ExecuteScalar())
                Sql.Close()
            End With
            ' Shows that comment in the form's txtIncludedTEG box; any database error is caught
            ' and shown instead.
            CType(Me.DetailsView1.FindControl("txtIncludedTEG"), TextBox).Text = result
        Catch ex As Exception
            msgErr(ex.Message + " at SelectedIndexChanged")
            LanvoLin.Core.Debug.LogError(ex, New Object() {sender, e})
        Finally
            Sql.Close()
        End Try
    End Sub

    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As EventArgs) Handles SqlDataSource1.Init
        ' Set at Init so the connection string is in place before any data binding uses the
        ' source; the other two sources follow the same pattern.
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource3_Init(ByVal sender As Object, ByVal e As EventArgs) Handles SqlDataSource3.Init
        SqlDataSource3.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

End Class
