Imports System.IO
Imports System.Net.Mail
Imports System.Web
Imports System.Web.Script.Services
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports LanvoLin.Core
Imports LanvoLin.Helpers
Imports AjaxControlToolkit
Imports System.Data.SqlClient

Partial Public Class Details
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Control references for the page markup; the handlers below switch panels, tabs and MultiView
    ''' views on each request by changing the Visible, Text and Active properties of these controls.
    ''' </summary>
    Protected WithEvents lblerror As Global.System.Web.UI.WebControls.Label
    Protected WithEvents SiteNavigation1 As Global.UserControls_SiteNavigation
    Protected WithEvents imgProduct As Global.System.Web.UI.WebControls.Image
    Protected WithEvents linkImgProduct As Global.System.Web.UI.WebControls.HyperLink
    Protected WithEvents lblProductName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblStockNumberl As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblStockNumber As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPrice As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlNormalPrice As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents lblOldPrice As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPriceWithDiscount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDiscount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlPriceWithDiscount As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents updPanelPrice As Global.System.Web.UI.UpdatePanel
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblAvailiableAmount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlAmount As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtAmount As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents FilteredTextBoxExtender1 As Global.AjaxControlToolkit.FilteredTextBoxExtender
    Protected WithEvents btnAddToBasket As Global.LanvoLin.Controls.SelnoviaButton
    Protected WithEvents pnlTxtAmount As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents lblProductRatioHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ThaiRating As Global.AjaxControlToolkit.Rating
    Protected WithEvents lblSummRating As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblRatingInfo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlRatio As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents customOpt As Global.UserControls_CustomOptions
    Protected WithEvents updPanelCustomOptions As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lblDescription As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents pnlDescription As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents tabDescription As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents DataListProperties As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents pnlProperties As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents tabProperties As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents DataListPhotos As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents pnlPhotos As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents tabPhoto As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents labelNoComments As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DataList1 As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents lblAddPostHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents UpdateProgress4 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents txtPOSTName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents fckPOSTText As Global.FredCK.FCKeditorV2.FCKeditor
    Protected WithEvents lblEmptyPostText As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtValid1 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ValidShield1 As Global.MyCaptcha
    Protected WithEvents LabelValid_ask As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnPOSTSend As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnPOSTClear As Global.System.Web.UI.WebControls.Button
    Protected WithEvents pnlForum As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents tabReviews As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents UpdateProgress As Global.System.Web.UI.UpdateProgress
    Protected WithEvents txtQuesName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator3 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtQuesEmail As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator4 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RegularExpressionValidator1 As Global.System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents txtQuesText As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator2 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtValid_question As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ValidShield_Question As Global.MyCaptcha
    Protected WithEvents LabelValid_question As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnSendQuestion As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnClearQuestionForm As Global.System.Web.UI.WebControls.Button
    Protected WithEvents ViewAsk As Global.System.Web.UI.WebControls.View
    Protected WithEvents Label18 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label16 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ViewTransverIsOK As Global.System.Web.UI.WebControls.View
    Protected WithEvents Label17 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label19 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ViewTransverFaild As Global.System.Web.UI.WebControls.View
    Protected WithEvents mvQuestion As Global.System.Web.UI.WebControls.MultiView
    Protected WithEvents tabAskQuestion As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents txtTo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents rfvTo As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtEmail As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents rfvEmail As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents refEmail As Global.System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents txtFrom As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents rfvFrom As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents txtValidFriend As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents fsValidFriend As Global.MyCaptcha
    Protected WithEvents lblValidFriend As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnSend As Global.System.Web.UI.WebControls.Button
    Protected WithEvents labelEmailStatus As Global.System.Web.UI.WebControls.Label
    Protected WithEvents vSendToFriend As Global.System.Web.UI.WebControls.View
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents vSendedToFriend As Global.System.Web.UI.WebControls.View
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents vError As Global.System.Web.UI.WebControls.View
    Protected WithEvents mvSendToFriend As Global.System.Web.UI.WebControls.MultiView
    Protected WithEvents tabSend As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents TabContainer1 As Global.AjaxControlToolkit.TabContainer
    Protected WithEvents updatePanelTabs As Global.System.Web.UI.UpdatePanel
    Protected WithEvents relatedProducts As Global.UserControls_RelatedProducts
    Protected WithEvents TabPanel1 As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents tabsRelatedProducts As Global.AjaxControlToolkit.TabContainer
    Protected WithEvents SqlDataSourceForum As Global.System.Web.UI.WebControls.SqlDataSource

    ''' <summary>
    ''' Stays True until Page_Load finds the first photo whose _xsmall.jpg file exists. That photo's
    ''' width and height are then copied into locals, and later photos leave them unchanged.
    ''' </summary>
    Private tmpBoolFirstPicture As Boolean = True
    ''' <summary>
    ''' Page_Load builds this from the shop name and the product name, while the browser title
    ''' itself is set by Page_PreRender from the product's meta info.
    ''' </summary>
    Private pageTitle As String

#Region "Utility"

    Protected Overrides Sub InitializeCulture()
        ' Culture setup is handed to the shared LanvoLin.Culture helper. Overriding
        ' InitializeCulture runs it early in the page lifecycle, before Init, so resource strings
        ' and formatting on this page follow the chosen culture.
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ' Ôóíêöèÿ, êîòîðàÿ âîçâðàùàåò ñòðîêó ñ îáðåçàííûì ïîñëåäíèì ôðàãìåíòîì ïóòè
    Private Function SplitPath(strPath As String) As String
        ' Keeps everything before the last backslash, so "C:\img\a.jpg" gives "C:\img". With no
        ' backslash, LastIndexOf returns -1 and Substring throws ArgumentOutOfRangeException.
        Dim path As String = strPath.Substring(0, strPath.LastIndexOf("\"))
        Return (path)
    End Function

    ' Îáðàáîò÷èê îøèáîê - î÷èñòêà 
    Private Sub msgErr(Clean As Boolean)
        ' With Clean True the label is hidden and emptied. With False it is only hidden, so
        ' earlier text stays and the next msgErr(String) call appends to it.
        If Clean Then
            lblerror.Visible = False
            lblerror.Text = ""
        Else
            lblerror.Visible = False
        End If
    End Sub ' msgErr

    Private Function msgErr() As Boolean
        ' Reports whether an error message is currently shown. LinkButton2_Click uses this to stay
        ' on the page instead of going to the cart.
        Return lblerror.Visible
    End Function

    ' Îáðàáîò÷èê îøèáîê - äîáàâëåíèå ñòðîêè ñ ñîîáùåíèåì 
    Private Sub msgErr(messageText As String)
        ' Appends rather than replaces and wraps each message in line breaks, so several failures
        ' in one request stack up in the same label.
        lblerror.Visible = True
        lblerror.Text = lblerror.Text & "<br/>" & messageText & "<br/>"
    End Sub

#End Region

#Region "Send Mail"
    Protected Sub btnSend_Click(sender As Object, e As EventArgs)
        ' The review and question tabs lose Active before any validation, so this happens even
        ' when a check below returns early.
        tabAskQuestion.Active = False
        tabReviews.Active = False

        ' The validators are run and checked one at a time, in this order: email required, email
        ' pattern, From field, To field. The first failure returns, so only that validator has
        ' been evaluated on this pass.
        rfvEmail.Validate()
        If Not rfvEmail.IsValid Then
            Return
        End If
        refEmail.Validate()
        If Not refEmail.IsValid Then
            Return
        End If
        rfvFrom.Validate()
        If Not rfvFrom.IsValid Then
            Return
        End If
        rfvTo.Validate()
        If Not rfvTo.IsValid Then
            Return
        End If
        ' The captcha answer is checked only after all four fields pass. TryNew runs on both
        ' branches, so it is called once for every answer that gets checked.
        If fsValidFriend.Validate(txtValidFriend.Text) Then
            lblValidFriend.Visible = False
            fsValidFriend.TryNew()
        Else
            lblValidFriend.Visible = True
            fsValidFriend.TryNew()
            Return
        End If

        ' txtTo and txtFrom go into the message body as text, together with the current page URL.
        ' The actual recipient address is txtEmail, which is passed to SendMail below.
        Dim p_OnSendFriend = New clsMailParam_OnSendFriend With {.[To] = txtTo.Text, .Url = Request.Url.ToString(), .From = txtFrom.Text}
        Dim strStatus As String
        Dim mailBody As String = SendMail.BuildMail(p_OnSendFriend)
        strStatus = SendMail.SendMail(txtEmail.Text, Resources.Resource.Client_Details_MailSubject, mailBody, True)
        ' SendMail reports its outcome as a string, and only the exact text "True" counts as
        ' success. Success shows view 1; any other text, such as an error message, shows view 2.
        If Not strStatus.Equals("True") Then
            mvSendToFriend.ActiveViewIndex = 2
        Else
            mvSendToFriend.ActiveViewIndex = 1
        End If
    End Sub

#End Region

#Region "Page functional"

    ' Ïðè ñòàðòå
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' In VB, comparing a String to Nothing with = treats Nothing as an empty string, so a
        ' missing or an empty ProductID both redirect. Response.Redirect ends the response here,
        ' before any database work.
        If Request("ProductID") = Nothing Then Response.Redirect("default.aspx")

        Dim objConnAmount As SqlConnection
        Dim objCmdAmount As SqlCommand
        Dim dr_Photo As SqlDataReader
        Dim bmp As Drawing.Bitmap = Nothing
        ' These hold the size of the first photo whose thumbnail file exists, and stay 0 when no
        ' thumbnail exists.
        Dim tmpFirstHeight As Integer = 0, tmpFirstWidth As Integer = 0
        ' Rows for every photo of the product collect here. The table is then bound to
        ' DataListPhotos and finally stored in ViewState.
        Dim productPhotoIDDt As New ProductPhotoIDs.ProductPhotoIDsDataTable
        Dim ProductPropertiesDt As New ProductProperties.ProductPropertiesDataTable


        ' Àâòîìàòèçèðóåì êîëëè÷åñòâî
        txtAmount.Attributes.Add("onkeyup", "OnTextChangeTxtValidate('" + txtAmount.ClientID + "')")

        ' Both attributes are added on every request, postbacks included. Each key release in the
        ' amount box calls OnTextChangeTxtValidate with the box's client id. Each key press in the
        ' post captcha box calls clickButton with the post button's client id.
        txtValid1.Attributes.Add("onkeypress", "clickButton(event, '" & btnPOSTSend.ClientID & "')")
        ' One connection and one command serve every query in the With block. Before each query
        ' the code resets CommandText and CommandType and clears the parameters, so no parameter
        ' from an earlier query carries into the next.
        objConnAmount = New SqlConnection(Connection.GetConnectionString)
        Try
            objConnAmount.Open()
            objCmdAmount = New SqlCommand()
            With objCmdAmount
                .Connection = objConnAmount
                .CommandText = "[Catalog].[sp_GetProductCOUNTbyID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", Request("ProductID"))
                ' A count of 0 means no product has this ID. The redirect throws
                ' ThreadAbortException, which the empty Catch below absorbs so it is not reported
                ' through msgErr, and Finally still closes the connection.
                If CInt(.ExecuteScalar) = 0 Then
                    objConnAmount.Close()
                    Response.Redirect("Default.aspx")
                End If

                .CommandText = "[Catalog].[sp_GetProductRatioByProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' The stored rating is assigned as returned; VB's implicit conversion turns it
                ' into the control's integer rating.
                ThaiRating.CurrentRating = .ExecuteScalar()

                .CommandText = "SELECT ShowRatio FROM Catalog.Product WHERE (ID = @ProductID)"
                .CommandType = CommandType.Text
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' The same query runs up to three times. If ShowRatio is DBNull, the rating
                ' control and its panel keep the visibility set in the markup; otherwise both take
                ' the column's Boolean value.
                If .ExecuteScalar() IsNot DBNull.Value Then
                    ThaiRating.Visible = .ExecuteScalar()
                    pnlRatio.Visible = .ExecuteScalar()
                End If

                .CommandText = "SELECT EnabledRatio FROM Catalog.Product WHERE (ID = @ProductID)"
                .CommandType = CommandType.Text
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' EnabledRatio False makes the rating read-only. Every branch of the customer
                ' check below assigns ReadOnly again, so that check decides the final state.
                If .ExecuteScalar() IsNot DBNull.Value Then
                    ThaiRating.ReadOnly = Not CBool(.ExecuteScalar())
                End If

                ' Only a session customer with a non-null Login can vote, and only while
                ' sp_GetCOUNT_Ratio reports no earlier vote by that login for this product.
                ' Anonymous visitors and customers without a login see a read-only rating.
                If Session("Customer") IsNot Nothing Then
                    If CType(Session("Customer"), Customer.CustomerRow).Login IsNot Nothing Then
                        .CommandText = "[Catalog].[sp_GetCOUNT_Ratio]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ClientName", CType(Session("Customer"), Customer.CustomerRow).Login)
                        .Parameters.AddWithValue("@ProductID", Request("ProductID"))

                        If .ExecuteScalar >= 1 Then
                            ThaiRating.ReadOnly = True
                        Else
                            ThaiRating.ReadOnly = False
                        End If
                    Else
                        ThaiRating.ReadOnly = True
                    End If
                Else
                    ThaiRating.ReadOnly = True
                End If

                .CommandText = "[Catalog].[sp_GetCOUNTRatioByProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' Shows the vote total in brackets followed by the localized votes word, for
                ' example "(12 " plus that word plus ")".
                lblSummRating.Text = "(" & CStr(.ExecuteScalar) & " " & Resources.Resource.Client_Details_Votes & ")"

                .CommandText = "[Catalog].[sp_GetCategoryIDByProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' The category ID is kept in ViewState and read back for both the breadcrumb and
                ' the category-name query, so both use the same value.
                Me.ViewState.Add("CategoryID", .ExecuteScalar())

                SiteNavigation1.BuildNavigation(CStr(ViewState("CategoryID")))

                .CommandText = "[Catalog].[sp_GetCategoryName]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", ViewState("CategoryID"))
                Master.SetCategoryName(CStr(.ExecuteScalar()))


                ' Image and popup window with image
                .CommandText = "[Catalog].[sp_GetProductPhoto]"
                ' For each photo row, a missing description gets the localized full-size caption.
                ' The row's size is read from its _xsmall.jpg thumbnail on disk.
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                dr_Photo = .ExecuteReader
                Do While (dr_Photo.Read())
                    Dim productPhotoIDRow = productPhotoIDDt.NewProductPhotoIDsRow()
                    productPhotoIDRow.ID = CInt(dr_Photo("ProductPhotoID"))
                    productPhotoIDRow.Path = dr_Photo("Path").ToString
                    If dr_Photo("Description") Is DBNull.Value Then
                        productPhotoIDRow.Description = Resources.Resource.Client_Details_FullSize
                    Else
                        productPhotoIDRow.Description = CStr(dr_Photo("Description"))
                    End If
                    ' This is set for every row read, so the photo list is visible whenever the
                    ' product has at least one photo.
                    DataListPhotos.Visible = True
                    If IO.File.Exists(FilePath.Images.GetImageProductPathAbsolut() + productPhotoIDRow.Path & "_xsmall.jpg") Then
                        ' The bitmap is loaded only to read its pixel size, and Dispose releases
                        ' the file straight after. Photos whose thumbnail file is missing are
                        ' stored with height and width 0.
                        bmp = New Drawing.Bitmap(FilePath.Images.GetImageProductPathAbsolut() + productPhotoIDRow.Path & "_xsmall.jpg")
                        productPhotoIDRow.Height = bmp.Height
                        productPhotoIDRow.Width = bmp.Width
                        If tmpBoolFirstPicture Then
                            tmpBoolFirstPicture = False
                            tmpFirstHeight = bmp.Height
                            tmpFirstWidth = bmp.Width
                        End If
                        bmp.Dispose()
                    Else
                        bmp = Nothing
                        productPhotoIDRow.Height = 0
                        productPhotoIDRow.Width = 0
                    End If
                    productPhotoIDDt.Rows.Add(productPhotoIDRow)
                Loop
                dr_Photo.Close()
                ' The photo tab appears only with two or more photos, for example 3 rows shows it
                ' with a count of 3. With one photo or none, the tab is hidden and the list is not
                ' bound on this request.
                If productPhotoIDDt.Rows.Count > 1 Then
                    DataListPhotos.DataSource = productPhotoIDDt
                    DataListPhotos.DataBind()

                    tabPhoto.Visible = True
                Else
                    tabPhoto.Visible = False
                End If

                ' Comments are bound from their data source only on the first request. On
                ' postbacks DataList1 rebuilds from view state, and the forum handlers rebind it
                ' after an insert or delete.
                If Not IsPostBack Then DataList1.DataBind()
                ' Tab headers carry item counts as inline HTML, such as the reviews text followed
                ' by "(3)". The photo count is whatever DataListPhotos currently holds.
                tabReviews.HeaderText = Resources.Resource.Client_Details_Reviews & " <span style='font-size: 11px;'>(" + DataList1.Items.Count.ToString + ")</span>"
                tabPhoto.HeaderText = Resources.Resource.Client_Details_Photo & " <span style='font-size: 11px;'>(" + DataListPhotos.Items.Count.ToString + ")</span>"

                ' Product properties
                .CommandText = "[Catalog].[sp_GetProductPropertiesByProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' Every property row is copied into a typed table as Name and Value strings. With
                ' at least one row the list is bound and its panel shown; with none, both the
                ' panel and the tab are hidden.
                Dim drProperties As SqlDataReader = .ExecuteReader
                Do While drProperties.Read()
                    Dim p = ProductPropertiesDt.NewProductPropertiesRow()
                    p.Name = CStr(drProperties("Name"))
                    p.Value = CStr(drProperties("Value"))
                    ProductPropertiesDt.Rows.Add(p)
                Loop
                drProperties.Close()
                If ProductPropertiesDt.Rows.Count >= 1 Then
                    DataListProperties.DataSource = ProductPropertiesDt
                    DataListProperties.DataBind()
                    pnlProperties.Visible = True
                Else
                    pnlProperties.Visible = False
                    tabProperties.Visible = False
                End If

                .CommandText = "[Catalog].[sp_GetProductNameAndDescription]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' If the procedure returns several rows, each row overwrites the labels, so the
                ' last row wins. A DBNull name leaves the label empty and makes pageTitle the shop
                ' name alone; otherwise pageTitle is "Shop - Name".
                Dim dr As SqlDataReader = .ExecuteReader
                Do While dr.Read()
                    lblStockNumber.Text = dr("ArtNo").ToString
                    If dr("Name") Is DBNull.Value Then
                        lblProductName.Text = ""
                        pageTitle = Settings.GetShopName
                    Else
                        lblProductName.Text = dr("Name").ToString
                        pageTitle = String.Format("{0} - {1}", Settings.GetShopName, dr("Name").ToString)
                    End If
                    If dr("Description") Is DBNull.Value Then
                        pnlDescription.Visible = False
                        lblDescription.Text = ""
                    Else
                        pnlDescription.Visible = True
                        lblDescription.Text = dr("Description").ToString
                    End If
                Loop
                dr.Close()

                ' Prevent description tab if description text is empty
                If String.IsNullOrEmpty(lblDescription.Text) Then
                    ' The tab is hidden when the description was DBNull or came back as an empty
                    ' string.
                    tabDescription.Visible = False
                End If

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetProductMainPhotoByProductID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", Request("ProductID"))
                Dim MainPhotoName As String = ""
                ' ExecuteScalar gives Nothing when the procedure returns no rows, which hides the
                ' image. Otherwise the query runs a second time to read the value as a string.
                If .ExecuteScalar() IsNot Nothing Then
                    MainPhotoName = CType(.ExecuteScalar, String)

                    ' A value containing "://" is used as a full URL for both the link and the
                    ' image. Anything else is a base name under the product image folder, so "p12"
                    ' becomes folder + "p12_big.jpg" for the link and folder + "p12_small.jpg" for
                    ' the image. rel="lightbox" marks the link for the client-side lightbox.
                    If MainPhotoName.Contains("://") Then
                        linkImgProduct.NavigateUrl = MainPhotoName.Trim()
                        linkImgProduct.Attributes.Add("rel", "lightbox")
                        imgProduct.ImageUrl = MainPhotoName.Trim()
                    Else
                        linkImgProduct.NavigateUrl = FilePath.Images.GetImageProductPath(False) + MainPhotoName.Trim() & "_big.jpg"
                        linkImgProduct.Attributes.Add("rel", "lightbox")
                        imgProduct.ImageUrl = FilePath.Images.GetImageProductPath(False) + MainPhotoName.Trim() & "_small.jpg"
                    End If
                    imgProduct.Visible = True
                Else
                    imgProduct.Visible = False
                End If

            End With
            objConnAmount.Close()

            ' The photo table goes into ViewState after all queries, so it is serialized into the
            ' page for later postbacks. It is not stored if any query throws.
            Me.ViewState.Add("ProductPhotoIDs", productPhotoIDDt)

            ' When EditItem is present, the basket button is relabeled with the update text on the
            ' first display; btnAddToBasket_Click then replaces that cart row.
            If Not IsPostBack AndAlso Request("EditItem") IsNot Nothing Then
                btnAddToBasket.Text = Resources.Resource.Admin_Update
            End If
        Catch tae As Threading.ThreadAbortException
        Catch ex As Exception
            ' Errors are shown with " at Load" appended and then logged. Finally closes the
            ' connection again, which SqlConnection allows on an already closed connection.
            objConnAmount.Close()
            msgErr(ex.Message + " at Load")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        Finally
            objConnAmount.Close()
        End Try


        ' A new page instance serves each request, so the handler is attached once per request. A
        ' currency switch raised by the master page then reprices through GetOffer.
        Master.SelectedTabMenu = "MainMenu"
        AddHandler Master.CurrencyChanged, AddressOf OnCurrencyChanged
    End Sub

    Protected Sub ThaiRating_Changed(sender As Object, e As RatingEventArgs)
        Dim RatioCmd As SqlCommand
        Dim RatioConn As SqlConnection

        Try
            ' A vote needs a ProductID and a session customer. Anonymous users get the
            ' registered-users-only message, and customers without a login are turned away without
            ' any message.
            If Me.Page.Request("ProductID") = "" Then
                Return
            End If

            If Session("Customer") Is Nothing Then
                lblRatingInfo.Visible = True
                lblRatingInfo.Text = Resources.Resource.Client_Details_VotesCanRegUsers
                Return
            End If

            Dim productID As String = Me.Page.Request("ProductID")
            Dim clientName As String
            If CType(Session("Customer"), Customer.CustomerRow).Login IsNot Nothing Then
                clientName = CType(Session("Customer"), Customer.CustomerRow).Login
            Else
                Return
            End If

            RatioConn = New SqlConnection(Connection.GetConnectionString())
            RatioCmd = New SqlCommand()

            Try
                With RatioCmd
                    .Connection = RatioConn
                    ' The earlier-vote check is repeated here rather than relying on the ReadOnly
                    ' state set in Page_Load, so a second vote by the same login is refused and
                    ' the control locked.
                    .CommandText = "[Catalog].[sp_GetCOUNT_Ratio]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ClientName", clientName)
                    .Parameters.AddWithValue("@ProductID", productID)
                    RatioConn.Open()
                    If .ExecuteScalar >= 1 Then
                        RatioConn.Close()
                        ThaiRating.ReadOnly = True
                        Return
                    End If

                    ' After the vote is inserted, the vote-count label and the average are
                    ' refreshed from the database. The average is then written back to the product
                    ' through sp_UpdateProductRatio.
                    .CommandText = "[Catalog].[sp_InsertRatio]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", productID)
                    .Parameters.AddWithValue("@ProductRatio", e.Value)
                    .Parameters.AddWithValue("@ClientName", clientName)
                    .ExecuteNonQuery()

                    .CommandText = "[Catalog].[sp_GetCOUNTRatioByProductID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", productID)
                    lblSummRating.Text = "(" & CStr(.ExecuteScalar) & " " & Resources.Resource.Client_Details_Votes & ")"

                    .CommandText = "[Catalog].[sp_GetAVGRatioByProductID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", productID)
                    ' If the average comes back fractional, CInt rounds it to the nearest integer,
                    ' with halves going to the even neighbour: 3.5 becomes 4 and 2.5 becomes 2.
                    Dim Rat As Integer = CInt(.ExecuteScalar)
                    ThaiRating.CurrentRating = Rat

                    .CommandText = "[Catalog].[sp_UpdateProductRatio]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", productID)
                    .Parameters.AddWithValue("@Ratio", Rat)
                    .ExecuteNonQuery()

                    RatioConn.Close()
                End With
            Catch ex As Exception
                ' A database failure returns before the control is locked and the thank-you text
                ' shown, so the rating's ReadOnly state stays as it was.
                RatioConn.Close()
                msgErr(ex.Message + " at RatioBD")
                LanvoLin.Core.Debug.LogError(ex, sender, e)
                Return
            End Try

            ThaiRating.ReadOnly = True
            lblRatingInfo.Visible = True
            lblRatingInfo.Text = Resources.Resource.Client_Details_YourVoiceTaken

        Catch ex As Exception
            msgErr(ex.Message + "at Ratio")
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try
    End Sub

    <WebMethod(), ScriptMethod()>
    Public Shared Function ServiceUpMethod(current As Integer, tag As String) As Integer
        ' Page method for stepping the amount up by one, capped at 9999. So 9998 becomes 9999, and
        ' 9999 or any larger input returns 9999.
        If current + 1 < 9999 Then
            current = current + 1
        Else
            current = 9999
        End If
        Return current
    End Function

    <ScriptMethod(), System.Web.Services.WebMethod()>
    Public Shared Function ServiceDownMethod(current As Integer, tag As String) As Integer
        ' Steps down by one only while the result stays at 0 or above, so 1 becomes 0 and 0 stays
        ' 0. A negative input is returned unchanged.
        If current - 1 >= 0 Then
            current = current - 1
        End If
        Return current
    End Function

    Private Sub GetOffer()
        ' The connection is opened before Try, so if Open fails nothing below runs and the
        ' exception reaches the caller, Page_LoadComplete or the currency handler.
        Dim offerConn = New SqlConnection(Connection.GetConnectionString())
        offerConn.Open()
        Dim offerCmd = New SqlCommand()
        Dim countAmount As Integer
        Dim drAmount As SqlDataReader = Nothing
        Try
            With offerCmd
                .Connection = offerConn
                .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' Offer rows are looked up by product and by the session's OfferListID. Each row
                ' read updates the availability and price labels, so with several rows the last
                ' one decides what is shown.
                .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                drAmount = .ExecuteReader()
                Dim currendcyValue As Decimal
                Do While drAmount.Read()
                    ' An amount of 0 marks the product as not available and hides the basket
                    ' button; any other amount shows the available text.
                    If CInt(drAmount("Amount")) = 0 Then
                        lblAvailiableAmount.Text = Resources.Resource.Client_Details_NotAvailable
                        pnlAmount.Visible = True
                        btnAddToBasket.Visible = False
                    Else
                        lblAvailiableAmount.Text = Resources.Resource.Client_Details_Available
                        pnlAmount.Visible = True
                    End If
                    countAmount += 1
                    ' Picks the rate whose ISO3 code equals the session's current currency. When
                    ' none matches, the rate stays 0 and is passed on as 0.
                    For Each row As Currency.CurrencyRow In Session("Currency")
                        If row.CurrencyISO3 = Session("CurrentCurrency") Then
                            currendcyValue = row.CurrencyValue
                        End If
                    Next
                    lblPrice.Text = ""
                    lblOldPrice.Text = ""
                    ' A zero price means price on request: the contact text replaces the price and
                    ' the basket button is hidden.
                    If drAmount("Price") = 0 Then
                        lblPrice.Text = Resources.Resource.Client_Catalog_ContactWithUs
                        pnlNormalPrice.Visible = True
                        pnlPriceWithDiscount.Visible = False
                        btnAddToBasket.Visible = False
                    Else
                        Dim price As Decimal = CType(drAmount("Price"), Decimal)
                        Dim additionalPrice As Decimal = 0

                        ' Selected custom options add to the base price. Absolute options add
                        ' PriceBC directly, and any other type adds PriceBC percent of the base
                        ' price. Example: base 200 with an absolute option of 15 and a 10 percent
                        ' option gives 15 + 20 = 35 extra, so 235 goes to GetStringPrice.
                        If customOpt.SelectedOptions IsNot Nothing Then

                            For Each selOption In customOpt.SelectedOptions
                                If selOption IsNot Nothing Then
                                    If selOption.PriceType = LanvoLin.Data.OptionPriceType.Absolute Then
                                        additionalPrice = additionalPrice + selOption.PriceBC
                                    Else
                                        additionalPrice = additionalPrice + (selOption.PriceBC * price) / 100
                                    End If
                                End If
                            Next
                        End If

                        ' Without a product discount, the session's group discount is passed to
                        ' GetStringPrice. With one, the old price uses the group discount while
                        ' the new price uses only the product's Discount, and the label shows that
                        ' percentage, such as 10%.
                        If CType(drAmount("Discount"), Decimal) = 0 Then
                            'Òîâàð áåç ñêèäêè
                            lblPrice.Text = catalog.GetStringPrice(CDbl(drAmount("Price")) + CDbl(additionalPrice), CDbl(CDec(currendcyValue)), CStr(Session("CurrentCurrencyCode")), CDbl(CType(Session("GroupDiscount"), Decimal)))
                            pnlNormalPrice.Visible = True
                            pnlPriceWithDiscount.Visible = False
                        Else
                            'Òîâàð ñî ñêèäêîé
                            lblOldPrice.Text = catalog.GetStringPrice(CDbl(drAmount("Price")) + CDbl(additionalPrice), CDbl(CDec(currendcyValue)), CStr(Session("CurrentCurrencyCode")), CDbl(CType(Session("GroupDiscount"), Decimal)))
                            lblPriceWithDiscount.Text = catalog.GetStringPrice(CDbl(drAmount("Price")) + CDbl(additionalPrice), CDbl(CDec(currendcyValue)), CStr(Session("CurrentCurrencyCode")), CDbl(CType(drAmount("Discount"), Decimal)))
                            lblDiscount.Text = Resources.Resource.Client_Details_Discount & " " & drAmount("Discount") & "%"
                            pnlNormalPrice.Visible = False
                            pnlPriceWithDiscount.Visible = True
                        End If
                    End If
                Loop
                drAmount.Close()
                ' With no offer row for this price list, the basket button is disabled and a zero
                ' price shown. With at least one row, the amount box panel is shown.
                If countAmount = 0 Then
                    btnAddToBasket.Enabled = False
                    lblPrice.Text = catalog.GetStringPrice(0.0R)
                    pnlNormalPrice.Visible = True
                    pnlPriceWithDiscount.Visible = False
                Else
                    pnlTxtAmount.Visible = True
                End If
            End With
        Finally
            ' The reader is closed again in Finally so an exception inside the loop does not leave
            ' it open; closing an already closed reader has no effect.
            If drAmount IsNot Nothing Then drAmount.Close()
            offerConn.Close()
        End Try
    End Sub

    Private Sub OnCurrencyChanged(sender As Object, e As EventArgs)
        ' Reprices when the master page raises CurrencyChanged, so the price labels follow the new
        ' currency in the same response.
        GetOffer()
    End Sub

    Protected Sub btnAddToBasket_Click(sender As Object, e As EventArgs) Handles btnAddToBasket.Click
        ' Any earlier error is hidden before the checks. Invalid custom options show their own
        ' validation and stop the handler.
        lblerror.Visible = False

        If Not customOpt.IsValid Then
            customOpt.ShowValidation()
            Return
        End If

        'äëÿ òîãî ÷òîáû â òåêñò áîêñ ââåëè äðóãîå ñèìâîëû
        Dim amount As Integer = -1
        ' Input that does not parse as an integer, or parses below 1, returns without a message
        ' and leaves the cart untouched.
        If Not Integer.TryParse(txtAmount.Text, amount) OrElse amount < 1 Then
            Return
        End If

        ' The cart wraps the basket table held in session, so rows added or deleted through it
        ' change the session basket.
        Dim cart As New LanvoLin.ShoppingCart(CType(Session("Basket"), Basket.BasketDataTable))

        If Request("EditItem") IsNot Nothing Then
            ' EditItem is a row index into the cart table. For a signed-in customer, the stored
            ' temporary-cart entry for the old options is first set to amount "0". Then the old
            ' row is deleted and a new row added with the current amount and options.
            Dim itemIndex As Integer = CType(Request("EditItem"), Integer)

            Dim oldBasketRow = CType(cart.Data.Rows(itemIndex), Basket.BasketRow)
            If Session("Customer") IsNot Nothing Then
                cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, CType(Request("ProductID"), String), CStr(0), oldBasketRow.SelectedOptions)
            End If
            oldBasketRow.Delete()
            Dim removedItemIndex As Integer = -1

            Dim basketRow = cart.AddProduct(CStr(Request("ProductID")), CInt(txtAmount.Text), CInt(Session("OfferListID")), CType(Session("GroupDiscount"), Decimal), customOpt.CustomOptions, customOpt.SelectedOptions)

            If Session("Customer") IsNot Nothing Then
                cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, CType(Request("ProductID"), String), CType(CInt(txtAmount.Text), String), basketRow.SelectedOptions)
            End If

            ' The saved return URL keeps only the page path and ProductID and drops EditItem, so
            ' coming back from the cart shows a normal add rather than another edit.
            Session.Add("UserCameFromURL", Page.Request.Url.AbsolutePath + "?ProductID=" + Request("ProductID"))
            Page.Response.Redirect("ShoppingCart.aspx")
        Else

            Dim indexForRemoving As Integer = -1

            ' For a new item, the row returned by AddProduct supplies the selected options for the
            ' customer's temporary cart. The return URL saved afterwards is the full original URL,
            ' query string included.
            Dim basketRow = cart.AddProduct(CStr(Request("ProductID")), CInt(txtAmount.Text), CInt(Session("OfferListID")), CType(Session("GroupDiscount"), Decimal), customOpt.CustomOptions, customOpt.SelectedOptions)
            If Session("Customer") IsNot Nothing Then
                cart.UpdateCustomerTempShopingCart(CType(Session("Customer"), Customer.CustomerRow).ID, CType(Request("ProductID"), String), CType(CInt(txtAmount.Text), String), basketRow.SelectedOptions)
            End If

            Session.Add("UserCameFromURL", Page.Request.Url.OriginalString)
            Page.Response.Redirect("ShoppingCart.aspx")
        End If
    End Sub
#End Region

#Region "DataList events"
    ' Êàðòèíêà â DataList
    Protected Sub DataListPhotos_ItemCommand(source As Object, e As DataListCommandEventArgs)
        If e.CommandName = "ChangeImage" Then
        End If
    End Sub ' DataListPhotos_ItemCommand

#End Region


#Region "Forum area"

    Protected Sub btnPOSTSend_Click(sender As Object, e As EventArgs)
        ' The photo tab loses Active before any check, so this happens even when the post is
        ' rejected below.
        tabPhoto.Active = False
        If Me.Page.Request("ProductID") = "" Then
            Return
        End If
        ' An empty editor value shows the empty-text label and stops before the name validator and
        ' the captcha are checked.
        If String.IsNullOrEmpty(fckPOSTText.Value) Then
            lblEmptyPostText.Visible = True
            Return
        Else
            lblEmptyPostText.Visible = False
        End If

        RequiredFieldValidator1.Validate()
        If Not RequiredFieldValidator1.IsValid Then
            Return
        End If

        ' An empty captcha answer only shows the prompt; the insert sits in the Else branch, so
        ' nothing is saved. A wrong answer shows the prompt and returns. TryNew runs after every
        ' answer that is checked.
        If txtValid1.Text = "" Then
            LabelValid_ask.Visible = True
        Else
            If ValidShield1.Validate(txtValid1.Text) Then
                LabelValid_ask.Visible = False
                ValidShield1.TryNew()
            Else
                LabelValid_ask.Visible = True
                ValidShield1.TryNew()
                Return
            End If

            Dim objConnPOST As SqlConnection
            Dim objCmdPOST As SqlCommand
            Dim productID As String = Me.Page.Request("ProductID")
            ' IDCode joins unpadded time parts and then the seconds again: at 14:05:09.123 it is
            ' "14"+"5"+"9"+"123"+"9" = "14591239". The same value goes into the delete link in the
            ' mail below.
            Dim messageID As String = CStr(Now.Hour) & CStr(Now.Minute) & CStr(Now.Second) & CStr(Now.Millisecond) & CStr(Now.Second)

            objConnPOST = New SqlConnection(Connection.GetConnectionString())
            objCmdPOST = New SqlCommand()
            Try
                With objCmdPOST
                    .Connection = objConnPOST
                    .CommandText = "[Catalog].[sp_InsertProductDiscussion]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", productID)
                    .Parameters.AddWithValue("@UserName", txtPOSTName.Text)
                    .Parameters.AddWithValue("@Subject", "")
                    .Parameters.AddWithValue("@Text", fckPOSTText.Value)
                    .Parameters.AddWithValue("@IDCode", messageID)
                    objConnPOST.Open()
                    .ExecuteNonQuery()
                    objConnPOST.Close()
                End With
                ' After the insert, the list is rebound so the new post, the empty-list label and
                ' the tab header count match the database in this response.
                DataList1.DataBind()
                If DataList1.Items.Count = 0 Then
                    labelNoComments.Visible = True
                Else
                    labelNoComments.Visible = False
                End If
                tabReviews.HeaderText = Resources.Resource.Client_Details_Reviews & " <span style='font-size: 11px;'>(" + DataList1.Items.Count.ToString + ")</span>"

                ' The notification goes to the address in Session("MailProductDiscuss"). If
                ' building or sending the mail fails, the post is already saved: a generic error
                ' is shown and Exit Sub skips POSTClear, so the form keeps its text.
                Try
                    Dim mailSubject As String = Resources.Resource.Client_Details_CommentAdded & " " & Now.ToString
                    Dim mailTo = New clsMailParam_OnProductDiscuss With {.Author = txtPOSTName.Text, .DateString = Now.ToString, .DeleteLink = Settings.GetSiteUrl() & "/DeleteMessage.aspx?MessID=" & messageID, .ProductLink = Settings.GetSiteUrl() & "/Details.aspx?ProductID=" & productID, .SKU = lblStockNumber.Text, .ProductName = lblProductName.Text, .Text = fckPOSTText.Value}
                    Dim mailBody As String = SendMail.BuildMail(mailTo)
                    SendMail.SendMail(CStr(Session("MailProductDiscuss")), mailSubject, mailBody, True)
                Catch ex As Exception
                    msgErr(Resources.Resource.Client_Details_Error)
                    LanvoLin.Core.Debug.LogError(ex, sender, e)
                    Exit Sub
                End Try

                POSTClear()
            Catch ex As Exception
                ' Failures in the insert or rebind are shown with " atInsertPOST" appended and
                ' then logged.
                objConnPOST.Close()
                msgErr(ex.Message + " atInsertPOST")
                LanvoLin.Core.Debug.LogError(ex, sender, e)
            End Try
        End If
    End Sub

    Protected Sub btnPOSTClear_Click(sender As Object, e As EventArgs)
        tabPhoto.Active = False
        ' The photo tab loses Active, as in the post handler, before the form is emptied.
        POSTClear()
    End Sub

    Protected Sub POSTClear()
        ' Empties the name, the editor text and the captcha answer; the question form has its own
        ' QuestionFormClear.
        txtPOSTName.Text = ""
        fckPOSTText.Value = ""
        txtValid1.Text = ""
    End Sub

    Protected Sub DataList1_ItemCommand(source As Object, e As DataListCommandEventArgs) Handles DataList1.ItemCommand
        ' Only the DeletePOST command acts. CommandArgument carries the discussion ID passed to
        ' the delete procedure, and the list, empty-list label and tab count are then refreshed as
        ' after a new post.
        If e.CommandName = "DeletePOST" Then
            tabPhoto.Active = False

            Dim objConnPOST As SqlConnection
            Dim objCmdPOST As SqlCommand
            objConnPOST = New SqlConnection(Connection.GetConnectionString())
            objCmdPOST = New SqlCommand()
            Try
                With objCmdPOST
                    .Connection = objConnPOST
                    .CommandText = "[Catalog].[sp_DeleteProductDiscussionByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", e.CommandArgument)
                    objConnPOST.Open()
                    .ExecuteNonQuery()
                    objConnPOST.Close()
                End With
                DataList1.DataBind()
                If DataList1.Items.Count = 0 Then
                    labelNoComments.Visible = True
                Else
                    labelNoComments.Visible = False
                End If
                tabReviews.HeaderText = Resources.Resource.Client_Details_Reviews & "<span style='font-size: 11px;'>(" + DataList1.Items.Count.ToString + ")</span>"
            Catch ex As Exception
                objConnPOST.Close()
                msgErr(ex.Message + " atDeletePOST")
                LanvoLin.Core.Debug.LogError(ex, source, e)
            End Try
        End If
    End Sub
#End Region

#Region "Navigation Discuss"

    Protected Sub ImageButtonDicuss_Click(sender As Object, e As ImageClickEventArgs)
        ' Reuses the link button's handler, passing the page as sender and no event data.
        LinkButtonDicuss_Click(Me, Nothing)
    End Sub

    Protected Sub LinkButtonDicuss_Click(sender As Object, e As EventArgs)
        ' Without a ProductID nothing happens. Otherwise the page reloads with View=discuss
        ' appended, and Response.Redirect ends the current response.
        If Me.Page.Request("ProductID") = "" Then
            Return
        End If
        Me.Page.Response.Redirect("details.aspx?ProductID=" & Me.Page.Request("ProductID") & "&View=discuss")
    End Sub

    Protected Sub LinkButton3_Click(sender As Object, e As EventArgs)
        If Me.Page.Request("ProductID") = "" Then
            Return
        End If
        ' Reloads the page with only ProductID, dropping any View parameter.
        Me.Page.Response.Redirect("details.aspx?ProductID=" & Me.Page.Request("ProductID"))
    End Sub

#End Region

#Region "Question form"

    Protected Sub LinkButton4_Click(sender As Object, e As EventArgs)
        If Me.Page.Request("ProductID") = "" Then
            Return
        End If
        ' Reloads with only ProductID, in the same way as LinkButton3_Click.
        Me.Page.Response.Redirect("details.aspx?ProductID=" & Me.Page.Request("ProductID"))
    End Sub
    Protected Sub ImageButtonQuestion_Click(sender As Object, e As ImageClickEventArgs)
        ' Delegates to LinkButtonQuestion_Click with the page as sender.
        LinkButtonQuestion_Click(Me, Nothing)
    End Sub

    Protected Sub LinkButtonQuestion_Click(sender As Object, e As EventArgs)
        ' Reloads with View=question appended; without a ProductID nothing happens.
        If Me.Page.Request("ProductID") = "" Then
            Return
        Else
            ' Âûâîäèì ôîðìó â MVND
            Me.Page.Response.Redirect("details.aspx?ProductID=" & Me.Page.Request("ProductID") & "&View=question")
        End If
    End Sub

    Protected Sub btnClearQuestionForm_Click(sender As Object, e As EventArgs)
        ' The review tab loses Active, then all four question fields are emptied, the captcha
        ' answer included.
        tabReviews.Active = False
        QuestionFormClear()
    End Sub

    Protected Sub QuestionFormClear()
        txtQuesName.Text = ""
        txtQuesEmail.Text = ""
        txtQuesText.Text = ""
        txtValid_question.Text = ""
    End Sub

    Protected Sub btnSendQuestion_Click(sender As Object, e As EventArgs)
        tabReviews.Active = False

        ' All four validators run before any is checked, so every failing field is evaluated at
        ' once. The checks below then return on the first failure.
        RequiredFieldValidator2.Validate()
        RequiredFieldValidator3.Validate()
        RequiredFieldValidator4.Validate()
        RegularExpressionValidator1.Validate()

        If Not RequiredFieldValidator2.IsValid Then
            Return
        End If
        If Not RequiredFieldValidator3.IsValid Then
            Return
        End If
        If Not RequiredFieldValidator4.IsValid Then
            Return
        End If
        If Not RegularExpressionValidator1.IsValid Then
            Return
        End If

        ' Same captcha flow as the forum post: an empty answer shows the prompt and sends nothing,
        ' a wrong answer shows it and returns, and TryNew runs after each answer that is checked.
        If txtValid_question.Text = "" Then
            LabelValid_question.Visible = True
        Else
            If ValidShield_Question.Validate(txtValid_question.Text) Then
                LabelValid_question.Visible = False
                ValidShield_Question.TryNew()
            Else
                LabelValid_question.Visible = True
                ValidShield_Question.TryNew()
                Return
            End If

            Try
                ' The question mail goes to Session("MailProductQuestion") with the localized
                ' heading plus the current date and time as subject. View 1 follows a send without
                ' exception; view 2 and a generic error follow any exception.
                Dim mailSubject As String = Resources.Resource.Client_Details_QuestionAboutProduct + " " + Now.ToString
                Dim mailTo = New clsMailParam_OnQuestionAboutProduct With {.Author = txtQuesName.Text, .DateString = Now.ToString, .Text = txtQuesText.Text, .UserMain = txtQuesEmail.Text}
                Dim mailBody As String = SendMail.BuildMail(mailTo)
                SendMail.SendMail(CStr(Session("MailProductQuestion")), mailSubject, mailBody, True)
                mvQuestion.ActiveViewIndex = 1
            Catch ex As Exception
                mvQuestion.ActiveViewIndex = 2
                msgErr(Resources.Resource.Client_Details_Error)
                LanvoLin.Core.Debug.LogError(ex, sender, e)
            End Try
        End If
    End Sub
#End Region

#Region "shopping cart"
    Protected Sub LinkButton2_Click(sender As Object, e As EventArgs)
        ' A visible error in lblerror keeps the user on this page. Otherwise the current URL is
        ' stored in session as UserCameFromURL before redirecting to the cart.
        If msgErr() Then
            Return
        End If

        Session.Add("UserCameFromURL", Page.Request.Url.OriginalString)
        Page.Response.Redirect("ShoppingCart.aspx")
    End Sub
#End Region

    Protected Sub Page_LoadComplete(sender As Object, e As EventArgs) Handles Me.LoadComplete
        ' ASP.NET raises postback event handlers between Load and LoadComplete, so pricing here
        ' reflects option changes made in this request. It also runs on first loads.
        GetOffer()
    End Sub

    Protected Sub Page_PreRender(sender As Object, e As EventArgs) Handles Me.PreRender
        ' A related-products count of 0 or less hides the related-products tabs, except -1, which
        ' leaves them shown.
        If (relatedProducts.ProductsCount <> -1 AndAlso relatedProducts.ProductsCount < 1) Then
            tabsRelatedProducts.Visible = False
        End If

        Dim meta As HtmlMeta
        ' The title and meta tags come from the product's meta info through
        ' Helper.GetPageMetaInfo. Two new HtmlMeta controls are added to the head each time the
        ' page renders.
        Dim productMeta = ProductService.GetProductMetaInfo(Request("ProductID"))
        Dim pageMeta = Helper.GetPageMetaInfo(productMeta)

        ' Set title
        Header.Title = pageMeta.Title

        ' Set keywords
        meta = New HtmlMeta()
        meta.Name = "Keywords"
        meta.Content = pageMeta.MetaKeywords
        Header.Controls.Add(meta)

        ' Set description
        meta = New HtmlMeta()
        meta.Name = "Description"
        meta.Content = pageMeta.MetaDescription
        Header.Controls.Add(meta)
    End Sub

    Protected Sub SqlDataSourceForum_Init(sender As Object, e As EventArgs) Handles SqlDataSourceForum.Init
        ' The connection string is assigned in the data source's own Init, so it is in place
        ' before any select issued during Load or by later handlers.
        SqlDataSourceForum.ConnectionString = Connection.GetConnectionString()
    End Sub
End Class
