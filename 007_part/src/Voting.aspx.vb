' Runs an admin page for voting themes and their answers: GridView1 lists themes, DetailsView1
' adds or edits one theme, GridView2 lists answers, and DetailsView2 adds or edits one answer. All
' writes go through stored procedures on hand-built SqlCommands. The insert and update handlers
' always cancel the DetailsView's own operation, so the SqlDataSources are used only for reading.
' Selection links the parts: the selected theme key is pushed into the parameters of
' SqlDataSource2 and SqlDataSource3, and the selected answer key is pushed into SqlDataSource4,
' which then serves as the "current answer" id. Each action link is shown or hidden together with
' its matching lblSplit separator.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Data.SqlClient
Imports System.Data
Imports System.Convert
Imports System
Imports LanvoLin.Core

Partial Class Admin_Voting
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Controls whether DetailsView1_PreRender overwrites txtInsertPSYID with a generated
    ''' suggestion. It starts True on every request. ItemInserting clears it first, so a rejected
    ''' insert keeps the PSYID the user typed. A successful insert or a cancel sets it back to True.
    ''' </summary>
    Dim insert As Boolean = True
    ''' <summary>
    ''' Holds the second-cell text of the selected theme row, read just before GridView1 rebinds, so
    ''' DataBound can find the same row again. It lives only for one request.
    ''' </summary>
    Dim strPsyId As String
    ''' <summary>
    ''' Holds the current answer id (SqlDataSource4's ID value), read just before GridView2 rebinds,
    ''' so DataBound can reselect that answer.
    ''' </summary>
    Dim AnswerId As String

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Suggests a PSYID ten above the current maximum, for example a maximum of 40 gives 50. It
    ''' returns 1 when the table is empty and 0 on any failure, showing the non-critical error label
    ''' in that case.
    ''' </summary>
    Private Function GenNewPsyID() As Integer
        lblMessageErrorEditTheme.Visible = False
        Dim Obj As SqlConnection = New SqlConnection
        Dim command As New SqlCommand
        Dim ResID As String
        'generate new id
        Try
            Obj.ConnectionString = LanvoLin.Connection.GetConnectionString()
            With command
                .Connection = Obj
                .CommandText = "SELECT MAX(PSYID) + 10 AS NewID FROM [Voice].[VoiceTheme]"
                .CommandType = CommandType.Text
                Obj.Open()
                ' MAX over an empty table is NULL, and NULL + 10 stays NULL, so ExecuteScalar
                ' yields DBNull here and the suggestion falls back to 1.
                If .ExecuteScalar IsNot System.DBNull.Value Then
                    ResID = CInt(.ExecuteScalar)
                Else
                    ResID = CInt(1)
                End If
                Obj.Close()
            End With
        Catch ex As Exception
            ' The exception may come after Open, so the connection is closed here if it is still
            ' open.
            If Obj.State <> ConnectionState.Closed Then
                Obj.Close()
            End If
            lblMessageErrorEditTheme.Visible = True
            ' A failure yields 0, which PreRender writes into the textbox as the suggestion.
            ResID = CInt(0)

            lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_NotCritical & ex.Message
            Debug.LogError(ex, True)

        End Try

        Return ResID
    End Function

    ''' <summary>
    ''' Runs only while a selected theme is open in the edit panel, and captures its row text before
    ''' the grid reloads.
    ''' </summary>
    Protected Sub GridView1_DataBinding(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.DataBinding
        If DetailsView1.CurrentMode = DetailsViewMode.Edit AndAlso pnlEditTheme.Visible AndAlso GridView1.SelectedIndex <> -1 Then
            strPsyId = GridView1.SelectedRow.Cells(1).Text
        End If
    End Sub

    ''' <summary>
    ''' After rebinding, moves the selection to the first row whose second cell matches the captured
    ''' text, so the edited theme stays selected even if row order changed. If no row matches, the
    ''' index is left unchanged.
    ''' </summary>
    Protected Sub GridView1_DataBound(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.DataBound
        If DetailsView1.CurrentMode = DetailsViewMode.Edit AndAlso pnlEditTheme.Visible AndAlso GridView1.SelectedIndex <> -1 Then
            For i As Integer = 0 To GridView1.Rows.Count - 1
                If GridView1.Rows(i).Cells(1).Text = strPsyId Then
                    GridView1.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView1.RowCommand
        lblMessageErrorViewTheme.Visible = False

        Dim connect As New SqlConnection
        Try
            Dim command As SqlCommand
            Dim userID As Integer

            Try

                connect.ConnectionString = LanvoLin.Connection.GetConnectionString()
                command = New SqlCommand
                With command
                    .Connection = connect
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Voice].[sp_Valid_IDTheme]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", e.CommandArgument)
                    .Connection.Open()

                    ' A NULL or non-numeric scalar cannot convert to Integer and throws, which
                    ' lands in the Catch with the command-specific message.
                    userID = .ExecuteScalar

                    If Not userID = 0 Then
                        Select Case e.CommandName
                            Case "ThemeSetDefault"
                                .CommandType = CommandType.StoredProcedure
                                .CommandText = "[Voice].[sp_Set_DefaultTheme]"
                            Case "ThemeUnSetDefault"
                                .CommandType = CommandType.StoredProcedure
                                .CommandText = "[Voice].[sp_UnSet_DefaultTheme]"
                            Case "DeleteTheme"
                                .CommandType = CommandType.StoredProcedure
                                .CommandText = "[Voice].[sp_Delete_Theme]"
                        End Select
                        .ExecuteNonQuery()
                    End If

                    connect.Close()

                    ' Deleting the theme that is currently selected would leave the editors
                    ' pointing at a removed row. In that case both DetailsViews drop to ReadOnly,
                    ' the panels and answer list close, and only the add-theme link remains. And
                    ' is not short-circuit, so both comparisons always run.
                    If Not GridView1.SelectedIndex = -1 AndAlso (e.CommandArgument = GridView1.SelectedDataKey("ID") And e.CommandName = "DeleteTheme") Then
                        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
                        pnlEditTheme.Visible = False
                        lnkEditTheme.Visible = False
                        lblSplit2.Visible = lnkEditTheme.Visible
                        lnkAddAnswer.Visible = False
                        lblSplit3.Visible = lnkAddAnswer.Visible
                        lnkAddTheme.Visible = True
                        lblSplit1.Visible = lnkAddTheme.Visible

                        pnlEditAnswer.Visible = False
                        ListAnswer.Visible = False
                        DetailsView2.ChangeMode(DetailsViewMode.ReadOnly)
                    End If
                    ' Both grids rebind so the change shows at once; their DataBinding and
                    ' DataBound handlers restore the selections.
                    GridView1.DataBind()
                    GridView2.DataBind()
                End With
            Catch ex As Exception

                lblMessageErrorViewTheme.Visible = True

                ' The error text is chosen by command name, so the message names the action that
                ' failed.
                Select Case e.CommandName
                    Case "ThemeSetDefault"
                        lblMessageErrorViewTheme.Text = Resources.Resource.Admin_Voting_ErrorWhileMakingCurrent & ex.Message
                        Debug.LogError(ex, sender, e)
                    Case "ThemeUnSetDefault"
                        lblMessageErrorViewTheme.Text = Resources.Resource.Admin_Voting_ErrorWhileCancelingCurrent & ex.Message
                        Debug.LogError(ex, sender, e)
                    Case "DeleteTheme"
                        lblMessageErrorViewTheme.Text = Resources.Resource.Admin_Voting_ErrorWhileDeletingSubject & ex.Message
                        Debug.LogError(ex, sender, e)
                End Select

            End Try
        Finally
            ' Covers the paths where an exception skipped the explicit Close above.
            If connect IsNot Nothing AndAlso connect.State = ConnectionState.Open Then
                connect.Close()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Reacts to a new theme selection. When DetailsView1 is not editing, it shows the edit and
    ''' add-answer links and the answer list, and points SqlDataSource3's FKIDTheme at the new
    ''' theme. When DetailsView1 is editing, it instead repoints SqlDataSource2's ID so the editor
    ''' follows the newly chosen theme. DetailsView1_ModeChanging also calls it directly after
    ''' cancelling.
    ''' </summary>
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.SelectedIndexChanged
        If Not GridView1.SelectedIndex = -1 Then
            lnkAddTheme.Visible = True
            lblSplit1.Visible = lnkAddTheme.Visible

            ' Selecting a row abandons an open add-theme form.
            If pnlEditTheme.Visible AndAlso DetailsView1.CurrentMode = DetailsViewMode.Insert Then
                pnlEditTheme.Visible = False
            End If

            If Not DetailsView1.CurrentMode = DetailsViewMode.Edit Then
                lnkEditTheme.Visible = True
                lblSplit2.Visible = lnkEditTheme.Visible
                lnkAddAnswer.Visible = True
                lblSplit3.Visible = lnkAddAnswer.Visible

                ' An open add-answer form gets the new parent name from the third cell. An open
                ' answer edit is closed, because that answer belonged to the previously selected
                ' theme.
                If DetailsView2.CurrentMode = DetailsViewMode.Insert Then
                    DirectCast(DetailsView2.FindControl("lblInsertParent"), Label).Text = GridView1.Rows(GridView1.SelectedIndex).Cells(2).Text
                ElseIf DetailsView2.CurrentMode = DetailsViewMode.Edit Then
                    pnlEditAnswer.Visible = False
                    GridView2.SelectedIndex = -1
                End If

                ListAnswer.Visible = True
                SqlDataSource3.SelectParameters("FKIDTheme").DefaultValue = GridView1.SelectedDataKey("ID")
                GridView2.DataBind()
            Else
                SqlDataSource2.SelectParameters("ID").DefaultValue = GridView1.SelectedDataKey("ID")
                GridView2.DataBind()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a theme itself instead of letting the data source insert. It validates the input,
    ''' checks with sp_Valid_PSYIDTheme that the PSYID is unused (zero result), and inserts with
    ''' sp_Insert_Theme, which returns the new ID. If IsDefault was ticked, it calls
    ''' sp_Set_DefaultTheme for that ID. The Finally always cancels the DetailsView insert,
    ''' including after each Return.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        ' Cleared before validation so that, on any rejection, PreRender leaves the user's PSYID
        ' in place instead of replacing it with a new suggestion.
        insert = False
        lblMessageErrorEditTheme.Visible = False
        Dim connect As New SqlConnection
        Try
            Dim command As SqlCommand
            Dim userID As Integer
            Dim InsertID As Integer

            Try
                Dim txtPSYID As TextBox = CType(DetailsView1.FindControl("txtInsertPSYID"), TextBox)
                ' PSYID must be a positive integer. IsNumeric accepts a value such as "1.5", but
                ' Convert.ToInt32 then throws, and the Catch shows the general error text instead
                ' of the PSYID prompt.
                If Not IsNumeric(txtPSYID.Text.Trim) OrElse Convert.ToInt32(txtPSYID.Text) <= 0 Then
                    lblMessageErrorEditTheme.Visible = True
                    lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_EnterSubjectId
                    e.Cancel = True
                    Return
                ElseIf String.IsNullOrEmpty(CType(DetailsView1.FindControl("txtInsertName"), TextBox).Text) Then
                    lblMessageErrorEditTheme.Visible = True
                    lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_EnterName
                    e.Cancel = True
                    Return

                End If
                connect.ConnectionString = LanvoLin.Connection.GetConnectionString()
                command = New SqlCommand
                With command
                    .Connection = connect
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Voice].[sp_Valid_PSYIDTheme]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PSYID", CType(DetailsView1.FindControl("txtInsertPSYID"), TextBox).Text.Trim)
                    .Connection.Open()
                    ' A zero result means no other theme uses this PSYID.
                    userID = .ExecuteScalar
                    If userID = 0 Then
                        .CommandText = "[Voice].[sp_Insert_Theme]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@PSYID", CType(DetailsView1.FindControl("txtInsertPSYID"), TextBox).Text.Trim)
                        .Parameters.AddWithValue("@Name", CType(DetailsView1.FindControl("txtInsertName"), TextBox).Text.Trim)
                        ' The three flags come from the DetailsView's bound fields (e.Values),
                        ' while PSYID and Name are read from template textboxes.
                        .Parameters.AddWithValue("@IsHaveNullVoice", e.Values("IsHaveNullVoice"))
                        .Parameters.AddWithValue("@IsDefault", e.Values("IsDefault"))
                        .Parameters.AddWithValue("@IsClose", e.Values("IsClose"))
                        InsertID = .ExecuteScalar
                        ' Convert.ToBoolean turns a missing value (Nothing) into False, so no
                        ' default-theme call is made in that case.
                        If Convert.ToBoolean(e.Values("IsDefault")) Then
                            .CommandText = "[Voice].[sp_Set_DefaultTheme]"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@ID", InsertID)
                            .ExecuteNonQuery()
                        End If
                        connect.Close()

                        ' Stays in Insert mode with the name cleared, so several themes can be
                        ' entered in a row. Setting insert back to True makes PreRender offer the
                        ' next suggested PSYID.
                        DetailsView1.ChangeMode(DetailsViewMode.Insert)
                        DetailsView1.Focus()
                        insert = True
                        CType(DetailsView1.FindControl("txtInsertName"), TextBox).Text = ""

                        GridView1.DataBind()

                    Else
                        ' The PSYID is taken. The form keeps the user's input because insert is
                        ' still False.
                        lblMessageErrorEditTheme.Visible = True
                        lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_IdIsBusy
                        .Connection.Close()
                        e.Cancel = True
                        Return
                    End If

                End With
            Catch ex As Exception
                If connect IsNot Nothing AndAlso connect.State = ConnectionState.Open Then
                    connect.Close()
                End If
                lblMessageErrorEditTheme.Visible = True
                lblMessageErrorEditTheme.Text = Resources.Resource.Admin_CatalogLinks_Error18 & ex.Message


                Debug.LogError(ex, sender, e)

            End Try
        Finally
            ' Always cancelled, because the insert (or the rejection) has already been handled
            ' above.
            e.Cancel = True
        End Try
    End Sub

    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        lblMessageErrorEditTheme.Visible = False
        Dim connect As New SqlConnection
        Try
            Dim command As SqlCommand
            Dim userID As Integer

            Try
                Dim txtPSYID As TextBox = CType(DetailsView1.FindControl("txtEditPSYID"), TextBox)
                ' Same rule as on insert: a positive integer, and a decimal such as "2.5" reaches
                ' the Catch through Convert.ToInt32.
                If Not IsNumeric(txtPSYID.Text.Trim) OrElse Convert.ToInt32(txtPSYID.Text) <= 0 Then
                    lblMessageErrorEditTheme.Visible = True
                    lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_EnterCategoryId
                    e.Cancel = True
                    Return
                ElseIf String.IsNullOrEmpty(CType(DetailsView1.FindControl("txtEditName"), TextBox).Text) Then
                    lblMessageErrorEditTheme.Visible = True
                    lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_EnterName
                    e.Cancel = True
                    Return

                End If
                connect.ConnectionString = LanvoLin.Connection.GetConnectionString()
                command = New SqlCommand
                With command
                    .Connection = connect
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Voice].[sp_Valid_PSYIDThemeNotByID]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PSYID", CType(DetailsView1.FindControl("txtEditPSYID"), TextBox).Text.Trim)
                    .Parameters.AddWithValue("@ID", DetailsView1.DataKey("ID"))
                    .Connection.Open()
                    userID = .ExecuteScalar
                    If userID = 0 Then
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Voice].[sp_Update_Theme]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ID", DetailsView1.DataKey(0))
                        .Parameters.AddWithValue("@PSYID", CType(DetailsView1.FindControl("txtEditPSYID"), TextBox).Text.Trim)
                        .Parameters.AddWithValue("@Name", CType(DetailsView1.FindControl("txtEditName"), TextBox).Text.Trim)
                        .Parameters.AddWithValue("@IsHaveNullVoice", e.NewValues("IsHaveNullVoice"))
                        .Parameters.AddWithValue("@IsDefault", e.NewValues("IsDefault"))
                        .Parameters.AddWithValue("@IsClose", e.NewValues("IsClose"))
                        .ExecuteNonQuery()
                        ' Marking a theme as default calls sp_Set_DefaultTheme after the update,
                        ' the same as on insert.
                        If Convert.ToBoolean(e.NewValues("IsDefault")) Then
                            .CommandText = "[Voice].[sp_Set_DefaultTheme]"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@ID", DetailsView1.DataKey(0))
                            .ExecuteNonQuery()
                        End If
                        connect.Close()

                        GridView1.DataBind()

                    Else
                        ' The PSYID belongs to another theme. The edit stays open, and the Finally
                        ' still cancels the update.
                        lblMessageErrorEditTheme.Visible = True
                        lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_IdIsBusy
                        .Connection.Close()

                    End If
                End With
            Catch ex As Exception
                If connect IsNot Nothing AndAlso connect.State = ConnectionState.Open Then
                    connect.Close()
                End If
                lblMessageErrorEditTheme.Visible = True
                lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_ErrorWhileEditingSubject & ex.Message
                Debug.LogError(ex, sender, e)
            End Try
        Finally
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Acts only on a Cancel button, which raises CancelingEdit in both Insert and Edit mode. It
    ''' resets insert, restores the links, closes the theme panel and forces ReadOnly. It then
    ''' reruns the selection handler, which now takes its non-edit branch and reloads the answer
    ''' list for the selected theme.
    ''' </summary>
    Protected Sub DetailsView1_ModeChanging(ByVal sender As Object, ByVal e As DetailsViewModeEventArgs) Handles DetailsView1.ModeChanging
        If e.CancelingEdit Then
            insert = True

            If Not GridView1.SelectedIndex = -1 Then
                ListAnswer.Visible = True
                lnkEditTheme.Visible = True
                lblSplit2.Visible = lnkEditTheme.Visible
                lnkAddAnswer.Visible = True
                lblSplit3.Visible = lnkAddAnswer.Visible
            End If
            lnkAddTheme.Visible = True
            lblSplit1.Visible = lnkAddTheme.Visible
            pnlEditTheme.Visible = False
            DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)

            GridView1_SelectedIndexChanged(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' While the insert form is shown and insert is True, fills the PSYID box with GenNewPsyID's
    ''' suggestion on every render. The Integer is converted to text implicitly. The Catch covers a
    ''' missing textbox, where DirectCast of Nothing gives Nothing and .Text throws.
    ''' </summary>
    Protected Sub DetailsView1_PreRender(ByVal sender As Object, ByVal e As EventArgs) Handles DetailsView1.PreRender
        Try
            If DetailsView1.CurrentMode = DetailsViewMode.Insert And insert Then
                DirectCast(DetailsView1.FindControl("txtInsertPSYID"), TextBox).Text = GenNewPsyID()
            End If
        Catch ex As Exception
            lblMessageErrorEditTheme.Visible = True
            lblMessageErrorEditTheme.Text = Resources.Resource.Admin_Voting_ErrorWhileAdditionalData & ex.Message
            Debug.LogError(ex, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected theme in DetailsView1's Edit mode, with SqlDataSource2's ID set to the
    ''' selected key. The answer list and the answer links are hidden while the theme is edited. It
    ''' needs a selected row, because SelectedDataKey is read directly.
    ''' </summary>
    Protected Sub lnkEditTheme_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkEditTheme.Click
        lnkAddAnswer.Visible = False
        lblSplit3.Visible = lnkAddAnswer.Visible
        pnlEditAnswer.Visible = False
        lnkEditTheme.Visible = False
        lblSplit2.Visible = lnkEditTheme.Visible
        ListAnswer.Visible = False
        lnkAddTheme.Visible = True
        lblSplit1.Visible = lnkAddTheme.Visible
        lblHead.Text = Resources.Resource.Admin_Voting_EditingSubject
        SqlDataSource2.SelectParameters("ID").DefaultValue = GridView1.SelectedDataKey("ID")
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
        pnlEditTheme.Visible = True


    End Sub

    ''' <summary>
    ''' Opens an empty theme form in Insert mode. On this request insert is still True, so PreRender
    ''' fills in a suggested PSYID.
    ''' </summary>
    Protected Sub lnkAddTheme_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkAddTheme.Click
        lnkAddAnswer.Visible = False
        lblSplit3.Visible = lnkAddAnswer.Visible
        pnlEditAnswer.Visible = False
        lnkAddTheme.Visible = False
        lblSplit1.Visible = lnkAddTheme.Visible
        If Not GridView1.SelectedIndex = -1 Then
            ListAnswer.Visible = False
            lnkEditTheme.Visible = True
            lblSplit2.Visible = lnkEditTheme.Visible
        End If
        lblHead.Text = Resources.Resource.Admin_Voting_AddingSubject
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        pnlEditTheme.Visible = True
    End Sub

    ''' <summary>
    ''' Captures the current answer id before the answer grid reloads, but only when an answer is
    ''' selected.
    ''' </summary>
    Protected Sub GridView2_DataBinding(ByVal sender As Object, ByVal e As EventArgs) Handles GridView2.DataBinding

        If Not GridView2.SelectedIndex = -1 Then
            AnswerId = SqlDataSource4.SelectParameters("ID").DefaultValue
        End If
    End Sub

    ''' <summary>
    ''' Finds the captured answer again after a rebind. Each row is selected in turn so its
    ''' SelectedDataKey can be read; for example, with key 17 saved and row keys 12 and 17, the
    ''' selection ends at index 1. If no row matches, as after a delete, the selection is cleared to
    ''' -1.
    ''' </summary>
    Protected Sub GridView2_DataBound(ByVal sender As Object, ByVal e As EventArgs) Handles GridView2.DataBound

        If Not GridView2.SelectedIndex = -1 Then
            For i As Integer = 0 To GridView2.Rows.Count - 1
                GridView2.SelectedIndex = i
                If (GridView2.SelectedDataKey("ID") = AnswerId) Then
                    GridView2.SelectedIndex = i
                    Exit Sub
                End If
            Next
            GridView2.SelectedIndex = -1

        End If
    End Sub

    Protected Sub GridView2_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView2.RowCommand
        lblMessageErrorViewAnswer.Visible = False

        Dim connect As New SqlConnection
        Try
            Dim command As SqlCommand
            Dim userID As Integer

            Try

                connect.ConnectionString = LanvoLin.Connection.GetConnectionString()
                command = New SqlCommand
                With command
                    .Connection = connect
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Voice].[sp_Valid_IDAnswer]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", e.CommandArgument)
                    .Connection.Open()

                    userID = .ExecuteScalar

                    If Not userID = 0 Then
                        Select Case e.CommandName
                            Case "AnswerSetVisible"
                                .CommandType = CommandType.StoredProcedure
                                .CommandText = "[Voice].[sp_Set_Visible]"
                            Case "AnswerSetVisibleFalse"
                                .CommandType = CommandType.StoredProcedure
                                .CommandText = "[Voice].[sp_Set_VisibleFalse]"
                            Case "DeleteAnswer"
                                .CommandType = CommandType.StoredProcedure
                                .CommandText = "[Voice].[sp_Delete_Answer]"
                        End Select
                        .ExecuteNonQuery()
                    End If

                    connect.Close()

                    ' If the answer being deleted is the one open in the editor (SqlDataSource4's
                    ' ID), the editor is closed and the theme links come back. The editor closes
                    ' only when it is in Edit mode.
                    If Not GridView2.SelectedIndex = -1 AndAlso (e.CommandArgument = SqlDataSource4.SelectParameters("ID").DefaultValue And e.CommandName = "DeleteAnswer") Then
                        If DetailsView2.CurrentMode = DetailsViewMode.Edit Then

                            pnlEditAnswer.Visible = False
                            DetailsView2.ChangeMode(DetailsViewMode.ReadOnly)

                            lnkEditTheme.Visible = True
                            lblSplit2.Visible = lnkEditTheme.Visible
                            lnkAddAnswer.Visible = True
                            lblSplit3.Visible = lnkAddAnswer.Visible

                            lnkAddTheme.Visible = True
                            lblSplit1.Visible = lnkAddTheme.Visible


                        End If

                    End If
                    ' Both grids are rebound after any answer action, not just GridView2.
                    GridView1.DataBind()
                    GridView2.DataBind()
                End With
            Catch ex As Exception

                lblMessageErrorViewAnswer.Visible = True

                ' The error text is chosen by command name, as in the theme grid.
                Select Case e.CommandName
                    Case "AnswerSetVisible"
                        lblMessageErrorViewAnswer.Text = Resources.Resource.Admin_Voting_ErrorWhileMakingAnswerVisible & ex.Message
                        Debug.LogError(ex, sender, e)
                    Case "AnswerSetVisibleFalse"
                        lblMessageErrorViewAnswer.Text = Resources.Resource.Admin_Voting_ErrorWhileMakingAnswerHidden & ex.Message
                        Debug.LogError(ex, sender, e)
                    Case "DeleteAnswer"
                        lblMessageErrorViewAnswer.Text = Resources.Resource.Admin_Voting_ErrorWhileDeletingAnswer & ex.Message
                        Debug.LogError(ex, sender, e)
                End Select

            End Try
        Finally
            If connect IsNot Nothing AndAlso connect.State = ConnectionState.Open Then
                connect.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Opens the chosen answer in DetailsView2's Edit mode by pointing SqlDataSource4's ID at it.
    ''' That value is what the update and delete handlers later treat as the current answer. The
    ''' theme add and edit links are hidden while an answer is being edited.
    ''' </summary>
    Protected Sub GridView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView2.SelectedIndexChanged
        If Not GridView2.SelectedIndex = -1 Then
            pnlEditAnswer.Visible = True

            ' Leaving an add-answer form for an edit brings back the add-answer link that
            ' lnkAddAnswer_Click had hidden.
            If DetailsView2.CurrentMode = DetailsViewMode.Insert Then
                lnkAddAnswer.Visible = True
                lblSplit3.Visible = lnkAddAnswer.Visible
            End If

            lnkAddTheme.Visible = False
            lblSplit1.Visible = lnkAddTheme.Visible
            lnkEditTheme.Visible = False
            lblSplit2.Visible = lnkEditTheme.Visible


            lblHeadEditAnswer.Text = Resources.Resource.Admin_Voting_EditingAnswer
            SqlDataSource4.SelectParameters("ID").DefaultValue = GridView2.SelectedDataKey("ID")
            DetailsView2.ChangeMode(DetailsViewMode.Edit)
            DetailsView2.Focus()
        Else
            pnlEditAnswer.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Adds an answer to the theme selected in GridView1 through sp_Insert_Answer. The name must
    ''' not be empty, the vote count must be a number of 0 or more, and the sort value must be
    ''' numeric. Name, sort and count are sent as trimmed text. The Finally always cancels the
    ''' DetailsView insert.
    ''' </summary>
    Protected Sub DetailsView2_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView2.ItemInserting
        lblMessageErrorEditAnswer.Visible = False
        Dim connect As New SqlConnection
        Try
            Dim command As SqlCommand
            Try
                If String.IsNullOrEmpty(CType(DetailsView2.FindControl("txtInsertName"), TextBox).Text) Then
                    lblMessageErrorEditAnswer.Visible = True
                    lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_EnterName
                    e.Cancel = True
                    Return
                End If

                Dim txtCountVoice As TextBox = CType(DetailsView2.FindControl("txtInsertCountVoice"), TextBox)
                ' A count such as "3.5" passes IsNumeric, but Convert.ToInt32 throws and the Catch
                ' shows the general add-answer error.
                If Not IsNumeric(txtCountVoice.Text) OrElse Convert.ToInt32(txtCountVoice.Text) < 0 Then
                    lblMessageErrorEditAnswer.Visible = True
                    lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_EnterVoiceCount
                    e.Cancel = True
                    Return
                End If

                If Not IsNumeric(CType(DetailsView2.FindControl("txtInsertSort"), TextBox).Text) Then
                    lblMessageErrorEditAnswer.Visible = True
                    lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_EnterSorting
                    e.Cancel = True
                    Return
                End If

                connect.ConnectionString = LanvoLin.Connection.GetConnectionString()
                command = New SqlCommand
                With command
                    .Connection = connect
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Voice].[sp_Insert_Answer]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FKIDTheme", GridView1.SelectedDataKey("ID"))
                    .Parameters.AddWithValue("@Name", CType(DetailsView2.FindControl("txtInsertName"), TextBox).Text.Trim)
                    .Parameters.AddWithValue("@Sort", CType(DetailsView2.FindControl("txtInsertSort"), TextBox).Text.Trim)
                    .Parameters.AddWithValue("@CountVoice", CType(DetailsView2.FindControl("txtInsertCountVoice"), TextBox).Text.Trim)
                    .Parameters.AddWithValue("@IsVisible", CType(DetailsView2.FindControl("ckbInsertVisible"), CheckBox).Checked)
                    .Connection.Open()
                    .ExecuteNonQuery()
                    connect.Close()

                    ' Stays in Insert mode and resets the fields to an empty name with sort and
                    ' count at "0", ready for the next answer. Both grids are then refreshed.
                    DetailsView2.ChangeMode(DetailsViewMode.Insert)
                    DetailsView2.Focus()
                    CType(DetailsView2.FindControl("txtInsertName"), TextBox).Text = ""
                    CType(DetailsView2.FindControl("txtInsertSort"), TextBox).Text = "0"
                    CType(DetailsView2.FindControl("txtInsertCountVoice"), TextBox).Text = "0"

                    GridView1.DataBind()
                    GridView2.DataBind()
                End With
            Catch ex As Exception
                If connect IsNot Nothing AndAlso connect.State = ConnectionState.Open Then
                    connect.Close()
                End If
                lblMessageErrorEditAnswer.Visible = True
                lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_ErrorWhileAddingAnswer & ex.Message
                Debug.LogError(ex, sender, e)
            End Try
        Finally
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Saves the answer whose id is in SqlDataSource4's ID, set when the answer was selected. It
    ''' first checks with sp_Valid_IDAnswer that the answer still exists (a result above zero), and
    ''' otherwise shows the removed-answer message. The parent is taken again from GridView1's
    ''' selected key, and only GridView2 is rebound afterwards.
    ''' </summary>
    Protected Sub DetailsView2_ItemUpdating(ByVal sender As Object, ByVal e As DetailsViewUpdateEventArgs) Handles DetailsView2.ItemUpdating
        lblMessageErrorEditAnswer.Visible = False
        Dim connect As New SqlConnection
        Try
            Dim command As SqlCommand
            Dim userID As Integer

            Try
                If String.IsNullOrEmpty(CType(DetailsView2.FindControl("txtEditName"), TextBox).Text) Then
                    lblMessageErrorEditAnswer.Visible = True
                    lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_EnterName
                    e.Cancel = True
                    Return
                End If

                Dim txtCountVoice As TextBox = CType(DetailsView2.FindControl("txtEditCountVoice"), TextBox)
                If Not IsNumeric(txtCountVoice.Text) OrElse Convert.ToInt32(txtCountVoice.Text) < 0 Then
                    lblMessageErrorEditAnswer.Visible = True
                    lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_EnterVoiceCount
                    e.Cancel = True
                    Return
                End If

                If Not IsNumeric(CType(DetailsView2.FindControl("txtEditSort"), TextBox).Text) Then
                    lblMessageErrorEditAnswer.Visible = True
                    lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_EnterSorting
                    e.Cancel = True
                    Return
                End If

                connect.ConnectionString = LanvoLin.Connection.GetConnectionString()
                command = New SqlCommand
                With command
                    .Connection = connect
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Voice].[sp_Valid_IDAnswer]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", SqlDataSource4.SelectParameters("ID").DefaultValue)
                    .Connection.Open()
                    userID = .ExecuteScalar
                    If userID > 0 Then
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Voice].[sp_Update_Answer]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ID", SqlDataSource4.SelectParameters("ID").DefaultValue)
                        .Parameters.AddWithValue("@FKIDTheme", GridView1.SelectedDataKey("ID"))
                        .Parameters.AddWithValue("@Name", CType(DetailsView2.FindControl("txtEditName"), TextBox).Text.Trim)
                        .Parameters.AddWithValue("@Sort", CType(DetailsView2.FindControl("txtEditSort"), TextBox).Text.Trim)
                        .Parameters.AddWithValue("@CountVoice", CType(DetailsView2.FindControl("txtEditCountVoice"), TextBox).Text.Trim)
                        .Parameters.AddWithValue("@IsVisible", CType(DetailsView2.FindControl("ckbEditVisible"), CheckBox).Checked)
                        .ExecuteNonQuery()
                        connect.Close()

                        GridView2.DataBind()

                    Else
                        lblMessageErrorEditAnswer.Visible = True
                        lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_AnswerRemoved
                        .Connection.Close()

                    End If
                End With
            Catch ex As Exception
                If connect IsNot Nothing AndAlso connect.State = ConnectionState.Open Then
                    connect.Close()
                End If
                lblMessageErrorEditAnswer.Visible = True
                lblMessageErrorEditAnswer.Text = Resources.Resource.Admin_Voting_ErrorWhileAddingAnswer & ex.Message
                Debug.LogError(ex, sender, e)
            End Try
        Finally
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' On Cancel, closes the answer editor and clears the answer selection. The theme links return,
    ''' and add-answer and edit-theme are shown only when a theme is still selected.
    ''' </summary>
    Protected Sub DetailsView2_ModeChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewModeEventArgs) Handles DetailsView2.ModeChanging
        If e.CancelingEdit Then
            pnlEditAnswer.Visible = False
            lnkAddTheme.Visible = True
            lblSplit1.Visible = lnkAddTheme.Visible
            GridView2.SelectedIndex = -1
            If Not GridView1.SelectedIndex = -1 Then
                lnkAddAnswer.Visible = True
                lblSplit3.Visible = lnkAddAnswer.Visible
                lnkEditTheme.Visible = True
                lblSplit2.Visible = lnkEditTheme.Visible
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens an empty answer form for the selected theme and closes the theme editor, so only one
    ''' form is open at a time. The parent name label is filled in by DetailsView2_PreRender.
    ''' </summary>
    Protected Sub lnkAddAnswer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkAddAnswer.Click
        GridView2.SelectedIndex = -1
        lnkAddAnswer.Visible = False
        lblSplit3.Visible = lnkAddAnswer.Visible
        If Not GridView1.SelectedIndex = -1 Then
            lnkAddTheme.Visible = True
            lblSplit1.Visible = lnkAddTheme.Visible
            lnkEditTheme.Visible = True
            lblSplit2.Visible = lnkEditTheme.Visible
        End If

        pnlEditTheme.Visible = False
        pnlEditAnswer.Visible = True
        DetailsView2.ChangeMode(DetailsViewMode.Insert)
        lblHeadEditAnswer.Text = Resources.Resource.Admin_Voting_AddingAnswer
    End Sub

    ''' <summary>
    ''' In Insert mode, copies the third-cell text of the selected theme row into lblInsertParent on
    ''' every render. With no theme selected, Rows(-1) throws, and the error is only logged without
    ''' any message on the page.
    ''' </summary>
    Protected Sub DetailsView2_PreRender(ByVal sender As Object, ByVal e As EventArgs) Handles DetailsView2.PreRender
        Try
            If DetailsView2.CurrentMode = DetailsViewMode.Insert Then
                DirectCast(DetailsView2.FindControl("lblInsertParent"), Label).Text = GridView1.Rows(GridView1.SelectedIndex).Cells(2).Text
            End If
        Catch ex As Exception
            Debug.LogError(ex, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Each of the four data sources gets its connection string at Init, from the same provider the
    ''' hand-built commands use, so it is in place before any select runs.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource3_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource3.Init
        SqlDataSource3.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource4_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource4.Init
        SqlDataSource4.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub
End Class
