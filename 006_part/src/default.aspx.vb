' Code-behind for the main page. On the first request it binds special offers to vProducts. On
' every request it loads an auxiliary page's text, title and meta values into private fields,
' which Page_Load then copies into the page header. The product view mode starts from the
' GetDefaultMainPageView setting and can be overridden by a numeric "v" request value. Three image
' buttons redirect back with v set to 0, 1 or 2, and renderTips, run at LoadComplete, picks theme
' images for those buttons to mark the active mode. renderPicruteTag and renderPriceTag return
' HTML fragments for a product's picture and price.
Imports LanvoLin

Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports LanvoLin.Core.Design
Imports LanvoLin.Core

Partial Class _Default
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Returns an image wrapped in a link to Details.aspx for the product, with the name used for
    ''' both title and alt. A photo value containing "http" is used as the src directly. An empty
    ''' value yields an empty string. Any other value is appended to the path from
    ''' GetImageProductPath(False).
    ''' </summary>
    Public Function renderPicruteTag(ByVal strProductID As String, ByVal strName As String, ByVal strPhoto As String) As String

        Dim strPictureTag As String = ""
        Dim strOutString As String = ""

        If (strPhoto.Contains("http")) Then
            strPictureTag = "<a href=""Details.aspx?ProductID={0}"" title=""{1}""><img border=""0"" src=""{2}"" alt=""{1}"" /></a><br/>"
            strOutString = String.Format(strPictureTag, strProductID, strName, strPhoto)
        ElseIf String.IsNullOrEmpty(strPhoto) Then
            strOutString = ""
        Else
            strPictureTag = "<a href=""Details.aspx?ProductID={0}"" title=""{1}""><img border=""0"" src=""{2}{3}"" alt=""{1}""  /></a><br/>"
            strOutString = String.Format(strPictureTag, strProductID, strName, FilePath.Images.GetImageProductPath(False), strPhoto)
        End If

        Return strOutString

    End Function

    ''' <summary>
    ''' True only when the setting allows view changes and vProducts holds a DataTable with at least
    ''' one row.
    ''' </summary>
    Protected Function IsShowChangeViewPanel() As Boolean
        Return LanvoLin.Settings.GetIsEnabledMainPageViewChange AndAlso vProducts.DataSource IsNot Nothing AndAlso CType(vProducts.DataSource, DataTable).Rows.Count > 0
    End Function

    ''' <summary>
    ''' With a zero discount, a single price span is returned. Otherwise the price is formatted
    ''' twice, once with discount 0 as the old price and once with the discount applied. For
    ''' example, a dblDiscount of 15 makes the fragment end with the discount label followed by
    ''' "15%".
    ''' </summary>
    Public Function renderPriceTag(ByVal dblPrice As Double, ByVal dblDiscount As Double, ByVal CurrentCurrencyCode As String) As String

        Dim strPictureTag As String = ""
        Dim strOutString As String = ""

        Dim strPriceWithDisc As String = Catalog.GetStringPrice(dblPrice, 1, CurrentCurrencyCode, dblDiscount)


        Dim secondOutString As String = ""

        If dblDiscount = 0 Then
            strPictureTag = "<span style='font-size: 14px;' class='price'>{0}</span><br />"
            secondOutString = String.Format(strPictureTag, strPriceWithDisc)
        Else
            strPictureTag = "<br /><span class=""OldPrice"">{0}</span><br /><span class=""PriceWithDiscount"">{1}</span><br /><div class=""Discount"">{2} {3}%</div>"
            secondOutString = String.Format(strPictureTag, _
                                            Catalog.GetStringPrice(dblPrice, 1, CurrentCurrencyCode, 0), _
                                            strPriceWithDisc, _
                                            Resources.Resource.Client_Catalog_Discount, _
                                            dblDiscount)
        End If

        Return secondOutString
    End Function        'renderPriceTag

#Region "MsgErr"
    ''' <summary>
    ''' The three overloads work as follows. The Boolean form hides the message and clears its text
    ''' only when Clean is True. The string form shows the text after a line break. The
    ''' parameterless form reports whether a message is visible.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)

        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub     'msgErr
    Private Sub msgErr(ByVal messageText As String)

        Message.Visible = True
        Message.Text = "<br/>" + messageText
    End Sub     'msgErr
    Private Function msgErr() As Boolean

        msgErr = Message.Visible
    End Function        'msgErr
#End Region


    ''' <summary>
    ''' These fields are filled by LoadAuxByAuxCategoryId. _Title and the two meta fields are read
    ''' in Page_Load, while _AuxHeader and _Text are exposed through the read-only properties below.
    ''' </summary>
    Private _AuxHeader As String
    Private _Text As String
    Private _Title As String
    Private _MetaKeywords As String
    Private _MetaDescription As String

    Public ReadOnly Property AuxHeader() As String
        Get
            Return _AuxHeader
        End Get
    End Property

    Public ReadOnly Property Text() As String
        Get
            Return _Text
        End Get
    End Property

    ''' <summary>
    ''' When several rows match, each row overwrites the fields, so the last one wins. With no
    ''' matching row, _Text stays empty and the other fields keep their earlier values. A null
    ''' PageText or PageName becomes a centered not-found message, and a null title or meta value
    ''' becomes an empty string.
    ''' </summary>
    Protected Sub LoadAuxByAuxCategoryId(ByVal id As Integer)

        Dim conn As New SqlClient.SqlConnection

        ' _Text is reset first so that an empty or failed lookup does not keep text from an
        ' earlier call.
        _Text = ""

        Try
            conn = New SqlConnection(Connection.GetConnectionString)
            Dim comm As New SqlCommand
            With comm
                .Connection = conn
                .CommandText = "SELECT [PageName], [PageText], [PageTitle], [AuxMetaKeyWords], [AuxMetaKeyDescription] FROM Settings.AuxPage WHERE AuxCategory = @id"
                .CommandType = CommandType.Text
                .Parameters.Clear()
                .Parameters.AddWithValue("@id", id)
                conn.Open()
                Dim reader As SqlDataReader
                reader = .ExecuteReader
                While reader.Read()
                    If Not reader.Item("PageText") Is System.DBNull.Value Then
                        _Text = CType(reader.Item("PageText"), System.String)
                    Else
                        _Text = "<center>" & Resources.Resource.Client_AuxView_PageNotFound & "</center>"
                    End If

                    If Not reader.Item("PageName") Is System.DBNull.Value Then
                        _AuxHeader = CType(reader.Item("PageName"), String)
                    Else
                        _AuxHeader = "<center>" & Resources.Resource.Client_AuxView_PageNotFound & "</center>"
                    End If

                    _Title = If(reader.Item("PageTitle") IsNot DBNull.Value, reader("PageTitle"), String.Empty)
                    _MetaKeywords = If(reader.Item("AuxMetaKeyWords") IsNot DBNull.Value, reader("AuxMetaKeyWords"), String.Empty)
                    _MetaDescription = If(reader.Item("AuxMetaKeyDescription") IsNot DBNull.Value, reader("AuxMetaKeyDescription"), String.Empty)
                End While
                reader.Close()
                conn.Close()
            End With
        Catch ex As Exception
            ' Close has no effect on an already closed connection, so repeating it here and in
            ' Finally changes nothing.
            conn.Close()
            Debug.LogError(ex, id)
            msgErr(ex.Message & " at AuxPage")
        Finally
            conn.Close()
        End Try
    End Sub     'LoadAuxByAuxCategoryId

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Response.Redirect ends the response by default, so nothing below runs when the session
        ' carries this flag.
        If Session("errOnAsax") = True Then Me.Page.Response.Redirect("~/info/SessionError.aspx")
        Master.SelectedTabMenu = "MainMenu"

        Dim urlImage As New MainPageImage()
        If urlImage.Exist Then
            Master.CategoryImage = urlImage.Url
        Else
            Master.CategoryImage = ""
        End If


        ' A cmd=exit request logs the user out through the master page's logout handler, with no
        ' sender or event arguments.
        If Page.Request("cmd") = "exit" Then Master.btnLogout_Click(Nothing, Nothing)


        Try
            Dim defaultViewMode As UserControls_ProductView.ProductViewMode = LanvoLin.Settings.GetDefaultMainPageView()

            ' A missing or non-numeric v makes Integer.Parse throw, and the empty Catch then keeps
            ' the default mode. For example, ?v=2 selects mode value 2, which is the value ibTable
            ' writes.
            Try
                defaultViewMode = CType(Integer.Parse(Page.Request("v")), UserControls_ProductView.ProductViewMode)
            Catch ex As Exception

            End Try

            vProducts.ViewMode = defaultViewMode

            ' Special offers are bound only on the first request, and the offer panel is shown
            ' only when rows came back.
            If Not IsPostBack Then
                Dim dt As DataTable = ProductService.GetSpecialOffers()
                vProducts.DataSource = dt
                vProducts.DataBind()

                If (dt.Rows.Count > 0) Then
                    pnlSpecOffer.Visible = True
                Else
                    pnlSpecOffer.Visible = False
                End If
            End If

            ' This runs on every request, postbacks included, because the title and meta tags
            ' below are rebuilt each time.
            LoadAuxByAuxCategoryId(17)

            Header.Title = _Title

            ' Keywords and description need separate HtmlMeta controls. If the aux lookup set
            ' nothing, the content can be Nothing.
            Dim meta As New HtmlMeta
            meta.Name = "Keywords"
            meta.Content = _MetaKeywords
            Header.Controls.Add(meta)

            meta = New HtmlMeta
            meta.Name = "Description"
            meta.Content = _MetaDescription
            Header.Controls.Add(meta)

        Catch ex As Exception
            ' Errors from binding or header setup are shown through the Message label and logged,
            ' and the page still renders.
            msgErr(ex.Message + " at Load")
            Debug.LogError(ex, sender, e)
        End Try

    End Sub

    ''' <summary>
    ''' Redirects to default.aspx without the current query string, so a chosen v mode is not
    ''' carried over after a language or currency change.
    ''' </summary>
    Private Sub MakeRedirect(ByVal sender As Object, ByVal e As System.EventArgs)
        Response.Redirect("default.aspx")
    End Sub
    ''' <summary>
    ''' LoadComplete comes after Load and the control events, so the button images follow the v
    ''' value of this request.
    ''' </summary>
    Protected Sub Page_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LoadComplete
        renderTips()
    End Sub
    ''' <summary>
    ''' PreInit is the earliest page event, so these handlers are attached before any later stage in
    ''' which the master could raise them.
    ''' </summary>
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        AddHandler Master.LanguageChanged, AddressOf MakeRedirect
        AddHandler Master.CurrencyChanged, AddressOf MakeRedirect
    End Sub

    Protected Sub ibTiles_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ibTiles.Click
        ' Only the v parameter is replaced, other query values are kept, and the same path is
        ' reloaded with v=0.
        Response.Redirect(Request.Url.AbsolutePath & LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "v", (0).ToString()))
    End Sub

    Protected Sub ibList_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ibList.Click
        ' Same as ibTiles_Click, but with v=1.
        Response.Redirect(Request.Url.AbsolutePath & LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "v", (1).ToString()))
    End Sub

    Protected Sub ibTable_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ibTable.Click
        ' Same as ibTiles_Click, but with v=2.
        Response.Redirect(Request.Url.AbsolutePath & LanvoLin.Helpers.Helper.ChangeQueryParam(Request.Url.Query, "v", (2).ToString()))
    End Sub

    ''' <summary>
    ''' Builds an application-relative URL to a file in the current theme folder.
    ''' </summary>
    Protected Function GetTemplateResource(ByVal fileName As String) As String
        Return ResolveUrl(String.Format("~/themes/{0}/{1}", GetTheme().Folder, fileName))
    End Function

    ''' <summary>
    ''' Repeats Page_Load's parsing of v because it runs separately, at LoadComplete. For each of
    ''' the three buttons, the active mode gets its "o" image with no hover script. The other modes
    ''' get the "g" image plus mouseout and mouseover handlers that swap between the "g" and "b"
    ''' images. The buttons are left unchanged when GetTheme returns Nothing.
    ''' </summary>
    Public Sub renderTips()
        Dim currentTheme As Theme = GetTheme()

        Dim defaultViewMode As UserControls_ProductView.ProductViewMode = LanvoLin.Settings.GetDefaultMainPageView()

        Try
            defaultViewMode = CType(Integer.Parse(Request("v")), UserControls_ProductView.ProductViewMode)
        Catch ex As Exception

        End Try

        If currentTheme IsNot Nothing Then
            If Not defaultViewMode = UserControls_ProductView.ProductViewMode.TilesView Then
                ibTiles.ImageUrl = String.Format("~/themes/{0}/gtilesbtn.gif", currentTheme.Folder)
            Else
                ibTiles.ImageUrl = String.Format("~/themes/{0}/otilesbtn.gif", currentTheme.Folder)
            End If
            If Not defaultViewMode = UserControls_ProductView.ProductViewMode.TilesView Then
                ' These hover paths are relative to the page, whereas ImageUrl is resolved from
                ' the "~/" application root.
                ibTiles.Attributes.Add("onmouseout", String.Format("this.src='themes/{0}/gtilesbtn.gif';", currentTheme.Folder))
                ibTiles.Attributes.Add("onmouseover", String.Format("this.src='themes/{0}/btilesbtn.gif';", currentTheme.Folder))
            End If
            If Not defaultViewMode = UserControls_ProductView.ProductViewMode.ListView Then
                ibList.ImageUrl = String.Format("~/themes/{0}/glistbtn.gif", currentTheme.Folder)
            Else
                ibList.ImageUrl = String.Format("~/themes/{0}/olistbtn.gif", currentTheme.Folder)
            End If
            If Not defaultViewMode = UserControls_ProductView.ProductViewMode.ListView Then
                ibList.Attributes.Add("onmouseout", String.Format("this.src='themes/{0}/glistbtn.gif';", currentTheme.Folder))
                ibList.Attributes.Add("onmouseover", String.Format("this.src='themes/{0}/blistbtn.gif';", currentTheme.Folder))
            End If
            If Not defaultViewMode = UserControls_ProductView.ProductViewMode.TableView Then
                ibTable.ImageUrl = String.Format("~/themes/{0}/gtablebtn.gif", currentTheme.Folder)
            Else
                ibTable.ImageUrl = String.Format("~/themes/{0}/otablebtn.gif", currentTheme.Folder)
            End If
            If Not defaultViewMode = UserControls_ProductView.ProductViewMode.TableView Then
                ibTable.Attributes.Add("onmouseout", String.Format("this.src='themes/{0}/gtablebtn.gif';", currentTheme.Folder))
                ibTable.Attributes.Add("onmouseover", String.Format("this.src='themes/{0}/btablebtn.gif';", currentTheme.Folder))
            End If
        End If


    End Sub
End Class
