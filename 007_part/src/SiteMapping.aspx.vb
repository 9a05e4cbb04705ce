' Builds a static HTML site map of the shop, writes it to SiteMap.htm at the application root, and
' shows that file's last-modified time on each load. A button click first loads four tables into
' page fields: categories, auxiliary pages, products and news. It then appends to one shared
' StringBuilder a list of static pages, a category tree and a news list. GetSubs builds the tree
' by calling itself for each child category, and IsShowable, IsHasChild and GetProducts read the
' same loaded tables, so those tables must be filled before any of them runs. The finished markup
' replaces the whole file.
Imports System.Web.UI
Imports System.IO
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.Text
Imports LanvoLin

Partial Class Admin_SiteMapping
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Filled by createMap_Click before any HTML is built; GetSubs, IsHasChild and GetProducts scan
    ''' these tables row by row instead of querying again.
    ''' </summary>
    Dim dt_cat As New DataTable
    Dim dt_aux As New DataTable
    Dim dt_pro As New DataTable
    Dim dt_news As New DataTable
    ''' <summary>
    ''' IsShowable leaves out any category whose trimmed ID exactly equals an entry here.
    ''' </summary>
    Dim gCollection As New List(Of String)
    ''' <summary>
    ''' Collects the whole page as it is built; ASP.NET makes a new page instance per request, so
    ''' each click starts from an empty builder.
    ''' </summary>
    Private htmlBl As New StringBuilder
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With Clean True the label is hidden and its text cleared; with False it is only hidden, so
    ''' the old text is kept.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Settings.GetShopName() & " - " & Resources.Resource.Admin_SiteMapGenerate_Header

        ' The label shows the file's last write time in the culture's date format, or three dashes
        ' when no map exists yet.
        If File.Exists(Server.MapPath("~/SiteMap.htm")) Then
            lastMod.Text = LanvoLin.Culture.ConvertDate(FileSystem.FileDateTime(Server.MapPath("~/SiteMap.htm")))
        Else
            lastMod.Text = "---"
        End If

    End Sub

    Protected Sub createMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateMap.Click
        ' In demo mode nothing is rebuilt and the existing file is kept.
        If Demo.isDemoEnabled() Then
            msgErr(Resources.Resource.Admin_Restrict_Action_In_demo)
            Return
        End If

        dt_cat = GetCategories()
        dt_aux = GetAux()
        dt_pro = LoadProducts()
        dt_news = GetNews()
        htmlBl.Append("<html xmlns=""http://www.w3.org/1999/xhtml""><head><title>" & Settings.GetShopName() & " - " & Resources.Resource.Admin_SiteMapGenerate_Header & "</title></head><body><div>")
        ' Each section's heading and opening ul are written only when its table has rows, and the
        ' closing tag uses the same test, so an empty section leaves no markup.
        If dt_aux.Rows.Count > 0 Then htmlBl.Append("<b>" & Resources.Resource.Client_Sitemap_StaticPages & " </b> <ul>" & vbCrLf)
        For Each row3 As DataRow In dt_aux.Rows
            htmlBl.Append("<li><a href='AuxView.aspx?ID=" & row3("PsyID") & "' >" & Server.HtmlEncode(row3("PageName").ToString()) & "</a></li>" & vbCrLf)
        Next
        If dt_aux.Rows.Count > 0 Then htmlBl.Append("</ul>" & vbCrLf)
        If dt_cat.Rows.Count > 0 Then htmlBl.Append("<b>" & Resources.Resource.Client_Sitemap_Catalog & "</b> <ul>" & vbCrLf)
        For Each row As DataRow In dt_cat.Rows
            If IsShowable(row("ID").ToString.Trim()) Then
                ' Only roots start a branch: ParentCategory 0 and ID not 0; deeper categories are
                ' reached through GetSubs. Each root's ul holds its subcategories first, then its
                ' products.
                If row("ParentCategory").ToString.Trim() = "0" AndAlso Not row("ID").ToString.Trim().Equals("0") Then
                    htmlBl.Append("<a href='Catalog.aspx?CategoryID=" & row("ID") & "'>" & Server.HtmlEncode(row("Name").ToString()) & "</a><ul>" & vbCrLf)
                    GetSubs(CStr(row("ID")))
                    htmlBl.Append(GetProducts(CStr(row("ID"))))
                    htmlBl.Append("</ul>" & vbCrLf)
                End If
            End If
        Next
        If dt_cat.Rows.Count > 0 Then htmlBl.Append("</ul>" & vbCrLf)
        If dt_news.Rows.Count > 0 Then htmlBl.Append("<b>" & Resources.Resource.Client_Sitemap_News & " </b> <ul>" & vbCrLf)
        For Each row4 As DataRow In dt_news.Rows
            htmlBl.Append("<li><a href='NewsView.aspx?ID=" & row4("NewsID") & "' >" & row4("AddDate") & " :: " & Server.HtmlEncode(row4("Title").ToString()) & "</a></li>" & vbCrLf)
        Next
        If dt_news.Rows.Count > 0 Then htmlBl.Append("</ul>" & vbCrLf)
        htmlBl.Append("</div></body></html>")
        ' FileMode.Create makes or empties the file, and closing it at once releases the handle
        ' before the writer opens the same path.
        Dim fs = New FileStream(Server.MapPath("~/SiteMap.htm"), FileMode.Create, FileAccess.Write, FileShare.None)
        fs.Close()

        ' Append False overwrites the file, and the text is written as UTF-8.
        Dim sw As New StreamWriter(Server.MapPath("~/SiteMap.htm"), False, System.Text.Encoding.UTF8)
        sw.Write(htmlBl.ToString)
        sw.Close()
        ' Reads the new timestamp back so the label matches the file just written.
        lastMod.Text = LanvoLin.Culture.ConvertDate(FileSystem.FileDateTime(Server.MapPath("~/SiteMap.htm")))
    End Sub

    ''' <summary>
    ''' Writes the branch below CategoryID depth first. Example: root 1 holds category 5, which
    ''' holds product 9. GetSubs("1") finds row 5, writes its li and link, and calls GetSubs("5"),
    ''' which finds no child rows. It then appends product 9 and closes 5's ul and li. Every
    ''' category row is scanned at each level.
    ''' </summary>
    Private Sub GetSubs(ByVal CategoryID As String)
        Dim hasChild As Boolean = IsHasChild(CategoryID)
        For Each row As DataRow In dt_cat.Rows
            If IsShowable(CStr(row("ID"))) Then

                If hasChild Then
                    If row("ParentCategory").ToString.Trim() = CategoryID.Trim() Then
                        htmlBl.Append("<li>" & vbCrLf)
                        htmlBl.Append("<a href=Catalog.aspx?CategoryID=" & row("ID") & ">" & Server.HtmlEncode(row("Name").ToString()) & "</a><ul>" & vbCrLf)
                        GetSubs(CStr(row("ID")))
                        htmlBl.Append(GetProducts(CStr(row("ID"))))
                        htmlBl.Append("</ul>" & vbCrLf)
                        htmlBl.Append("</li>" & vbCrLf)
                    End If
                Else
                    If row("ParentCategory").ToString.Trim() = CategoryID.Trim() Then
                        htmlBl.Append("<a href=Catalog.aspx?CategoryID=" & row("ID") & ">" & Server.HtmlEncode(row("Name").ToString()) & "</a><ul>" & vbCrLf)
                        GetSubs(CStr(row("ID")))
                        htmlBl.Append(GetProducts(CStr(row("ID"))))
                        htmlBl.Append("</ul>" & vbCrLf)
                    End If
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' True as soon as any category row names CategoryID as its parent; both sides are compared as
    ''' trimmed strings.
    ''' </summary>
    Private Function IsHasChild(ByVal CategoryID As String) As Boolean
        Dim result As Boolean = False
        For Each row As DataRow In dt_cat.Rows
            If row("ParentCategory").ToString.Trim() = CategoryID.Trim() Then
                result = True
                Exit For
            End If
        Next
        Return result
    End Function

    Private Function IsShowable(ByVal CategoryID As String) As Boolean
        Dim result As Boolean = True
        For Each row As String In gCollection
            If row = CategoryID.Trim() Then
                result = False
                Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Rethrows any failure. Fill opens and closes the connection itself.
    ''' </summary>
    Public Function GetCategories() As DataTable
        Try
            Dim dt As New DataTable
            Dim cn = New SqlConnection(Connection.GetConnectionString())
            ' Only enabled categories with at least one product are loaded, in CategorySortOrder,
            ' which sets their order in the map.
            Dim SQLcom As New SqlDataAdapter("SELECT [ID], [Name], [ParentCategory] FROM [Catalog].[Category] WHERE [Enabled] = 1 AND [Products_Count] > 0 ORDER BY [CategorySortOrder]", cn)

            SQLcom.Fill(dt)

            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function GetNews() As DataTable
        Try
            Dim dt As New DataTable
            Dim cn = New SqlConnection(Connection.GetConnectionString())
            ' Any failure returns Nothing instead of a table; newest items come first.
            Dim SQLcom As New SqlDataAdapter("SELECT [NewsID], [Title], [AddDate] FROM [Settings].[News] ORDER BY AddDate DESC", cn)

            SQLcom.Fill(dt)

            Return dt
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function GetAux() As DataTable
        Try
            Dim dt As New DataTable
            Dim cn = New SqlConnection(Connection.GetConnectionString())
            ' Only pages flagged IndexAtSiteMap are loaded, ordered by SortOrder; any failure
            ' returns Nothing.
            Dim SQLcom As New SqlDataAdapter("SELECT [PsyID], [PageName] FROM [Settings].[AuxPage] WHERE [IndexAtSiteMap] = 1 ORDER BY [SortOrder]", cn)

            SQLcom.Fill(dt)

            Return dt
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function LoadProducts() As DataTable
        Try
            Dim dt As New DataTable
            Dim cn = New SqlConnection(Connection.GetConnectionString)
            ' All enabled products are loaded once; GetProducts then picks them out by parent
            ' category.
            Dim SQLcom = New SqlDataAdapter("SELECT [ID], [Name], [ParentCategory] FROM [Catalog].[Product] WHERE [Enabled] = 1", cn)

            SQLcom.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GetProducts(ByVal CategoryID As String) As String
        Dim result As String = ""
        For Each row As DataRow In dt_pro.Rows
            ' Products match only their direct parent, so each product is listed under the one
            ' category named in its ParentCategory.
            If row("ParentCategory") = CategoryID Then
                result &= "<li><a href='details.aspx?ProductID=" & row("ID") & "'>" & Server.HtmlEncode(row("Name").ToString()) & "</a></li>" & vbCrLf
            End If
        Next
        Return result
    End Function

End Class
