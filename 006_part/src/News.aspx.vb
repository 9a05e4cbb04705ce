' Shows a paged list of news items, optionally narrowed to one category given by the CategoryID
' query value. Page_Load fills the shared _dt table, reads the requested page from the query
' string and sets the heading: the category name when filtering, otherwise the general title plus
' page meta tags. Page_PreRender runs later in the page lifecycle, wraps _dt in a PagedDataSource
' and binds the repeater. Any failure during loading is logged and shown through lblError.
Imports LanvoLin.Data
Imports System.Data.SqlClient
Imports LanvoLin

Partial Public Class News
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Filled in Page_Load and read in Page_PreRender. If loading fails before Fill, it stays empty
    ''' and the repeater binds no rows.
    ''' </summary>
    Dim _dt As New DataTable

    ''' <summary>
    ''' Sets the culture before controls load, so resource strings such as Client_News_News come out
    ''' localized.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' These msgErr overloads share lblError. The Boolean form hides it, and True also clears its
    ''' text. The String form shows the message after a line break. The parameterless form reports
    ''' whether an error is visible.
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

    Private Function msgErr() As Boolean
        Return lblError.Visible
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dbConnection As New SqlConnection(Connection.GetConnectionString)
        Try
            Dim selectCategories As String = "SELECT NewsID, AddDate, Title, Picture, TextToPublication, TextToEmail, TextAnnotation FROM Settings.News"
            ' The same CategoryID test is repeated for the parameter and the heading. Both query
            ' forms sort newest first, and the value is always passed as a parameter.
            If Request("CategoryID") IsNot Nothing Then
                selectCategories &= " WHERE (NewsCategoryID = @CategoryID) ORDER BY AddDate DESC"
            Else
                selectCategories &= " ORDER BY AddDate DESC"
            End If
            Dim adapter As New SqlDataAdapter(selectCategories, dbConnection)
            If Request("CategoryID") IsNot Nothing Then
                adapter.SelectCommand.Parameters.AddWithValue("@CategoryID", Request("CategoryID"))
            End If
            ' Fill opens and closes the connection itself when it is closed.
            adapter.Fill(_dt)

            Dim pageObj As Object = Request("Page")
            Dim pageIndex As Int32
            ' A missing Page value means the first page. A non-numeric one throws and is handled
            ' by the Catch below. Values below 1 are clamped to 1.
            If pageObj Is Nothing Then pageIndex = 1 Else pageIndex = Int32.Parse(pageObj.ToString)
            If pageIndex < 1 Then pageIndex = 1

            pageNumberer.CurrentPageIndex = pageIndex
            If Request("CategoryID") IsNot Nothing Then
                Dim cmd As New SqlCommand

                With cmd
                    .Connection = dbConnection
                    .CommandText = "SELECT Name FROM [Settings].[NewsCategory] WHERE ID = @CategoryID"
                    .Parameters.AddWithValue("@CategoryID", Request("CategoryID"))
                    dbConnection.Open()
                    ' The connection is opened explicitly here because ExecuteScalar needs an open
                    ' connection.
                    Dim categoryName As String = .ExecuteScalar.ToString
                    dbConnection.Close()

                    lblPageName.Text = Resources.Resource.Client_News_News & " - " & categoryName
                End With
            Else
                '************ Set MetaData ***************
                Dim tmpMeta As MetaInfo = Nothing

                ' A MetaInfo is built unless all three settings are Nothing, and empty strings
                ' become Nothing. When all are Nothing, the helper receives Nothing.
                If Not (Settings.NewsMetaTitle Is Nothing AndAlso Settings.NewsMetaKeywords Is Nothing AndAlso Settings.NewsMetaDescription Is Nothing) Then
                    tmpMeta = New MetaInfo()
                    tmpMeta.Title = If(String.IsNullOrEmpty(Settings.NewsMetaTitle), Nothing, Settings.NewsMetaTitle)
                    tmpMeta.MetaKeywords = If(String.IsNullOrEmpty(Settings.NewsMetaKeywords), Nothing, Settings.NewsMetaKeywords)
                    tmpMeta.MetaDescription = If(String.IsNullOrEmpty(Settings.NewsMetaDescription), Nothing, Settings.NewsMetaDescription)
                End If

                Dim Meta As MetaInfo = Helpers.Helper.GetPageMetaInfo(tmpMeta)
                Header.Title = Meta.Title
                Dim metaTag As New System.Web.UI.HtmlControls.HtmlMeta()
                metaTag.Name = "Keywords"
                metaTag.Content = Meta.MetaKeywords
                Header.Controls.Add(metaTag)
                metaTag = New System.Web.UI.HtmlControls.HtmlMeta()
                metaTag.Name = "Description"
                metaTag.Content = Meta.MetaDescription
                Header.Controls.Add(metaTag)

                lblPageName.Text = Resources.Resource.Client_News_News
            End If
        Catch ex As Exception
            dbConnection.Close()
            Core.Debug.LogError(ex, sender, e)
            msgErr(ex.Message & " at Load")
        Finally
            dbConnection.Close()
        End Try
    End Sub

    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        Dim source = New PagedDataSource()
        source.DataSource = _dt.DefaultView
        source.AllowPaging = True
        source.PageSize = pageNumberer.DisplayedPages
        ' Converts the 1-based query page to the 0-based index. For example, Page=3 with a page
        ' size of 10 shows rows 20 to 29.
        source.CurrentPageIndex = pageNumberer.CurrentPageIndex - 1
        ' Hands the total page count back to the pager so it can render its links.
        pageNumberer.PageCount = source.PageCount

        repeaterNews.DataSource = source
        repeaterNews.DataBind()
    End Sub
End Class
