' Runs an admin page that lists products in a paged, filterable grid and lets staff edit, select
' or remove their special offers. On the first request Page_Load builds a SqlPaging query and
' stores it in view state; each postback restores it and reads the posted row selection. Button
' handlers then change its filters, page index or sorting. Page_PreRender saves any inline grid
' edit, fetches the current page, marks selected rows and binds the grid, and on the first request
' or after a recount it also fills the category tree, whose child nodes load on demand.
Imports LanvoLin
Imports LanvoLin.Controls
Imports LanvoLin.Core
Imports LanvoLin.Data

Partial Class Admin_SpecialOffers
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' When False, Page_PreRender clears the grid's EditURL on every request.
    ''' </summary>
    Private ReadOnly __USE_PRODUCT_ASPX As Boolean = False
    ''' <summary>
    ''' Query builder created on the first request and kept in view state. Its field names are also
    ''' the keys that the filter and sorting handlers look up in _Paging.Fields.
    ''' </summary>
    Dim _Paging As SqlPaging
    ''' <summary>
    ''' Built from the posted SelectedIds on each postback and stays Nothing when nothing was
    ''' posted. Its Values hold the ticked product IDs as strings.
    ''' </summary>
    Dim _SelectionFilter As InSetFieldFilter
    ''' <summary>
    ''' True when the posted selection held the -1 marker. Values then lists the rows to leave out
    ''' of the selection, not the rows in it.
    ''' </summary>
    Dim _InverseSelection As Boolean = False
    Dim _Categories As IEnumerable(Of Category)
    Dim _Depth As Integer
    Dim _CPath As New List(Of String)
    Dim _Path As String()
    ''' <summary>
    ''' Set by the recount button so that Page_PreRender rebuilds the tree on a postback.
    ''' </summary>
    Dim _NeedLoadTree As Boolean = False

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Fetches every category once per request into _Categories, then keeps those whose
    ''' ParentCategoryId equals cId. Later calls reuse the cached list.
    ''' </summary>
    Private Function GetChildCategories(ByVal cId As String) As IEnumerable(Of Category)
        If _Categories Is Nothing Then
            _Categories = CategoryService.GetCategories
        End If
        Dim catList = (From d In _Categories Where d.ParentCategoryId.Equals(cId) Select d).ToArray
        Return catList
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1}", Settings.GetShopName, Resources.Resource.Admin_SpecialOffers_SpecialOffers)
        If Not IsPostBack Then
            _Paging = New SqlPaging
            ' The inner join keeps only products with an offer in offer list 6. The LEFT JOINs
            ' keep products with no SpecialOffer row or no photo, and only photos flagged Main are
            ' joined. The SpecialOfferID field's null filter below decides which products appear.
            _Paging.TableName = _
                "[Catalog].[Product] " & _
                    "INNER JOIN [Catalog].[Offer] " & _
                        "ON [Product].[ID] = [Offer].[ProductID] " & _
                            "AND [Offer].[OfferListID] = 6 " & _
                    "LEFT JOIN [Catalog].[SpecialOffer] " & _
                        "ON [Product].[ID] = [SpecialOffer].[ProductID] " & _
                    "LEFT JOIN [Catalog].[ProductPhoto] " & _
                        "ON [Product].[ID] = [ProductPhoto].[ProductID] " & _
                            "AND [Main] = 1"
            _Paging.ItemsPerPage = 10

            ' Each Name is used as a raw SQL select expression. "Path AS Photo" exposes the photo
            ' path under the column name Photo.
            Dim p As New Field
            p.Name = "Path AS Photo"
            _Paging.AddField(p)

            p = New Field
            p.Name = "ParentCategory"
            _Paging.AddField(p)

            p = New Field
            p.Name = "BriefDescription"
            _Paging.AddField(p)

            ' Qualified by table because the name is also the Fields key that btnFilter_Click uses
            ' for the selection filter.
            p = New Field
            p.Name = "[Product].[ID]"
            _Paging.AddField(p)

            p = New Field
            p.Name = "ArtNo"
            _Paging.AddField(p)

            p = New Field
            p.Name = "Name"
            _Paging.AddField(p)

            p = New Field
            p.Name = "Price"
            _Paging.AddField(p)

            p = New Field
            p.Name = "Amount"
            _Paging.AddField(p)

            p = New Field
            p.Name = "Enabled"
            _Paging.AddField(p)

            p = New Field
            p.Name = "DateModified"
            _Paging.AddField(p)

            ' The filter on this field acts on the LEFT JOINed SpecialOffer column.
            Dim f_IsSpecialOffer As New NullFieldFilter
            f_IsSpecialOffer.Null = False
            p = New Field
            p.Name = "SpecialOfferID"
            p.Filter = f_IsSpecialOffer
            _Paging.AddField(p)

            ' The default sort, ascending by sort order, matches the up-arrow header image set
            ' just below.
            p = New Field
            p.Name = "[Product].[SortOrder]"
            p.Sorting = Web.UI.WebControls.SortDirection.Ascending
            _Paging.AddField(p)

            ' The key "arrowSortOrder" follows the pattern grid_Sorting builds from the last
            ' bracketless part of a field name.
            grid.ChangeHeaderImageUrl("arrowSortOrder", "images/arrowup.gif")

            _Paging.ItemsPerPage = 10

            ' Both counters are 1-based and must agree. pn_SelectedPageChanged and linkGO_Click
            ' keep them in step later.
            pageNumberer.CurrentPageIndex = 1
            _Paging.CurrentPageIndex = 1

            ' The same object is stored, so changes that the event handlers make to _Paging before
            ' view state is saved carry over to the next postback.
            Me.ViewState("Paging") = _Paging

            ' The two repeaters are bound only on the first request.
            rSpecialOffers.DataSource = ProductService.GetSpecialOffers
            rSpecialOffers.DataBind()

            rBestSellers.DataSource = ProductService.GetBestSellers(Settings.UseFakeBestSellers)
            rBestSellers.DataBind()

        Else
            ' On postback the page size is taken from the rows-per-page dropdown every time, so it
            ' overrides the value of 10 set at first load.
            _Paging = CType(Me.ViewState("Paging"), SqlPaging)
            _Paging.ItemsPerPage = Convert.ToInt32(ddRowsPerPage.SelectedValue)

            If _Paging Is Nothing Then
                Throw New Exception("Paging lost")
            End If

            ' SelectedIds is a space-separated list of product IDs, and the token -1 switches to
            ' inverse mode. For example, "3 7 -1" gives Values {"3","7",Nothing} with
            ' IncludeValues False: every product except 3 and 7 is selected.
            Dim selectedIds As String = Request.Form("SelectedIds")
            Dim selectedIdsStrArr As String()
            selectedIdsStrArr = Nothing
            If selectedIds IsNot Nothing AndAlso selectedIds.Length > 0 Then
                selectedIds = selectedIds.Trim()
                Dim spl As String() = selectedIds.Split(New [Char]() {" "c})
                ' One slot per token. The slot of a -1 token stays Nothing.
                selectedIdsStrArr = New String((spl.Length - 1)) {}
                _SelectionFilter = New InSetFieldFilter
                _SelectionFilter.IncludeValues = True
                Dim inx As Integer = 0
                Dim len As Integer = selectedIdsStrArr.Length
                For i As Integer = 0 To len - 1
                    inx = Convert.ToInt32(spl(i))
                    If inx <> -1 Then
                        selectedIdsStrArr(i) = inx
                    Else
                        _SelectionFilter.IncludeValues = False
                        _InverseSelection = True
                    End If
                Next
                _SelectionFilter.Values = selectedIdsStrArr
            End If
        End If
    End Sub

    Protected Sub ibRecalculate_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ibRecalculate.Click
        CategoryService.RecalculateProductsCount()
        tree.Nodes.Clear()
        _NeedLoadTree = True
    End Sub

    Protected Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        ' ddSelect index 0 drops the selection filter, index 2 flips it to show the complement of
        ' the selection, and any other index keeps it as posted.
        If Not ddSelect.SelectedIndex = 0 Then
            ' With no row ticked nothing is posted: the selection is then the one empty value, which
            ' no product ID matches.
            If _SelectionFilter Is Nothing Then _SelectionFilter = New InSetFieldFilter With {.IncludeValues = True, .Values = {Nothing}}
            If ddSelect.SelectedIndex = 2 Then
                _SelectionFilter.IncludeValues = Not _SelectionFilter.IncludeValues
            End If
            _Paging.Fields("[Product].[ID]").Filter = _SelectionFilter
        Else
            _Paging.Fields("[Product].[ID]").Filter = Nothing
        End If

        ' Index 1 matches Enabled = "1" and index 2 matches "0".
        If Not ddlEnabled.SelectedIndex = 0 Then
            Dim ef As New EqualFieldFilter
            If ddlEnabled.SelectedIndex = 1 Then ef.Value = "1"
            If ddlEnabled.SelectedIndex = 2 Then ef.Value = "0"
            _Paging.Fields("Enabled").Filter = ef
        Else
            _Paging.Fields("Enabled").Filter = Nothing
        End If

        ' -1 means no bound. Text that fails Integer.Parse is ignored, so "10.5" or a typed -1
        ' leaves that end of the price range open.
        Dim fromPrice As Decimal = -1
        Dim toPrice As Decimal = -1
        If Not String.IsNullOrEmpty(txtPriceFrom.Text) Then
            Try
                fromPrice = Integer.Parse(txtPriceFrom.Text)
            Catch ex As Exception
            End Try
        End If
        If Not String.IsNullOrEmpty(txtPriceTo.Text) Then
            Try
                toPrice = Integer.Parse(txtPriceTo.Text)
            Catch ex As Exception
            End Try
        End If
        ' A bound is set only for a value that parsed. The filter is attached only when at least
        ' one bound exists, and clearing both boxes removes it.
        Dim rf_Price As New RangeFieldFilter
        If fromPrice <> -1 Then
            rf_Price.From = Convert.ToInt32(fromPrice)
        End If
        If toPrice <> -1 Then
            rf_Price.To = Convert.ToInt32(toPrice)
        End If
        If rf_Price.From IsNot Nothing OrElse rf_Price.To IsNot Nothing Then
            _Paging.Fields("Price").Filter = rf_Price
        Else
            _Paging.Fields("Price").Filter = Nothing
        End If

        ' Quantity and sort order use the nullable From/To bounds directly, so unparsable text
        ' leaves that bound unset.
        Dim rf_Qty As New RangeFieldFilter
        If Not String.IsNullOrEmpty(txtQtyFrom.Text) Then
            Try
                rf_Qty.From = Integer.Parse(txtQtyFrom.Text)
            Catch ex As Exception
            End Try
        End If
        If Not String.IsNullOrEmpty(txtQtyTo.Text) Then
            Try
                rf_Qty.To = Integer.Parse(txtQtyTo.Text)
            Catch ex As Exception
            End Try
        End If
        If rf_Qty.From IsNot Nothing OrElse rf_Qty.To IsNot Nothing Then
            _Paging.Fields("Amount").Filter = rf_Qty
        Else
            _Paging.Fields("Amount").Filter = Nothing
        End If

        Dim rf_SortOrder As New RangeFieldFilter
        If Not String.IsNullOrEmpty(txtSortOrderFrom.Text) Then
            Try
                rf_SortOrder.From = Integer.Parse(txtSortOrderFrom.Text)
            Catch ex As Exception
            End Try
        End If
        If Not String.IsNullOrEmpty(txtSortOrderTo.Text) Then
            Try
                rf_SortOrder.To = Integer.Parse(txtSortOrderTo.Text)
            Catch ex As Exception
            End Try
        End If
        If rf_SortOrder.From IsNot Nothing OrElse rf_SortOrder.To IsNot Nothing Then
            _Paging.Fields("[Product].[SortOrder]").Filter = rf_SortOrder
        Else
            _Paging.Fields("[Product].[SortOrder]").Filter = Nothing
        End If

        ' Article number and name are matched through CompareFieldFilter with the raw box text as
        ' the expression. An empty box removes the filter.
        If Not String.IsNullOrEmpty(txtArtNo.Text) Then
            Dim f As New CompareFieldFilter
            f.Expression = txtArtNo.Text
            _Paging.Fields("ArtNo").Filter = f
        Else
            _Paging.Fields("ArtNo").Filter = Nothing
        End If

        If Not String.IsNullOrEmpty(txtName.Text) Then
            Dim f As New CompareFieldFilter
            f.Expression = txtName.Text
            _Paging.Fields("Name").Filter = f
        Else
            _Paging.Fields("Name").Filter = Nothing
        End If

        ' The From date is moved to midnight and the To date to 23:59:59 plus 99 ms, so both named
        ' days are fully included. A date that fails to parse is ignored.
        Dim df As New DateTimeRangeFieldFilter
        Dim dateFrom As Date? = Nothing
        Dim dateTo As Date? = Nothing
        If Not String.IsNullOrEmpty(txtDateFrom.Text) Then
            Try
                dateFrom = DateTime.Parse(txtDateFrom.Text)
            Catch ex As Exception
            End Try

            If dateFrom IsNot Nothing Then
                df.From = New Date(CDate(dateFrom).Year, CDate(dateFrom).Month, CDate(dateFrom).Day, 0, 0, 0, 0)
            End If
        End If

        If Not String.IsNullOrEmpty(txtDateTo.Text) Then
            Try
                dateTo = DateTime.Parse(txtDateTo.Text)
            Catch ex As Exception
            End Try
            If dateTo IsNot Nothing Then
                df.To = New Date(CDate(dateTo).Year, CDate(dateTo).Month, CDate(dateTo).Day, 23, 59, 59, 99)
            End If
        End If

        If df.From IsNot Nothing OrElse df.To IsNot Nothing Then
            _Paging.Fields("DateModified").Filter = df
        Else
            _Paging.Fields("DateModified").Filter = Nothing
        End If

        ' Only the pager control goes back to page 1. If _Paging's page is past the end of the
        ' filtered result, Page_PreRender steps it back.
        pageNumberer.CurrentPageIndex = 1

    End Sub

    ''' <summary>
    ''' Runs the same filter rebuild from the current box values, then calls ChangeHeaderImageUrl
    ''' with Nothing for both arguments.
    ''' </summary>
    Protected Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click

        btnFilter_Click(sender, e)
        grid.ChangeHeaderImageUrl(Nothing, Nothing)
    End Sub

    Protected Sub bDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Copies the page the pager control reports into the query so that Page_PreRender fetches it.
    ''' </summary>
    Protected Sub pn_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        _Paging.CurrentPageIndex = pageNumberer.CurrentPageIndex
    End Sub

    ''' <summary>
    ''' Text that fails to parse becomes -1. Any number outside 1..PageCount is ignored, so with 4
    ''' pages "7" leaves the page unchanged.
    ''' </summary>
    Protected Sub linkGO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Dim newPageNum As Integer
        Try
            newPageNum = Integer.Parse(txtPageNum.Text)
        Catch ex As Exception
            newPageNum = -1
        End Try
        If (newPageNum >= 1 AndAlso newPageNum <= _Paging.PageCount) Then
            pageNumberer.CurrentPageIndex = newPageNum
            _Paging.CurrentPageIndex = newPageNum
        End If
    End Sub

    ''' <summary>
    ''' Runs after all event handlers, so the data fetched here reflects the filters, sorting and
    ''' page they set.
    ''' </summary>
    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender

        If grid.UpdatedRow IsNot Nothing Then

            ' The product is loaded with the offer list kept in session, and only its first offer
            ' gets the new price and amount.
            Dim product As Product = ProductService.GetProductById(grid.UpdatedRow("Id"), Session("OfferListID"))

            product.Name = grid.UpdatedRow("Name")
            product.ArtNo = grid.UpdatedRow("ArtNo")

            ' -1 marks an unparsable price and leaves the stored price unchanged.
            Dim newPrice As Decimal = -1
            Try
                newPrice = Decimal.Parse(grid.UpdatedRow("Price"))
            Catch ex As Exception
            End Try
            If newPrice <> -1 Then
                product.Offers(0).Price = newPrice
            End If

            ' A -2 sentinel, so an entered amount of -1 is still saved, while text that fails
            ' Integer.Parse leaves the amount unchanged.
            Dim newQty As Decimal = -2
            Try
                newQty = Integer.Parse(grid.UpdatedRow("Amount"))
            Catch ex As Exception
            End Try
            If newQty <> -2 Then
                product.Offers(0).Amount = Convert.ToInt32(newQty)
            End If

            ' Boolean.Parse accepts only "True" or "False" text, ignoring case and surrounding
            ' spaces.
            product.Enabled = Boolean.Parse(grid.UpdatedRow("Enabled"))

            ' Stays Nothing when parsing fails, so the sort order is then left as it was.
            Dim newSortOrder As Integer?
            Try
                newSortOrder = Integer.Parse(grid.UpdatedRow("SortOrder"))
            Catch ex As Exception
            End Try

            If newSortOrder IsNot Nothing Then
                product.SortOrder = CType(newSortOrder, Integer)
            End If

            ProductService.UpdateProductById(product)
        End If

        Dim dt As DataTable = _Paging.PageItems

        ' Steps back one page at a time while the current page is empty. For example, on page 5
        ' after a filter that leaves 2 pages, the query tries pages 4 and 3, then stops at 2.
        While dt.Rows.Count < 1 And _Paging.CurrentPageIndex > 1
            _Paging.CurrentPageIndex -= 1
            dt = _Paging.PageItems
        End While

        ' Every row starts with IsSelected set to _InverseSelection. Rows whose ID is in the
        ' selection values are then set to the opposite, so in inverse mode all rows except those
        ' listed show as ticked.
        Dim isSelDataColumn As DataColumn = New DataColumn("IsSelected", GetType(Boolean))
        isSelDataColumn.DefaultValue = _InverseSelection
        dt.Columns.Add(isSelDataColumn)

        If _SelectionFilter IsNot Nothing AndAlso _SelectionFilter.Values IsNot Nothing Then
            For i As Integer = 0 To dt.Rows.Count - 1
                If Array.Exists(Of String)(_SelectionFilter.Values, Function(c) c = dt.Rows(i)("ID")) Then
                    dt.Rows(i)("IsSelected") = Not _InverseSelection
                End If
            Next
        End If

        ' Hides the page-jump control when the result is empty.
        If dt.Rows.Count < 1 Then
            goToPage.Visible = False
        End If

        If Not __USE_PRODUCT_ASPX Then
            grid.EditURL = Nothing
        End If

        ' The tree is built on the first request, and on a postback only after a recount cleared
        ' it. Otherwise the TreeView keeps its own nodes between postbacks.
        If Not Page.IsPostBack OrElse _NeedLoadTree Then
            ibRecalculate.Attributes.Add("onmouseover", _
                    "this.src='images/broundarrow.gif';Tip('" + _
                    Resources.Resource.Admin_MasterPageAdminCatalog_Recalculate + _
                    "');")
            _Depth = 0
            LoadRootCategories(tree.Nodes)
        End If

        grid.DataSource = dt
        grid.DataBind()

        ' The client click passes the typed page number to CreateHistory before the postback.
        btnGo.OnClientClick = "CreateHistory(document.getElementById('" & txtPageNum.ClientID & "').value)"

        pageNumberer.PageCount = _Paging.PageCount
        lblFound.Text = _Paging.TotalRowsCount.ToString
    End Sub

    ''' <summary>
    ''' Reverses the clicked field's direction (Ascending becomes Descending, anything else becomes
    ''' Ascending) and clears sorting on every other field, so only one sort key is active.
    ''' </summary>
    Protected Sub grid_Sorting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewSortEventArgs) Handles grid.Sorting
        Dim f As Field = _Paging.Fields(e.SortExpression)
        Dim dir = If(f.Sorting = SortDirection.Ascending, SortDirection.Descending, SortDirection.Ascending)
        For Each other In _Paging.Fields.Values
            other.Sorting = Nothing
        Next
        f.Sorting = dir
        ' The header image key is "arrow" plus the last dotted part of the field name with
        ' brackets trimmed, so "[Product].[SortOrder]" gives "arrowSortOrder".
        grid.ChangeHeaderImageUrl("arrow" & f.Name.Split("."c).Last().Trim("["c, "]"c), If(dir = SortDirection.Ascending, "images/arrowup.gif", "images/arrowdown.gif"))
    End Sub

    Protected Sub grid_RowDeleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeleteEventArgs) Handles grid.RowDeleting
        ' Removes only the product's special offer, using the Id value of the deleted grid row.
        ProductService.DeleteFromSpecialOffer(e.Values("Id"))
    End Sub


    Protected Sub lbDeleteSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbDeleteSelected.Click
        ' With no row ticked nothing is posted and nothing is deleted.
        If _SelectionFilter Is Nothing Then Return
        ' In normal mode each selected ID is looked up in offer list 6 and that product's Id is
        ' removed. In inverse mode every current special offer whose ID is not in Values is
        ' removed instead.
        If Not _InverseSelection Then
            Dim id As Integer
            For Each id In _SelectionFilter.Values
                ProductService.DeleteFromSpecialOffer(ProductService.GetProductById(id, 6).Id)
            Next
        Else
            For Each dr As DataRow In ProductService.GetSpecialOffers.Rows
                If Not _SelectionFilter.Values.Contains(CStr(dr("ID"))) Then
                    ProductService.DeleteFromSpecialOffer(dr("ID"))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the top-level categories (parent "0") with their product counts. Categories with
    ''' children stay collapsed and load their children on demand, while leaf nodes are marked
    ''' expanded.
    ''' </summary>
    Private Sub LoadRootCategories(ByVal treeNodeCollection As System.Web.UI.WebControls.TreeNodeCollection)
        For Each category In CategoryService.GetChildCategories("0")
            Dim node As New ButtonTreeNode
            node.Text = String.Concat(category.Name, " (", CStr(category.ProductsCount), ")")
            node.Value = category.Id
            node.NavigateUrl = "Catalog.aspx?CategoryID=" & category.Id
            node.TreeView = tree
            If category.HasChild Then
                node.Expanded = False
                node.PopulateOnDemand = True
            Else
                node.Expanded = True
                node.PopulateOnDemand = False
            End If
            treeNodeCollection.Add(node)
        Next
    End Sub

    ''' <summary>
    ''' Builds the same kind of nodes as LoadRootCategories, for the children of the node's category
    ''' ID, and adds them under that node.
    ''' </summary>
    Private Sub LoadChildCategories(ByVal node As System.Web.UI.WebControls.TreeNode)
        For Each category In CategoryService.GetChildCategories(node.Value)
            Dim CustomNode = New ButtonTreeNode
            CustomNode.Text = String.Concat(category.Name, " (", CStr(category.ProductsCount), ")")
            CustomNode.Value = category.Id
            CustomNode.NavigateUrl = "Catalog.aspx?CategoryID=" & category.Id
            CustomNode.TreeView = tree
            If category.HasChild Then
                CustomNode.Expanded = False
                CustomNode.PopulateOnDemand = True
            Else
                CustomNode.Expanded = True
                CustomNode.PopulateOnDemand = False
            End If
            node.ChildNodes.Add(CustomNode)
        Next
    End Sub

    ''' <summary>
    ''' Raised by the TreeView when a collapsed node with PopulateOnDemand is expanded.
    ''' </summary>
    Protected Sub tree_TreeNodePopulate(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.TreeNodeEventArgs) Handles tree.TreeNodePopulate
        LoadChildCategories(e.Node)
    End Sub

End Class
