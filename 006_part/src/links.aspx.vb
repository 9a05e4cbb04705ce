Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports LanvoLin.Controls
Imports LanvoLin.Core
Imports System.Drawing
Imports System.Threading
Imports System.Net.Mail
Imports System.Web.UI.WebControls

Partial Public Class links
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The culture is set before controls exist, so the resource strings used by the methods below
    ''' match the chosen culture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Builds the pager HTML from the link count that DataBindLinks stores in
    ''' ViewState("countLink"). It returns an empty string when there is only one page or when an
    ''' error is caught.
    ''' </summary>
    Protected Function GetPagesIndex() As String
        Dim StrPageIndex As String = ""
        ' The page size is read outside the Try block, so a CountLinkList value that is missing or
        ' does not fit in a Byte throws to the caller instead of being logged here.
        Dim CountLink As Byte = System.Configuration.ConfigurationManager.AppSettings.Get("CountLinkList")
        Try
            ' The page count is the link count divided by the page size, rounded up. For example,
            ' 23 links at 10 per page gives Fix(2.3) = 2, and 23 Mod 10 = 3 is not zero, so there
            ' are 3 pages.
            Dim PagesCount As Integer = Fix(Me.ViewState("countLink") / CountLink)
            If Not (Me.ViewState("countLink") Mod CountLink = 0) Then
                PagesCount = PagesCount + 1
            End If
            If PagesCount > 1 Then
                For i As Integer = 1 To PagesCount
                    ' With no page parameter, page 1 is the current page and is shown bold without
                    ' a link.
                    If (Request.Item("page") Is Nothing Or Request.Item("page") = "") AndAlso (i = 1) Then
                        StrPageIndex = StrPageIndex & "<b>" & i & "</b>" & "&nbsp;"
                    Else
                        ' A numeric page that equals i is rendered bold. Every other number
                        ' becomes a link that keeps the current lcat, so a page value outside
                        ' 1..PagesCount leaves no number bold.
                        If IsNumeric(Request.Item("page")) AndAlso CInt(Request.Item("page")) = i Then
                            StrPageIndex = StrPageIndex & "<b>" & i & "</b>" & "&nbsp;"
                        Else
                            StrPageIndex = StrPageIndex & "<a href=""links.aspx?lcat=" & Request.Item("lcat") & "&page=" & i & """>" & i & "</a>" & "&nbsp;"
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' A failure here keeps whatever HTML was already built, so the pager can come out
            ' partial.
            Debug.LogError(ex, True)
        End Try
        Return StrPageIndex
    End Function


    ''' <summary>
    ''' Fills DataList1 with one page of visible links for the category whose PSYID is lcat. It also
    ''' stores the total in ViewState so GetPagesIndex can size the pager.
    ''' </summary>
    Private Sub DataBindLinks()

        Dim mySqlCommand As SqlCommand
        Dim mySqlConnection As SqlConnection
        Dim CountRowsOnPage As Integer
        Dim ResultPage As Integer
        Dim mySqlDataAdapter As SqlDataAdapter
        Dim dtResults As DataTable
        Try
            mySqlConnection = New SqlConnection(LanvoLin.Connection.GetConnectionString())
            mySqlCommand = New SqlCommand
            dtResults = New DataTable
            ' The same CountLinkList key sizes both the row window here and the pager in
            ' GetPagesIndex, so both always agree on page boundaries.
            CountRowsOnPage = System.Configuration.ConfigurationManager.AppSettings.Get("CountLinkList")
            ' The adapter wraps this same command object, so the later Fill runs whatever
            ' CommandText and parameters the command holds at that moment.
            mySqlDataAdapter = New SqlDataAdapter(mySqlCommand)
            mySqlConnection.Open()
            With mySqlCommand
                .Connection = mySqlConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[SEO].[sp_Valid_PSYIDCategorySEO]"

                .Parameters.Clear()
                .Parameters.AddWithValue("@PSYID", Request.Item("lcat"))
                ' The validation scalar is used as a truth value: zero, or no row (CInt(Nothing)
                ' is 0), skips all binding, and any other number proceeds.
                If CInt(.ExecuteScalar) Then
                    ' The command is switched from the procedure to plain SQL; the
                    ' @FKPSYIDCategory parameter added here stays on the command for the paged
                    ' query below.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FKPSYIDCategory", Request.Item("lcat"))
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT COUNT(ID) FROM [SEO].[Link] where FKIDCategory in (SELECT ID FROM [SEO].[CategoryLinks] WHERE (PSYID = @FKPSYIDCategory)) AND (IsVisible = 1)"

                    Me.ViewState("countLink") = .ExecuteScalar()

                    ' With zero visible links nothing is bound, and the pager has nothing to show.
                    If Me.ViewState.Item("countLink") > 0 Then
                        If Request.Item("page") = "" Or (IsNumeric(Request.Item("page")) AndAlso Request.Item("page") = 1) Then
                            ResultPage = 1
                        ElseIf IsNumeric(Request.Item("page")) Then
                            ' The first row number is page times size minus size plus one. For
                            ' example, page 3 with 10 per page gives 30 - 10 + 1 = 21, and the
                            ' query below selects rows 21 to 30.
                            ResultPage = Request.Item("page") * CountRowsOnPage - CountRowsOnPage + 1
                        Else
                            ' Response.Redirect ends the request with a ThreadAbortException,
                            ' which the matching Catch below absorbs so it is not logged as an
                            ' error.
                            Response.Redirect("galleryview.aspx")
                        End If

                        ' Rows are numbered by link PSYID in ascending order, so each page is a
                        ' stable slice of that order.
                        .CommandText = "WITH dt AS (SELECT Row_Number() OVER (ORDER BY SEO.Link.PSYID ASC) AS RowNum, * FROM [SEO].[Link] where FKIDCategory in (SELECT ID FROM [SEO].[CategoryLinks] WHERE (PSYID = @FKPSYIDCategory)) AND (IsVisible = 1)) SELECT * FROM dt WHERE RowNum BETWEEN " & ResultPage & " and " & (ResultPage + CountRowsOnPage - 1)
                        ' The connection is already open, so Fill uses it as is and leaves it open
                        ' for the Finally block to close.
                        mySqlDataAdapter.Fill(dtResults)
                        DataList1.DataSource = dtResults.DefaultView
                        DataList1.DataBind()
                    End If
                End If


            End With
        Catch e As System.Threading.ThreadAbortException
            'Мена страницы
        Catch ex As Exception
            Debug.LogError(ex, True)
        Finally
            If mySqlConnection IsNot Nothing Then
                mySqlConnection.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns indented HTML for every descendant of category id, in depth-first order: each
    ''' child's own subtree follows it. The cmd object must already hold the parent-ID parameter at
    ''' index 0, and da must wrap cmd. Indent is 10 times the depth.
    ''' </summary>
    Public Function GetNastedCategories(ByVal id As Integer, ByRef cmd As SqlCommand, ByRef da As SqlDataAdapter, ByVal nasted As Integer) As String
        Try
            Dim temp As String = ""
            Dim dt As New DataTable
            With cmd
                ' The shared parameter is overwritten before each Fill, and every call fills its
                ' own local table. So the recursive calls do not disturb the rows the caller is
                ' still looping over.
                CType(.Parameters(0), SqlParameter).Value = id
                ' The adapter opens and closes the connection itself when it finds it closed, so
                ' this method needs no explicit Open.
                da.Fill(dt)
                For i As Integer = 0 To dt.Rows.Count - 1
                    temp &= "<div style=""padding-left: " & (10 * nasted) & """>"
                    temp &= "<a href=""links.aspx?lcat=" & dt.Rows(i)("PSYID") & """ class=""Link""><span style=""font-size: 10pt"">" & dt.Rows(i)("CategoryName") & "  <span style=""font-size: 8pt"">(<b>" & dt.Rows(i)("CountLinks") & "</b>)</span></span></a>"
                    temp &= "</div>" & vbLf

                    ' The recursion stops only at categories with no child rows, so the parent
                    ' links must form a tree.
                    temp &= GetNastedCategories(dt.Rows(i)("ID"), cmd, da, nasted + 1)
                Next
            End With
            Return temp
        Catch ex As Exception
            ' A failing subtree is logged and contributes an empty string, while sibling subtrees
            ' already built are kept.
            Debug.LogError(ex, id, cmd, da, nasted)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the category directory as an HTML table. Top-level categories (parent ID 0) are laid
    ''' out two per row, each followed by its nested subcategories, and a rule row comes after every
    ''' pair.
    ''' </summary>
    Public Function GetCatalogLinks() As String
        Dim temp As String = ""
        temp &= "<table id=""Category"" cellpadding=""0"" cellspacing=""0"" border=""0"" width=""100%"" style=""text-align: left"">" & vbLf

        Dim mySqlConnection As New SqlConnection
        Try
            mySqlConnection.ConnectionString = LanvoLin.Connection.GetConnectionString()
            Dim mySqlCommand As New SqlCommand
            Dim mySqlDataAdapter As New SqlDataAdapter(mySqlCommand)
            Dim dtResults As New DataTable
            With mySqlCommand
                .Connection = mySqlConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[SEO].[sp_Get_CategoriesListByFKID]"
                .Parameters.Clear()
                ' This parameter becomes index 0 on the command, the one GetNastedCategories
                ' rewrites for each subcategory lookup.
                .Parameters.AddWithValue("ID", 0)
                mySqlDataAdapter.Fill(dtResults)
                ' Stepping by 2 puts categories i and i+1 in one row. For example, with 5
                ' categories, i takes 0, 2 and 4, and the last row holds only index 4.
                For i As Integer = 0 To dtResults.Rows.Count - 1 Step 2
                    temp &= "<tr>" & vbLf & "<td style=""width: 47%; vertical-align: top;"">" & vbLf
                    temp &= "<a href=""links.aspx?lcat=" & dtResults.Rows(i)("PSYID") & """ class=""Link""><span style=""font-size: 11pt"">" & dtResults.Rows(i)("CategoryName") & "  <span style=""font-size: 8pt"">(<b>" & dtResults.Rows(i)("CountLinks") & "</b>)</span></span></a>" & vbLf
                    temp &= GetNastedCategories(dtResults.Rows(i)("ID"), mySqlCommand, mySqlDataAdapter, 1)
                    temp &= "</td>" & vbLf
                    temp &= "<td style=""width: 20px""></td>" & vbLf
                    ' With an odd number of categories, the final row gets an empty right cell so
                    ' the table keeps three columns.
                    If (i + 1 <= dtResults.Rows.Count - 1) Then
                        temp &= "<td style=""width: 50%"">"
                        temp &= "<a href=""links.aspx?lcat=" & dtResults.Rows(i + 1)("PSYID") & """ class=""Link""><span style=""font-size: 11pt"">" & dtResults.Rows(i + 1)("CategoryName") & "  <span style=""font-size: 8pt"">(<b>" & dtResults.Rows(i + 1)("CountLinks") & "</b>)</span></span></a>" & vbLf
                        temp &= GetNastedCategories(dtResults.Rows(i + 1)("ID"), mySqlCommand, mySqlDataAdapter, 1)
                        temp &= "</td>"
                    Else
                        temp &= "<td style=""width: 47%; vertical-align: top;""></td>"

                    End If

                    temp &= vbLf & "</tr>" & vbLf
                    temp &= "<tr>" & vbLf & "<td colspan=""3""><hr /></td>" & vbLf & "</tr>" & vbLf
                Next
            End With
        Catch ex As Exception
            ' On error the table built so far is still closed and returned, so the page shows a
            ' partial directory instead of failing.
            If (Not mySqlConnection Is Nothing) AndAlso (mySqlConnection.State = ConnectionState.Open) Then
                mySqlConnection.Close()
            End If
            Debug.LogError(ex, True)
        End Try
        temp &= "</table>" & vbLf
        Return temp
    End Function


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Client_Links_LinksExchange)
        ' A numeric lcat switches the page to the single-category view; anything else shows the
        ' category directory. IsNumeric(Nothing) is False, so the non-short-circuit And is
        ' harmless here.
        If Not (Request("lcat") Is Nothing) And IsNumeric(Request("lcat")) Then
            DataList1.Visible = True
            lnkAddLinks.Visible = False

            lnkAddLinkToCategory.Visible = True

            HeadCatalogName.Visible = True
            spanbr.Visible = True
            ' DataBindLinks runs before the category name is fetched and sets
            ' ViewState("countLink") for the pager.
            DataBindLinks()
            pnlPageIndexBottom.Visible = True
            pnlPageIndexTop.Visible = True
            ErrorHead.Visible = False
            ' The button posts straight to the add page with the category preselected. Its Click
            ' handler builds the same target URL.
            lnkAddLinkToCategory.PostBackUrl = "linksadd.aspx?CategoryID=" & Request("lcat")
            Dim mySqlConnection As SqlConnection
            Dim mySqlCommand As SqlCommand
            Try

                mySqlConnection = New SqlConnection(LanvoLin.Connection.GetConnectionString())
                mySqlCommand = New SqlCommand
                With mySqlCommand
                    .Connection = mySqlConnection
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT CategoryName FROM [SEO].[CategoryLinks] WHERE PSYID = @PSYID"
                    .Parameters.AddWithValue("@PSYID", Request("lcat"))
                    .Connection.Open()
                    ' ExecuteScalar gives Nothing when no category has this PSYID, which leaves
                    ' the heading blank and the title ending after the section name.
                    HeadCatalogName.Text = .ExecuteScalar()
                    Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName, Resources.Resource.Client_Links_LinksExchange, HeadCatalogName.Text)

                    .Connection.Close()
                End With

            Catch ex As Exception
                Debug.LogError(ex, sender, e)
            End Try

        Else
            Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Client_Links_LinksExchange)
            pnlPageIndexBottom.Visible = False
            pnlPageIndexTop.Visible = False
            ErrorHead.Visible = False
            lnkAddLinks.Visible = True
            lnkAddLinkToCategory.Visible = False
            HeadCatalogName.Visible = False
            spanbr.Visible = False
            DataList1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only the DeleteLink command is handled; any other command name is ignored.
    ''' </summary>
    Protected Sub DataList1_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataList1.ItemCommand
        Select Case e.CommandName
            Case "DeleteLink"
                Dim mySqlConnection As SqlConnection
                Dim mySqlCommand As SqlCommand
                Try

                    mySqlConnection = New SqlConnection(LanvoLin.Connection.GetConnectionString())
                    mySqlCommand = New SqlCommand
                    With mySqlCommand
                        .Connection = mySqlConnection
                        .CommandType = CommandType.Text
                        .CommandText = "DELETE SEO.Link FROM SEO.Link " & _
                                        "WHERE ID=@ID"
                        ' The link ID comes from the item's CommandArgument, as set by the
                        ' DataList template.
                        .Parameters.AddWithValue("@ID", e.CommandArgument)
                        .Connection.Open()
                        .ExecuteNonQuery()
                        .Connection.Close()
                        ' Rebinding after the delete refreshes both the visible rows and the count
                        ' behind the pager.
                        DataBindLinks()

                    End With

                Catch ex As Exception
                    ' A failed delete shows the error heading, which Page_Load otherwise hides.
                    ErrorHead.Visible = True
                    ErrorHead.Text = Resources.Resource.Client_Links_LinkNotDeleted
                    Debug.LogError(ex, source, e)
                Finally
                    If mySqlConnection IsNot Nothing Then
                        mySqlConnection.Close()
                    End If
                End Try
        End Select
    End Sub

    Protected Sub lnkAddLinks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAddLinks.Click
        Page.Response.Redirect("linksadd.aspx")
    End Sub

    Protected Sub lnkAddLinkToCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAddLinkToCategory.Click
        ' Without a category, the click does nothing and the page simply posts back.
        If Not (Request.Item("lcat") = "") Then
            Page.Response.Redirect(String.Format("linksadd.aspx?CategoryID={0}", Request.Item("lcat")))
        End If

    End Sub

End Class
