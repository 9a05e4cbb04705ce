' Drives an advanced product search page: Page_Load reads the search criteria from the query
' string, fills the form controls and calls Find only when at least one criterion is present. Find
' passes name, category, article number, price range and paging values to the stored procedure
' [Catalog].[sp_AdvancedSearch] and binds the rows to the product view control. The search button
' does not query directly; it rewrites the query string and redirects, so every search is served
' by Page_Load. ViewState keeps the first product number and total count between requests, while
' the session supplies the offer list, currencies, page size and basket.
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Linq

Public Partial Class Default2
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs before Load, so Decimal.Parse in Find and Page_Load and the ToString calls on prices
    ''' use the culture chosen here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub


    Protected Sub ThaiRating_Changed(ByVal sender As Object, ByVal e As AjaxControlToolkit.RatingEventArgs)

    End Sub

#Region "Render"
    ''' <summary>
    ''' Builds the product image link for a result row, and returns an empty string for the
    ''' placeholder photo so that no image is shown.
    ''' </summary>
    Public Function renderPicruteTag(ByVal strProductID As String, ByVal strName As String, ByVal strPhoto As String) As String
        Dim strPicruteTemplate As String = ""
        Dim strPicruteTag As String = ""

        ' Any photo value that contains "http" is used as the image source unchanged, and it is
        ' also the alt text. Other names get the product image folder path put in front, and the
        ' product name becomes the alt text.
        If strPhoto.Contains("http") Then
            strPicruteTemplate = "<a href=""Details.aspx?ProductID={0}"" title=""{1}""><img border=""0"" src=""{2}"" alt=""{2}"" /></a><br/>"
            strPicruteTag = String.Format(strPicruteTemplate, strProductID, strName, strPhoto)
        ElseIf strPhoto = "no_photo.jpg" Then
            strPicruteTag = ""
        Else
            strPicruteTemplate = "<a href=""Details.aspx?ProductID={0}"" title=""{1}""><img border=""0"" src=""{2}{3}"" alt=""{1}""  /></a><br/>"
            strPicruteTag = String.Format(strPicruteTemplate, strProductID, strName, LanvoLin.Core.FilePath.Images.GetImageProductPath(False), strPhoto)
        End If

        Return strPicruteTag
    End Function

    ''' <summary>
    ''' A discount of 0 gives a single price span. A non-zero discount shows the undiscounted price,
    ''' the discounted price and a label with the percent; for example, 15 ends with the discount
    ''' label followed by "15%".
    ''' </summary>
    Public Function renderPriceTag(ByVal dblPrice As Double, ByVal dblDiscount As Double, ByVal CurrentCurrencyCode As String) As String
        Dim strPriceTagTemplate As String = ""
        ' Price with the discount applied. In the discount branch, a second call with discount 0
        ' supplies the old price to show next to it.
        Dim strPriceWithVAT As String = LanvoLin.Catalog.GetStringPrice(dblPrice, 1, CurrentCurrencyCode, dblDiscount)

        Dim strPriceTag As String = ""

        If dblDiscount = 0 Then
            strPriceTagTemplate = "<span style='font-size: 14px;' class='price'>{0}</span><br />"
            strPriceTag = String.Format(strPriceTagTemplate, strPriceWithVAT)
        Else
            Dim strPriceTemplate As String = "<span class=""OldPrice"">{0}</span><br />" & _
                                             "<span class=""PriceWithDiscount"">{1}</span><br />" & _
                                             "<div class=""Discount"">{2} {3}%</div>"

            strPriceTag = String.Format(strPriceTemplate, _
                                    LanvoLin.Catalog.GetStringPrice(dblPrice, 1, CurrentCurrencyCode, 0), _
                                    strPriceWithVAT, _
                                    Resources.Resource.Client_Catalog_Discount, dblDiscount)
        End If

        Return strPriceTag
    End Function

#End Region

    ''' <summary>
    ''' Runs one search page for the current form values and binds the results. Page_Load and
    ''' OnCurrencyChanged call it; it reads its paging position from ViewState, so Page_Load must
    ''' set CurrenctProductNumber first.
    ''' </summary>
    Private Sub Find()
        Dim rate As Decimal
        Dim connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim command As New SqlClient.SqlCommand

        Dim _Name As String = txtName.Text
        Dim dataTable As DataTable
        Dim stockString As String = Nothing
        ' -1 marks "no bound". Empty or unparsable price text leaves it in place, and a typed
        ' value of exactly -1 is treated the same way.
        Dim expPriceFrom As Decimal = -1
        Dim expPriceTo As Decimal = -1
        Try
            If Not System.String.IsNullOrEmpty(txtPriceFrom.Text) Then
                expPriceFrom = Decimal.Parse(txtPriceFrom.Text)
            End If
        Catch ex As Exception
        End Try

        Try
            If Not System.String.IsNullOrEmpty(txtPriceTo.Text) Then
                expPriceTo = Decimal.Parse(txtPriceTo.Text)
            End If
        Catch ex As Exception
        End Try

        Try
            If Not System.String.IsNullOrEmpty(txtStockNumber.Text) Then
                stockString = txtStockNumber.Text
            End If
        Catch ex As Exception
        End Try

        dataTable = New DataTable()

        Try
            With command
                .Connection = connection
                .CommandText = "[Catalog].[sp_AdvancedSearch]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@Name", _Name)
                ' The offer list from the session narrows the search to what this visitor's price
                ' list includes.
                .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                .Parameters.AddWithValue("@CategoryId", ddlCategory.SelectedValue)
                '###########################
                '### Convert price to usd
                '###########################


                For Each currencyRow As Currency.CurrencyRow In Session("Currency")
                    ' The entered prices are in the visitor's current currency. The value of the
                    ' row whose ISO3 code matches is used as a multiplier to bring them to the
                    ' stored currency; if several rows match, the last one wins.
                    If currencyRow.CurrencyISO3 = Session("CurrentCurrency") Then
                        rate = currencyRow.CurrencyValue
                    End If
                Next

                '################################################
                '#### Add parameters price from and price to to SP
                '################################################
                If Not (expPriceFrom = -1) Then
                    ' A bound that is absent goes to the procedure as DBNull, so that side of the
                    ' range stays open.
                    .Parameters.AddWithValue("@PriceFrom", expPriceFrom * rate)
                Else
                    .Parameters.AddWithValue("@PriceFrom", DBNull.Value)
                End If

                If Not (expPriceTo = -1) Then
                    .Parameters.AddWithValue("@PriceTo", expPriceTo * rate)
                Else
                    .Parameters.AddWithValue("@PriceTo", DBNull.Value)
                End If


                If stockString IsNot Nothing Then
                    .Parameters.AddWithValue("@ArtNo", stockString)
                Else
                    .Parameters.AddWithValue("@ArtNo", DBNull.Value)
                End If

                ' Paging is done in the procedure: it gets the number of the first product to
                ' return and the page size.
                .Parameters.AddWithValue("@productNum", ViewState.Item("CurrenctProductNumber"))
                .Parameters.AddWithValue("@productPerPage", Session("ProductsPerPage"))


                ' The procedure's return value carries the total count of matching products, not
                ' only the rows returned for this page.
                command.Parameters.Add("RETURN_VALUE", SqlDbType.Int).Direction = ParameterDirection.ReturnValue

                connection.Open()
                Dim adapter As New SqlClient.SqlDataAdapter(command)
                adapter.Fill(dataTable)
                ViewState.Item("TotalProductsInCategory") = CInt(command.Parameters("RETURN_VALUE").Value)
                ' The page count rounds up; for example, 45 matches with 20 per page gives 45/20 =
                ' 2.25, so 3 pages.
                pageNumberer.PageCount = Math.Ceiling(ViewState.Item("TotalProductsInCategory") / Session("ProductsPerPage"))
            End With

            connection.Close()

            If ViewState.Item("TotalProductsInCategory") = "0" Then
                lblNotFound.Visible = True
            Else
                lblNotFound.Visible = False
                h1Results.Visible = True
            End If
        Catch ex As Exception
            connection.Close()
            msgErr(ex.Message & " at Find part 1")
            LanvoLin.Core.Debug.LogError(ex, True)
            Exit Sub
        Finally
            connection.Close()
        End Try

        Dim viewMode As UserControls_ProductView.ProductViewMode = LanvoLin.Settings.GetDefaultSearchView()
        ' A missing or non-numeric "v" parameter throws, and the catch keeps the default search
        ' view.
        Try
            viewMode = Integer.Parse(Request("v"))
        Catch ex As Exception
        End Try
        vProducts.ViewMode = viewMode

        vProducts.DataSource = dataTable
        vProducts.DataBind()
    End Sub

    ''' <summary>
    ''' True only when view switching is enabled in settings and the last bind had at least one row.
    ''' The data source is set only by Find, so the value is false when no search ran.
    ''' </summary>
    Protected Function IsShowChangeViewPanel() As Boolean
        Return LanvoLin.Settings.GetIsEnabledSearchViewChange() AndAlso vProducts.DataSource IsNot Nothing AndAlso DirectCast(vProducts.DataSource, DataTable).Rows.Count > 0
    End Function

    ''' <summary>
    ''' Returns whether the error label is visible; DataList_ItemCommand uses it to learn whether
    ''' adding to the basket reported an error.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return lblError.Visible
    End Function

    ''' <summary>
    ''' Handles the add-to-basket button of a result item. It does nothing unless the command is
    ''' AddProduct and the quantity box holds a whole number greater than zero.
    ''' </summary>
    Protected Sub DataList_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs)
        Dim qty As Integer = -1

        If e.CommandName <> "AddProduct" OrElse
           Not Integer.TryParse(CType(e.Item.FindControl("txtProductAmount"), TextBox).Text, qty) OrElse
           qty <= 0 Then
            Exit Sub
        End If

        Try
            ' Products with required custom options cannot be added from the list, so the visitor
            ' is sent to the details page to pick them first.
            If LanvoLin.Core.CustomOptionsService.DoesProductHaveRequiredCustomOptions(e.CommandArgument.ToString) Then
                Response.Redirect("Details.aspx?ProductID=" & e.CommandArgument.ToString)
            End If

            Dim cart As New LanvoLin.ShoppingCart(CType(Session("Basket"), Basket.BasketDataTable))
            Dim ExternalId As Integer = -1
            ' The quantity text was already validated by TryParse above, so CInt here gets a
            ' positive integer.
            ExternalId = cart.AddProduct(e.CommandArgument.ToString, CInt(CType(e.Item.FindControl("txtProductAmount"), TextBox).Text), Session("OfferListID"), Session("GroupDiscount"))

            ' Update the element of basket table if user is logined in the shop.
            If Session("Customer") IsNot Nothing Then
                cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, e.CommandArgument.ToString, ExternalId)
            End If
        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            msgErr(ex.Message & " at AddItemImage")
            LanvoLin.Core.Debug.LogError(ex, source, e)
        End Try

        ' Runs after both success and a logged error, so the master page's basket summary always
        ' reflects the cart.
        Master.UpdateBasket()

        ' Redirect to the basket when user clicked the "To ShoppingCart" button if there is not any error.
        If Not msgErr() Then
            ' Stores the search URL before going to the basket, so the basket page can link back
            ' to these results.
            Session.Add("UserCameFromURL", Page.Request.Url.OriginalString)
            Page.Response.Redirect("ShoppingCart.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Shows the message in the error label. Setting Visible is what the parameterless msgErr
    ''' reports afterwards.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Init(sender As Object, e As EventArgs) Handles Me.Init
        ' Subscribed during Init so the handler is in place before control events are raised later
        ' in the lifecycle; a currency change then reruns the search with the new rate.
        AddHandler Master.CurrencyChanged, AddressOf OnCurrencyChanged
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Criteria are read from the query string only on the first request. Postbacks keep the
        ' control values and results through view state.
        If Not IsPostBack Then
            ' Lists only top-level categories (children of "0") that contain products.
            For Each oCategory As LanvoLin.Data.Category In LanvoLin.Core.CategoryService.GetChildCategories("0")
                If oCategory.ProductsCount > 0 Then
                    Dim li As New ListItem()
                    li.Text = oCategory.Name
                    li.Value = oCategory.Id
                    ddlCategory.Items.Add(li)
                End If
            Next

            ViewState.Add("CurrenctProductNumber", 1)
            ViewState.Add("TotalProductsInCategory", 0)

            If Not System.String.IsNullOrEmpty(Page.Request("Page")) Then
                Dim currentPage As Integer
                If Not Integer.TryParse(Request("Page"), currentPage) Then currentPage = 1
                ' Converts the page number into the position of its first product; for example,
                ' page 3 with 20 per page gives (3 - 1) * 20 + 1 = 41. Text that does not parse
                ' counts as page 1.
                ViewState.Item("CurrenctProductNumber") = ((currentPage - 1) * Session("ProductsPerPage")) + 1
                pageNumberer.CurrentPageIndex = currentPage
            Else
                pageNumberer.CurrentPageIndex = 1
                ViewState.Item("CurrenctProductNumber") = 1
            End If

            Dim needSearch As Boolean = False

            If Not System.String.IsNullOrEmpty(Page.Request("Name")) Then
                txtName.Text = Page.Request("Name")
                needSearch = True
            End If

            ' The search still runs when the category id is not in the list; the dropdown then
            ' keeps its default selection.
            If Not System.String.IsNullOrEmpty(Page.Request("CategoryID")) Then
                If ddlCategory.Items.FindByValue(Page.Request("CategoryID")) IsNot Nothing Then
                    ddlCategory.SelectedValue = Page.Request("CategoryID")
                End If
                needSearch = True
            End If

            If Not System.String.IsNullOrEmpty(Page.Request("StockNum")) Then
                txtStockNumber.Text = Page.Request("StockNum")
                needSearch = True
            End If

            If Not System.String.IsNullOrEmpty(Page.Request("PriceFrom")) Then
                ' A price that does not parse stays -1. It is then neither copied into the box nor
                ' able to trigger a search by itself.
                Dim exepprice As Decimal = -1

                Try
                    If Not System.String.IsNullOrEmpty(Page.Request("PriceFrom")) Then
                        exepprice = Decimal.Parse(Page.Request("PriceFrom"))
                    End If
                Catch ex As Exception
                End Try

                If Not (exepprice = -1) Then
                    txtPriceFrom.Text = exepprice.ToString()
                    needSearch = True
                End If
            End If

            If Not System.String.IsNullOrEmpty(Page.Request("PriceTo")) Then
                Dim exepprice As Decimal = -1

                Try
                    If Not System.String.IsNullOrEmpty(Page.Request("PriceTo")) Then
                        exepprice = Decimal.Parse(Page.Request("PriceTo"))
                    End If
                Catch ex As Exception
                End Try
                If Not (exepprice = -1) Then
                    txtPriceTo.Text = exepprice.ToString()
                    needSearch = True
                End If
            End If

            ' With no criteria in the URL, the page shows only the empty form and no query is run.
            If (needSearch) Then
                Find()
            End If
        End If
        ' The focus call and the meta tags below run on every request, postbacks included.
        txtName.Focus()

        ' Set the Meta info
        Dim objMetaInfo As LanvoLin.Data.MetaInfo = LanvoLin.Helpers.Helper.GetPageMetaInfo(Nothing)
        Header.Title = objMetaInfo.Title
        Dim hmDescription As New System.Web.UI.HtmlControls.HtmlMeta
        hmDescription.Name = "Keywords"
        hmDescription.Content = objMetaInfo.MetaKeywords
        Header.Controls.Add(hmDescription)
        hmDescription = New System.Web.UI.HtmlControls.HtmlMeta
        hmDescription.Name = "Description"
        hmDescription.Content = objMetaInfo.MetaDescription
        Header.Controls.Add(hmDescription)
    End Sub

    Private Sub OnCurrencyChanged(sender As Object, e As EventArgs)
        Find()
    End Sub

    ''' <summary>
    ''' Spaces are removed, the last dot or comma is the decimal separator and any other is a
    ''' group separator, e.g. "1 234,50" and "1,234.50" both give 1234.50. Throws when no
    ''' number is left.
    ''' </summary>
    Private Shared Function ParsePrice(ByVal text As String) As Decimal
        Dim priceText As String = text.Replace(" ", String.Empty)
        Dim sepIndex As Integer = Math.Max(priceText.LastIndexOf("."c), priceText.LastIndexOf(","c))
        ' With only one separator, that separator is the decimal point: "1.234" gives 1.234, not
        ' 1234.
        If sepIndex >= 0 Then priceText = priceText.Substring(0, sepIndex).Replace(".", String.Empty).Replace(",", String.Empty) & "." & priceText.Substring(sepIndex + 1)
        Return Decimal.Parse(priceText, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Turns the form into query parameters and redirects to the same page, so Page_Load runs the
    ''' search. Results therefore have a URL that can be bookmarked or reloaded.
    ''' </summary>
    Protected Sub btnFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click
        Dim s As String = Request.Url.Query
        s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "Name", txtName.Text)
        ' Clearing Page makes a new search start on the first page of results.
        s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "Page", "") ' to search on the first page

        ' The "All" entry clears CategoryID, so the search is not limited to a category.
        If ddlCategory.SelectedValue <> "All" Then
            s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "CategoryID", ddlCategory.SelectedValue)
        Else
            s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "CategoryID", "")
        End If

        s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "StockNum", txtStockNumber.Text)

        Dim exepprice As Decimal = -1
        If Not System.String.IsNullOrEmpty(txtPriceFrom.Text) Then
            Try
                ' ParsePrice accepts both dot and comma decimals, and the parsed value is written
                ' back with ToString for Page_Load to read.
                exepprice = ParsePrice(txtPriceFrom.Text)
            Catch ex As Exception
            End Try
            If Not (exepprice = -1) Then
                s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "PriceFrom", exepprice.ToString())
            End If
        Else
            s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "PriceFrom", "")
        End If

        If Not System.String.IsNullOrEmpty(txtPriceTo.Text) Then
            Dim exepricet As Decimal = -1
            Try
                exepricet = ParsePrice(txtPriceTo.Text)
            Catch ex As Exception
            End Try
            If Not (exepricet = -1) Then
                s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "PriceTo", exepricet.ToString())
            End If
        Else
            s = LanvoLin.Helpers.Helper.ChangeQueryParam(s, "PriceTo", "")
        End If

        Response.Redirect(Request.Url.AbsolutePath + s)
    End Sub

    ''' <summary>
    ''' Re-executes the page with "v" set to this view mode through Server.Transfer. The browser
    ''' makes no new request, and Find and renderTips read the mode from "v".
    ''' </summary>
    Protected Sub ibTiles_Click(sender As Object, e As ImageClickEventArgs) Handles ibTiles.Click
        Server.Transfer(Request.Url.AbsolutePath + LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "v", CInt(UserControls_ProductView.ProductViewMode.Tiles).ToString()))
    End Sub

    Protected Sub ibList_Click(sender As Object, e As ImageClickEventArgs) Handles ibList.Click
        Server.Transfer(Request.Url.AbsolutePath + LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "v", CInt(UserControls_ProductView.ProductViewMode.List).ToString()))
    End Sub

    Protected Sub ibTable_Click(sender As Object, e As ImageClickEventArgs) Handles ibTable.Click
        Server.Transfer(Request.Url.AbsolutePath + LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "v", CInt(UserControls_ProductView.ProductViewMode.Table).ToString()))
    End Sub

    ''' <summary>
    ''' Chooses the image for each view-switch button from the active theme. The button of the
    ''' current view gets the "o" image; the others get the "g" image and swap to the "b" image on
    ''' hover. Without a theme, the images are left unchanged.
    ''' </summary>
    Public Sub renderTips()
        Dim theme As LanvoLin.Core.Design.Theme = LanvoLin.Core.Design.GetTheme()
        ' Same view mode choice as in Find: "v" when it parses as an integer, else the default
        ' search view.
        Dim viewMode As UserControls_ProductView.ProductViewMode = LanvoLin.Settings.GetDefaultSearchView()
        Try
            viewMode = Integer.Parse(Request("v"))
        Catch ex As Exception
        End Try
        If (theme IsNot Nothing) Then
            If (viewMode <> UserControls_ProductView.ProductViewMode.Tiles) Then
                ibTiles.ImageUrl = String.Format("~/themes/{0}/gtilesbtn.gif", theme.Folder)
            Else
                ibTiles.ImageUrl = String.Format("~/themes/{0}/otilesbtn.gif", theme.Folder)
            End If
            If (viewMode <> UserControls_ProductView.ProductViewMode.Tiles) Then
                ibTiles.Attributes.Add("onmouseout", String.Format("this.src='themes/{0}/gtilesbtn.gif';", theme.Folder))
                ibTiles.Attributes.Add("onmouseover", String.Format("this.src='themes/{0}/btilesbtn.gif';", theme.Folder))
            End If

            If (viewMode <> UserControls_ProductView.ProductViewMode.List) Then
                ibList.ImageUrl = String.Format("~/themes/{0}/glistbtn.gif", theme.Folder)
            Else
                ibList.ImageUrl = String.Format("~/themes/{0}/olistbtn.gif", theme.Folder)
            End If
            If (viewMode <> UserControls_ProductView.ProductViewMode.List) Then
                ibList.Attributes.Add("onmouseout", String.Format("this.src='themes/{0}/glistbtn.gif';", theme.Folder))
                ibList.Attributes.Add("onmouseover", String.Format("this.src='themes/{0}/blistbtn.gif';", theme.Folder))
            End If

            If (viewMode <> UserControls_ProductView.ProductViewMode.Table) Then
                ibTable.ImageUrl = String.Format("~/themes/{0}/gtablebtn.gif", theme.Folder)
            Else
                ibTable.ImageUrl = String.Format("~/themes/{0}/otablebtn.gif", theme.Folder)
            End If
            If (viewMode <> UserControls_ProductView.ProductViewMode.Table) Then
                ibTable.Attributes.Add("onmouseout", String.Format("this.src='themes/{0}/gtablebtn.gif';", theme.Folder))
                ibTable.Attributes.Add("onmouseover", String.Format("this.src='themes/{0}/btablebtn.gif';", theme.Folder))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called at LoadComplete so the button images are set on every request, after the Load and
    ''' postback handlers have run.
    ''' </summary>
    Protected Sub Page_LoadComplete(sender As Object, e As EventArgs) Handles Me.LoadComplete

        renderTips()

    End Sub


End Class
