' Admin page for listing news items, filtering them by category, deleting them along with their
' picture files, and editing the news section's meta tags. On the first request it sizes and binds
' the grid, fills the category drop-down from SqlDataSource1 with a "not set" entry of value 0 at
' the top, and loads the stored meta values into the text boxes. The category filter rewrites
' SqlDataSource2's select command, and the delete handler reuses that filter to rebind the grid
' afterwards. Two link buttons switch a MultiView between the news list and the SEO form, whose
' save button writes the settings back.
Imports LanvoLin.Core

Imports System.Data.SqlClient
Imports System.IO
Imports System.Web.UI.WebControls


Partial Class NewsAdmin2
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture is set here because ASP.NET calls InitializeCulture before the controls are built,
    ''' so resource strings used later resolve in the chosen language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_NewsAdmin_Header)
            ' Controls are bound and filled only on the first request; on postbacks the view state
            ' keeps the grid, the list and the typed meta text, so rebinding here would discard
            ' the user's selection and edits.
            If Not IsPostBack Then
                GridView1.PageSize = LanvoLin.Settings.GetPageSize()
                GridView1.DataBind()
                ' The placeholder's value is "0", which DropDownList1_SelectedIndexChanged treats
                ' as all categories; inserting it after DataBind keeps it from being replaced by
                ' the bound items.
                Dim newItem = New ListItem(Resources.Resource.Admin_NewsAdmin_NotSet, CStr(0))
                With DropDownList1
                    .DataSource = SqlDataSource1
                    .DataBind()
                    .Items.Insert(0, newItem)
                    .SelectedIndex = 0
                End With

                'Load meta
                txtTitle.Text = LanvoLin.Settings.NewsMetaTitle
                txtMetaKeys.Text = LanvoLin.Settings.NewsMetaKeywords
                txtMetaDescription.Text = LanvoLin.Settings.NewsMetaDescription
            End If
        Catch exc As Exception
            ' The error is shown in lblError with the stage name appended, and it is also logged.
            msgErr(exc.Message + " at Load")
            Debug.LogError(exc, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' With True the label is hidden and its text emptied; with False it is only hidden.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The message is prefixed with a line break so it appears below whatever precedes the label.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" + messageText
    End Sub

    Private Function SplitPath(ByVal strPath As String) As String
        Dim str As String
        Dim strTemp As String
        strTemp = strPath.Substring(0, strPath.LastIndexOf("\"))
        str = strTemp
        Return str
    End Function

    ''' <summary>
    ''' Only the DeleteNews command is handled, and the command argument carries the news ID. The
    ''' picture name is read before the row is deleted, because afterwards the lookup would find
    ''' nothing.
    ''' </summary>
    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView1.RowCommand
        If (e.CommandName = "DeleteNews") Then
            Dim Photo As String = ""
            Dim thisConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString)
            Try
                Dim thisCommand As New SqlCommand
                With thisCommand
                    .Connection = thisConnection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Settings].[sp_GetScalarNewsPictureNameByID]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NewsID", e.CommandArgument)

                    thisConnection.Open()
                    ' A DBNull result means the news item has no picture, which leaves Photo empty
                    ' so that no file deletion is attempted.
                    If .ExecuteScalar IsNot DBNull.Value Then
                        Photo = CStr(.ExecuteScalar)
                    Else
                        Photo = ""
                    End If

                    .Parameters.Clear()
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Settings].[sp_DeleteNews]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NewsID", e.CommandArgument)
                    .ExecuteNonQuery()
                    thisConnection.Close()
                End With
                ' The file is removed only after the database delete has succeeded, so a failed
                ' delete leaves the picture in place. The path is the absolute news image folder
                ' joined with the stored file name.
                If Not (Photo = "") Then
                    If (File.Exists(FilePath.Images.GetImageNewsPathAbsolut() & Photo)) Then
                        File.Delete(FilePath.Images.GetImageNewsPathAbsolut() & Photo)
                    End If
                End If
                ' Rebinds the grid through the current category filter, so the deleted row
                ' disappears while the filter stays in effect; e is passed as Nothing, which that
                ' handler does not read.
                DropDownList1_SelectedIndexChanged(Me, Nothing)
            Catch exc As Exception
                msgErr(exc.Message + " at DeleteNews")
                Debug.LogError(exc, sender, e)
            Finally
                ' Closing the connection in Finally releases it even when a query throws before
                ' the close inside the With block.
                thisConnection.Close()
            End Try
        End If
    End Sub

    Protected Sub DropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DropDownList1.SelectedIndexChanged
        Dim dp As DropDownList
        Dim str As String
        dp = DropDownList1
        str = dp.SelectedValue

        ' Value "0" is the inserted "not set" item and lists every news item; any other value is a
        ' category ID.
        If str = CStr(0) Then
            SqlDataSource2.SelectCommandType = SqlDataSourceCommandType.Text
            SqlDataSource2.SelectCommand = "SELECT Settings.News.ShowOnMainPage, Settings.News.AddDate, Settings.News.Title, Settings.News.Picture, Settings.News.TextToPublication, Settings.News.TextToEmail, Settings.News.TextAnnotation, Settings.NewsCategory.Name, Settings.News.NewsID, Settings.NewsCategory.ID FROM Settings.News INNER JOIN Settings.NewsCategory ON Settings.News.NewsCategoryID = Settings.NewsCategory.ID ORDER BY Settings.News.AddDate DESC"
            GridView1.DataBind()
        Else
            SqlDataSource2.SelectCommandType = SqlDataSourceCommandType.Text
            ' Any earlier NewsCategoryID parameter is removed before the new one is added, so
            ' repeated filter changes do not create a duplicate named parameter.
            Dim oldCategoryParam As Parameter = SqlDataSource2.SelectParameters("NewsCategoryID")
            If oldCategoryParam IsNot Nothing Then SqlDataSource2.SelectParameters.Remove(oldCategoryParam)
            SqlDataSource2.SelectParameters.Add("NewsCategoryID", DropDownList1.SelectedValue)
            SqlDataSource2.SelectCommand = "SELECT Settings.News.ShowOnMainPage, Settings.News.AddDate, Settings.News.Title, Settings.News.Picture, Settings.News.TextToPublication, Settings.News.TextToEmail, Settings.News.TextAnnotation, Settings.NewsCategory.Name, Settings.News.NewsID, Settings.NewsCategory.ID FROM Settings.News INNER JOIN Settings.NewsCategory ON Settings.News.NewsCategoryID = Settings.NewsCategory.ID WHERE Settings.NewsCategory.ID = @NewsCategoryID ORDER BY Settings.News.AddDate DESC"
            GridView1.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Connection strings are assigned at Init so that both data sources have them before any
    ''' binding happens in Page_Load.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString
    End Sub
    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = LanvoLin.Connection.GetConnectionString
    End Sub


    Protected Sub lbSEO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbSEO.Click
        multiView.SetActiveView(viewSEO)
    End Sub

    Protected Sub lbNews_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbNews.Click
        multiView.SetActiveView(viewNews)
    End Sub

    ''' <summary>
    ''' lResult is hidden before saving and shown again only after all three settings are written,
    ''' so it appears only when every assignment has completed.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        lResult.Visible = False
        LanvoLin.Settings.NewsMetaTitle = txtTitle.Text
        LanvoLin.Settings.NewsMetaKeywords = txtMetaKeys.Text
        LanvoLin.Settings.NewsMetaDescription = txtMetaDescription.Text
        lResult.Visible = True
    End Sub
End Class
