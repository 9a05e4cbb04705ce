' Administers a list of manually chosen best-selling products and the setting that decides whether
' that list or computed statistics are used. On first load the page reads the UseFakeBestSellers
' setting, sets the radio buttons to match and shows GridView2 only when the setting is true. The
' save button writes the CustomRadioButton state back to the same setting. Rows are edited through
' DetailsView1, whose handlers check the input and rebind GridView2 after each change. New entries
' are picked in a popup category and product tree: LinkButton1 fills the top level and sets a
' ViewState flag that both on-demand node population and the OK button read.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports LanvoLin
Imports LanvoLin.Core
Imports LanvoLin.Data

Namespace Admin
Partial Class Admin_Country
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Applies the site culture early in the page lifecycle, so the resource strings used below
    ''' resolve in that language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub


    ''' <summary>
    ''' Hides the message label. True also empties its text, while False leaves the old text in
    ''' place but unseen.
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
    ''' Shows an error, prefixed with a line break so it sits below the content above it.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" + messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' Clears any message kept in view state from an earlier postback, so only errors from
            ' this request are shown.
            msgErr(True)

            Me.Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_BestSellers_BestsellersList)

            ' The setting and radio state are read only on the first request. On postbacks the
            ' controls keep their view-state values, so an unsaved radio choice is not
            ' overwritten.
            If Not IsPostBack Then
                Dim UseFake As Boolean = False

                Using SQLdata As New SQLDataAccess()
                    SQLdata.cmd.CommandText = "SELECT [Value] FROM [Settings].[Settings] WHERE Name='UseFakeBestSellers'"
                    SQLdata.cmd.CommandType = CommandType.Text
                    SQLdata.cnOpen()
                    ' A missing row gives Nothing, which CBool turns into False. A value that
                    ' cannot be converted throws and is reported by the Catch below.
                    UseFake = CBool(SQLdata.cmd.ExecuteScalar())
                    SQLdata.cnClose()
                End Using

                GridView2.Visible = UseFake
                If UseFake Then
                    CustomRadioButton.Checked = True
                    StatRadioButton.Checked = False

                    GridView2.PageSize = LanvoLin.Settings.GetPageSize()
                    GridView2.DataBind()

                Else
                    CustomRadioButton.Checked = False
                    StatRadioButton.Checked = True
                    ' With statistics in use, the command links are hidden along with the grid.
                    commandLinksBlock.Visible = False
                End If
            End If

        Catch ex As Exception
            msgErr(ex.Message + " at Load")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try

    End Sub

    ''' <summary>
    ''' Checks a new row before the data source inserts it: both fields must be non-empty, and the
    ''' product id must match a row in Catalog.Product. Setting e.Cancel stops the insert and leaves
    ''' the entered values in the form.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        'check has productId been assigned a value... 
        If e.Values("ProductId") = "" Then
            msgErr(Resources.Resource.Admin_BestSellers_ProductIdAbsent)
            e.Cancel = True
            Return
        ElseIf e.Values("SortOrder") = "" Then
            msgErr(Resources.Resource.Admin_BestSellers_SortOrderAbsent)
            e.Cancel = True
            Return
        End If

        'does the product with the specified id even exist?    
        Try
            Using connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Dim command As SqlCommand = New SqlCommand("SELECT Count([ID]) AS COUNTID FROM [Catalog].[Product] WHERE ([ID] = @ProductId);")

                With command
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    ' The id is passed as a parameter, so its text is sent as a value rather than
                    ' spliced into the SQL.
                    .Parameters.AddWithValue("@ProductId", e.Values("ProductId"))
                    .Connection = connection
                End With

                connection.Open()
                Dim count As Integer = CInt(command.ExecuteScalar())
                ' COUNT returns 0 when no product has this id, for example an id typed for a
                ' product that was removed.
                If count = 0 Then
                    msgErr(Resources.Resource.Admin_BestSellers_ProductAbsent)
                    e.Cancel = True
                    connection.Close()
                    Return
                End If
                connection.Close()
            End Using
        Catch exp As Exception
            msgErr(exp.Message)
            LanvoLin.Core.Debug.LogError(exp, sender, e)
            ' Any database failure also cancels the insert, so no row is added without the product
            ' check.
            e.Cancel = True
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Unlike inserting, updating only checks for empty fields; the product id is not looked up.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating

        If e.NewValues("ProductId") = "" Then
            msgErr(Resources.Resource.Admin_BestSellers_ProductIdAbsent)
            e.Cancel = True
        ElseIf e.NewValues("SortOrder") = "" Then
            msgErr(Resources.Resource.Admin_BestSellers_SortOrderAbsent)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' After a delete the grid is refreshed and the form switches to insert mode, since the record
    ''' it showed no longer exists.
    ''' </summary>
    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridView2.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        GridView2.DataBind()
    End Sub

    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView2.DataBind()
        ' Returns to read-only so the saved values are displayed rather than left open for
        ' editing.
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub

    Protected Sub DetailsView1_Command(ByVal sender As Object, ByVal e As DetailsViewCommandEventArgs) Handles DetailsView1.ItemCommand

        ' Cancel hides the details form and its links and leaves only LinkButton1 showing, the
        ' same state LinkButton2_Click produces.
        Select Case e.CommandName
            Case "Cancel"
                LinkButton1.Visible = True
                lblSplit2.Visible = True
                DetailsView1.Visible = False
                lblSplit1.Visible = False
                LinkButton2.Visible = False
        End Select

    End Sub


    ''' <summary>
    ''' Selecting a grid row shows that row in DetailsView1 in read-only mode, with all command
    ''' links visible.
    ''' </summary>
    Protected Sub GridView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView2.SelectedIndexChanged

        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView1.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click

        ' Opens the product picker. A root node with value 0 is filled with top-level items, and
        ' clones of its children become the tree's first level.
        tree.Nodes.Clear()
        Dim node As New TreeNode

        node.Value = "0"

        LoadChildCategoriesAndProducts(node)
        For Each child As TreeNode In node.ChildNodes
            tree.Nodes.Add(CType(CType(child, ICloneable).Clone(), TreeNode))
        Next

        ' This flag makes tree_TreeNodePopulate load products as well as categories, and lets
        ' btnOkParent_Click insert the chosen product.
        ViewState("AddingRelatedProduct") = True
        mpeTree.Show()

        ' Clears the grid selection so no row stays selected while the popup is open.
        GridView2.SelectedIndex = -1
    End Sub

    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click

        LinkButton1.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False

    End Sub

    ''' <summary>
    ''' Handles both radio buttons. The grid and links follow CustomRadioButton for display only;
    ''' nothing is stored until SaveSettingsButton is clicked.
    ''' </summary>
    Protected Sub UseFakeBestSellers_CheckedChanged(sender As Object, e As System.EventArgs) Handles CustomRadioButton.CheckedChanged, StatRadioButton.CheckedChanged
        Dim UseFake As Boolean = False

        GridView2.Visible = CustomRadioButton.Checked
        DetailsView1.Visible = StatRadioButton.Checked And UseFake

        commandLinksBlock.Visible = CustomRadioButton.Checked

    End Sub

    ''' <summary>
    ''' Stores CustomRadioButton.Checked as the UseFakeBestSellers value, so the next first load of
    ''' the page starts in the same mode.
    ''' </summary>
    Protected Sub SaveSettingsButton_Clicked(sender As Object, e As System.EventArgs) Handles SaveSettingsButton.Click
        Try
            Dim strSQL As String
            Dim cmd As SqlCommand

            ' SqlCmd 
            strSQL = "UPDATE [Settings].[Settings] SET Value=@value WHERE Name='UseFakeBestSellers'"
            ' Соединение с БД 
            Using con As New SqlConnection(LanvoLin.Connection.GetConnectionString())
                'Создаем объект Command 
                cmd = New SqlCommand(strSQL)

                'Обьявляем параметры 
                With cmd
                    .CommandType = CommandType.Text
                    .Connection = con
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@value", CustomRadioButton.Checked)
                End With

                con.Open()
                ' Исполняем SQL -запрос 
                cmd.ExecuteNonQuery()
                ' Закрываем соединение 
                con.Close()
            End Using

            SaveSettingsStateLabel.Text = Resources.Resource.Admin_BestSellers_ChangesSaved
            SaveSettingsStateLabel.Visible = True
            ' The timer's tick handler later hides this confirmation again.
            SaveLabelTimer.Enabled = True

        Catch exp As Exception
            msgErr(exp.Message + " at UseFakeBestSellers_CheckedChanged")
            LanvoLin.Core.Debug.LogError(exp, sender, e)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Ends the confirmation shown after a save: disabling the timer makes it fire only once, then
    ''' the label is hidden.
    ''' </summary>
    Public Sub SaveLabelTimer_TickHandler(Of TEventArgs As EventArgs)(sender As Object, e As TEventArgs)
        SaveLabelTimer.Enabled = False
        SaveSettingsStateLabel.Visible = False
    End Sub

    ''' <summary>
    ''' Connection strings are set at Init so they are in place before the data sources run any
    ''' query.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub
    ''' <summary>
    ''' Adds one child per category or product under node. Categories are bold and disabled so that
    ''' only products can be picked. Items with children start collapsed and are filled later
    ''' through PopulateOnDemand; the rest are shown as expanded leaves.
    ''' </summary>
    Private Sub LoadChildCategoriesAndProducts(node As TreeNode)
        For Each item In CategoryService.GetChildCategoriesAndProducts(node.Value)
            Dim tn As New AsyncTreeNode()

            If item.Type = Catalog.CatalogItemType.Category Then
                tn.Bold = True
                tn.Enabled = False
            End If

            tn.NavigateUrl = "#"

            tn.Text = item.Name
            tn.Value = item.Id

            If item.ChildCount <> 0 Then
                tn.Expanded = False
                tn.PopulateOnDemand = True
            Else
                tn.Expanded = True
                tn.PopulateOnDemand = False
            End If
            node.ChildNodes.Add(tn)
        Next
    End Sub
    ''' <summary>
    ''' Category-only variant used when the flag is not set. Labels show the product count, for
    ''' example "Shoes (12)", and only HasChild decides on-demand loading.
    ''' </summary>
    Private Sub LoadChildCategories(ByVal nodes As TreeNodeCollection, ByVal parentId As String)
        For Each cat In CategoryService.GetChildCategories(parentId)
            Dim tn As TreeNode = New AsyncTreeNode()
            tn.Text = cat.Name & " (" & cat.ProductsCount & ")"
            tn.Value = cat.Id
            tn.NavigateUrl = "#"

            If (cat.HasChild) Then
                tn.Expanded = False
                tn.PopulateOnDemand = True
            Else
                tn.Expanded = True
                tn.PopulateOnDemand = False
            End If
            nodes.Add(tn)
        Next
    End Sub

    Protected Sub tree_TreeNodePopulate(ByVal sender As Object, _
        ByVal e As TreeNodeEventArgs) Handles tree.TreeNodePopulate

        ' CBool of a missing view-state entry is False, so unless LinkButton1 has run, only
        ' categories are loaded.
        If CBool(ViewState("AddingRelatedProduct")) Then
            LoadChildCategoriesAndProducts(e.Node)
        Else
            LoadChildCategories(e.Node.ChildNodes, e.Node.Value)
        End If

    End Sub

    ''' <summary>
    ''' Inserts the product chosen in the tree with sort order 0 and the server's current date, then
    ''' closes the popup and rebinds the grid.
    ''' </summary>
    Protected Sub btnOkParent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOkParent.Click

        Dim AddingRelatedProduct As Boolean = False

        Try
            ' A missing entry converts to False here, and any cast failure is ignored and leaves
            ' the flag False.
            AddingRelatedProduct = CType(ViewState("AddingRelatedProduct"), Boolean)
        Catch ex As Exception

        End Try

        If AddingRelatedProduct Then

            ' The selected value arrives as a request field. When it is empty nothing is inserted,
            ' but the popup still closes.
            If Request("TreeView_SelectedValue") = "" Then
            Else
                Dim connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Dim cmd As New SqlCommand
                Try
                    With cmd
                        .Connection = connection
                        .CommandType = CommandType.Text
                        .CommandText = "INSERT INTO Catalog.FakeBestSellers(ProductId, SortOrder, AddDate) VALUES (@ProductId, @SortOrder, GETDATE ( ))"

                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ProductId", Request("TreeView_SelectedValue"))
                        .Parameters.AddWithValue("@SortOrder", "0")
                        connection.Open()

                        .ExecuteNonQuery()
                        connection.Close()

                    End With
                Catch exp As Exception
                    ' The connection is not in a Using block, so it is closed here on failure
                    ' before the error is shown.
                    connection.Close()
                    msgErr(exp.Message)
                    LanvoLin.Core.Debug.LogError(exp, sender, e)
                End Try
            End If

        End If

        mpeTree.Hide()
        GridView2.DataBind()
    End Sub
End Class
End Namespace
