Imports System.Configuration
Imports System.IO
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Resources
Imports LanvoLin
Imports LanvoLin.Core
Imports LanvoLin.Data
Imports LanvoLin.Helpers
Imports System.Drawing

Partial Class Admin_Product
    Inherits System.Web.UI.Page

    Protected _Product As Product = Nothing
    Dim itemCount As Integer = 5
    Protected _Paging As SqlPaging
    Protected _AddingNewProduct As Boolean = False    ' WIL CONTAINT TRUE IF ADDING NEW PRODUCT
    Private _ProductPhoto As String

    Protected sShowCurrentTabScript As String = String.Empty

    Private _CustomOptions As IList(Of CustomOption) = Nothing
#Region "Private Properties"
    Private _ProductId As String
    Private _ShowValidation As Boolean = False
    Private _Valid As Boolean = True
#End Region

#Region "Actions"

    'Overrided method of Page class in order to
    'apply selected localization
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
        End If
    End Sub

    Private Sub Msg(ByVal messageText As String)
        lMessage.Visible = True
        lMessage.Text = messageText
    End Sub

    Private Function isMsgErr() As Boolean
        Return lblError.Visible
    End Function
#End Region

    Protected Sub Redirect()
        If Page.Request.UrlReferrer <> Nothing Then
            Page.Response.Redirect(Page.Request.UrlReferrer.AbsoluteUri)
        Else
            Dim strCategUrl As String = Settings.GetSiteUrl() & "/admin/Catalog.aspx"
            Page.Response.Redirect(strCategUrl)
        End If

    End Sub

    Protected Sub FillRootCategory()
        ddlCategory.DataSource = CategoryService.GetChildCategories("0")
        ddlCategory.DataBind()
    End Sub

    Protected Sub FillDataListProduct()
    End Sub

    Protected Sub FillDataListProduct(ByVal currVaue As String)
        ddlCategory.SelectedValue = currVaue
    End Sub

    Protected Sub ddlCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlCategory.SelectedIndexChanged
        LoadCategoryContent()
        _Paging.TableName = "[Catalog].[CategoryContent]('" & ddlCategory.SelectedValue.Replace("'", "''") & "')"
        _Paging.CurrentPageIndex = 1
        hlAddProduct.NavigateUrl = "Product.aspx?CategoryId=" & ddlCategory.SelectedValue
        UpdateCategoryContentPanel()
    End Sub

    Protected Function Html_ProductImage() As String
        If String.IsNullOrEmpty(_ProductPhoto) Then
            Return "<img style='margin-right: 30px; border: solid 1px gray;' src='images/nophoto.gif' />"
        ElseIf _ProductPhoto.Contains("://") Then
            Return "<img style='margin-right: 30px; border: solid 1px gray;' width='120' src='" & _ProductPhoto & "' />"
        Else
            Return "<img style='margin-right: 30px; border: solid 1px gray;' src='" & FilePath.Images.GetImageProductPath(True) & _ProductPhoto & "_small.jpg' />"
        End If
    End Function

    Protected Function IsValidTab(tab As Integer) As Boolean
        Return Validators.Cast(Of Object).Select(Function(v) DirectCast(v, BaseValidator)).Where(Function(v) v.ValidationGroup.Equals(tab.ToString()) AndAlso Not v.IsValid).ToArray().Length = 0
    End Function

    Protected Function GetPageTitle() As String
        Return String.Format("{0} - {1}", Settings.GetShopName, Resource.Admin_Product_SubHeader)
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        If Request("categoryid") Is Nothing And Request("productid") Is Nothing Then
            Page.Response.Redirect("Catalog.aspx?CategoryId=0")
        End If

        Try
            Page.Title = String.Format("{0}", Settings.GetShopName)

            Dim ci As Globalization.CultureInfo = Globalization.CultureInfo.CreateSpecificCulture("en")
            ci.NumberFormat.NumberGroupSeparator = " "
            Threading.Thread.CurrentThread.CurrentCulture = ci
            ' DETECT IF ADDING NEW PRODUCT: IF A PRODUCTID IS SPECIFIED IN PARAMS THEN EDITING, ELSE - ADDING NEW PRODUCT
            _AddingNewProduct = String.IsNullOrEmpty(Request("productid"))
            _ProductId = Request("ProductID")
            If Request("categoryid") IsNot Nothing Then
                sn.BuildNavigation2(Request("categoryid"))
            End If
            _CustomOptions = Me.ViewState("CustomOptions")
            If Not IsPostBack Then
                ' ACTIONS TO BE DONE IF IT'S NOT A POSTBACK - NOT REFRESH NOR A CHANGE ON A COMBO INSIDE THE PAGE
                If Not _AddingNewProduct Then   ' EDITING PRODUCT, SHOW PRODUCT'S VALUES
                    _Product = ProductService.GetProductById(Request("productid"), CType(Session("OfferListID"), Integer))
                    _ProductPhoto = _Product.Photo
                    Me.ViewState("ArtNo") = _Product.ArtNo

                    _CustomOptions = CustomOptionsService.GetCustomOptionsByProductId(Request("productid"))
                    UpdateCustomOptions()

                    fvMain.DefaultMode = FormViewMode.Edit
                    fvMain.ChangeMode(FormViewMode.Edit)
                Else    ' NEW PRODUCT
                    _Product = New Product
                    _Product.Name = Resource.Admin_Product_AddNewProduct

                    _Product.Offers = New List(Of Offer)
                    _Product.Offers.Add(New Offer)

                    _Product.Offers(0).Price = 0
                    _Product.Offers(0).Amount = 1
                    _Product.Offers(0).Unit = ""

                    If String.IsNullOrEmpty(Request("categoryid")) Then
                        _Product.ParentCategory = CategoryService.GetFirstCategory.Id
                    Else
                        _Product.ParentCategory = Request("categoryid")
                    End If
                    fvMain.DefaultMode = FormViewMode.Insert
                    fvMain.ChangeMode(FormViewMode.Insert)
                End If


                sn.BuildNavigation2(_Product.ParentCategory)

                _Paging = New SqlPaging()
                _Paging.TableName = String.Format("[Catalog].[CategoryContent]('{0}')", _Product.ParentCategory.Replace("'", "''"))
                _Paging.ItemsPerPage = 18

                Dim fld As New Field
                fld.Name = "ItemType"
                fld.Sorting = SortDirection.Ascending
                _Paging.AddField(fld)

                fld = New Field
                fld.Name = "Name"
                _Paging.AddField(fld)

                fld = New Field
                fld.Name = "SortOrder"
                fld.Sorting = SortDirection.Ascending
                _Paging.AddField(fld)

                fld = New Field
                fld.Name = "ID"
                fld.Sorting = SortDirection.Ascending
                _Paging.AddField(fld)
                Dim pn As Integer = 1

                If Not String.IsNullOrEmpty(Request("pn")) Then
                    Integer.TryParse(Request("pn"), pn)
                End If
                _Paging.CurrentPageIndex = pn


                hlAddProduct.NavigateUrl = "Product.aspx?CategoryId=" & _Product.ParentCategory

                FillRootCategory()

                Dim allCatdParent As IList(Of Category) = CategoryService.GetParentCategories(_Product.ParentCategory)
                If allCatdParent.Count > 0 Then ddlCategory.SelectedValue = allCatdParent(allCatdParent.Count - 1).Id

                Me.ViewState("ParentCategory") = _Product.ParentCategory

                If Not _Product.ParentCategory.Equals("0") Then
                    lParentCategory.Text = CategoryService.GetCategory(_Product.ParentCategory).Name
                Else
                    Dim cc As Category = CategoryService.GetFirstCategory
                    _Product.ParentCategory = cc.Id
                    If tree.Nodes.Count > 0 Then tree.Nodes(0).Select()
                End If
                UpdateCategoryContentPanel()

                ' Mono rebinds a grid whose parameters change during its first bind, which breaks its data keys.
                sdsPhotos.Select(DataSourceSelectArguments.Empty)
                sdsProperties.Select(DataSourceSelectArguments.Empty)
                Page.DataBind()

                fvMain.FindControl("txtName").Focus()

                btnSave.Enabled = Not Demo.isDemoEnabled
                If Demo.isDemoEnabled Then
                    Msg(Resource.Admin_Product_DemoMode)
                End If
            End If
        Catch ex As Exception
            Msg(ex.Message & " at Load (1)")
            Debug.LogError(ex, sender, e)
        End Try

    End Sub


    Protected Function ConvertID(ByVal intValue As Integer) As String
        Dim sValue As String = "IDP"
        For i As Integer = 1 To 7 - CType(intValue, String).Length
            sValue = sValue & "0"
        Next

        sValue = sValue & CType(intValue, String)
        Return sValue

    End Function

#Region "Fields Validation"
    Private Function ValidateInput() As Boolean
        lblError.Text = ""
        Dim result As Boolean = True

        Return result
    End Function
#End Region

    Private Sub LoadCustomOptions()
        Dim lst As New List(Of CustomOption)
        For Each ri As RepeaterItem In rCustomOptions.Items
            Dim co As New CustomOption
            co.Id = Integer.Parse(CType(ri.FindControl("hfId"), HiddenField).Value)
            co.ProductId = CType(ri.FindControl("hfProductId"), HiddenField).Value
            If String.IsNullOrEmpty(CType(ri.FindControl("txtTitle"), TextBox).Text) Then
                _Valid = False
            End If
            Dim sortOrder As Integer
            If Not Integer.TryParse(CType(ri.FindControl("txtSortOrder"), TextBox).Text, sortOrder) Then
                _Valid = False
            End If
            co.Title = CType(ri.FindControl("txtTitle"), TextBox).Text
            co.InputType = CType(CType(ri.FindControl("ddlInputType"), DropDownList).SelectedValue, CustomOptionInputType)
            co.IsRequired = CType(ri.FindControl("cbIsRequired"), CheckBox).Checked
            Try
                co.SortOrder = CType(CType(ri.FindControl("txtSortOrder"), TextBox).Text, Integer)
            Catch ex As Exception
                co.SetFieldToNull(CustomOptionField.SortOrder)
            End Try

            co.Options = New List(Of OptionItem)
            If co.InputType = CustomOptionInputType.TextBox Then
                Dim o As New OptionItem
                o.Title = " "
                Try
                    o.PriceBC = CType(CType(ri.FindControl("txtPrice"), TextBox).Text, Decimal)
                Catch ex As Exception
                    o.SetFieldToNull(OptionField.PriceBC)
                    _Valid = False
                End Try

                o.PriceType = CType(CType(ri.FindControl("ddlPriceType"), DropDownList).SelectedValue, OptionPriceType)
                co.Options.Add(o)
            Else
                For Each gvr As GridViewRow In CType(ri.FindControl("grid"), GridView).Rows
                    Dim o As New OptionItem
                    o.Id = CType(CType(gvr.Cells(0).FindControl("lId"), Label).Text, Integer)
                    If String.IsNullOrEmpty(CType(gvr.Cells(1).FindControl("txtTitle"), TextBox).Text) And Not (co.InputType = CustomOptionInputType.TextBox Or co.InputType = CustomOptionInputType.Checkbox Or co.InputType = CustomOptionInputType.RadioButton) Then
                        _Valid = False
                    End If
                    o.Title = CType(gvr.Cells(1).FindControl("txtTitle"), TextBox).Text
                    Try
                        o.PriceBC = CType(CType(gvr.Cells(2).FindControl("txtPriceBC"), TextBox).Text, Decimal)
                    Catch ex As Exception
                        o.SetFieldToNull(OptionField.PriceBC)
                        _Valid = False
                    End Try
                    o.PriceType = CType(CType(gvr.Cells(3).FindControl("ddlPriceType"), DropDownList).SelectedValue, OptionPriceType)
                    Try
                        o.SortOrder = CType(CType(gvr.Cells(4).FindControl("txtSortOrder"), TextBox).Text, Integer)
                    Catch ex As Exception
                        o.SetFieldToNull(OptionField.SortOrder)
                        _Valid = False
                    End Try
                    co.Options.Add(o)
                Next
            End If
            lst.Add(co)
        Next
        _CustomOptions = lst
    End Sub

    Private Sub LoadCategoryContent()
        _Paging = Me.ViewState("Paging")

    End Sub

    Private Sub LoadChildCategories(ByVal nodes As TreeNodeCollection, ByVal parentId As String)

        For Each c As Category In CategoryService.GetChildCategories(parentId)
            Dim n As TreeNode = New AsyncTreeNode
            n.Text = String.Concat(c.Name, " (", c.ProductsCount.ToString(), ")")
            n.Value = c.Id
            n.NavigateUrl = "#"
            If c.HasChild Then
                n.Expanded = False
                n.PopulateOnDemand = True
            Else
                n.Expanded = True
                n.PopulateOnDemand = False
            End If

            nodes.Add(n)
        Next

    End Sub

    Private Sub LoadChildCategoriesAndProducts(ByVal node As TreeNode)

        For Each c As CatalogItem In CategoryService.GetChildCategoriesAndProducts(node.Value)
            Dim n As AsyncTreeNode = New AsyncTreeNode
            If c.Type = Catalog.CatalogItemType.Category Then
                n.Bold = True
                n.Enabled = False
            End If
            n.NavigateUrl = "#"
            n.Text = c.Name
            n.Value = c.Id
            If c.ChildCount <> 0 Then
                n.Expanded = False
                n.PopulateOnDemand = True
            Else
                n.Expanded = True
                n.PopulateOnDemand = False
            End If

            node.ChildNodes.Add(n)
        Next

    End Sub

    Protected Sub tree_TreeNodePopulate(sender As Object, e As TreeNodeEventArgs) Handles tree.TreeNodePopulate
        If CType(Me.ViewState("AddingRelatedProduct"), Boolean) Then
            LoadChildCategoriesAndProducts(e.Node)
        Else
            LoadChildCategories(e.Node.ChildNodes, e.Node.Value)
        End If
    End Sub

    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Not Demo.isDemoEnabled Then
            Dim selTabId As String = __liState.Value

            hfDescription.Value = If(mvDescription.ActiveViewIndex = 0, txtDescription.Text, fckDescription.Value)
            hfBriefDescription.Value = If(mvBriefDescription.ActiveViewIndex = 0, txtBriefDescription.Text, fckBriefDescription.Value)

            Dim _NoExistedArtNo As Boolean = True
            Dim _NewArtno As String = CType(fvMain.FindControl("txtStockNumber"), TextBox).Text

            txtPrice.Text = txtPrice.Text.Replace(" ", String.Empty)
            txtPrice.Text = txtPrice.Text.Replace(",", ".")

            If _AddingNewProduct Then
                If TrialLimit.isProductTrialLimitOver() Then
                    Msg(Resource.Admin_TrialLimit_ProductCountOver)
                    Return
                End If
                If ProductService.GetProductByArtNo(_NewArtno, CType(Session("OfferListID"), Integer)) IsNot Nothing Then
                    _NoExistedArtNo = False
                    CType(fvMain.FindControl("lStockNumberError"), Label).Text = Resource.Admin_Product_Duplicate
                    CType(fvMain.FindControl("lStockNumberError"), Label).Visible = True
                End If
                Validate()
                imgExcl1.Visible = Not (IsValidTab(1) AndAlso _NoExistedArtNo)
                imgExcl2.Visible = Not IsValidTab(2)

                If IsValid Then
                    If _NoExistedArtNo Then
                        fvMain.InsertItem(True)
                    End If
                End If
            Else
                Try
                    txtPrice.Text = txtPrice.Text.Replace(" ", String.Empty)
                    txtPrice.Text = txtPrice.Text.Replace(",", ".")

                    If Not _NewArtno.Equals(Me.ViewState("ArtNo")) Then
                        If Not ProductService.GetProductByArtNo(_NewArtno, CType(Session("OfferListID"), Integer)) Is Nothing Then
                            _NoExistedArtNo = False
                            CType(fvMain.FindControl("lStockNumberError"), Label).Text = Resource.Admin_Product_Duplicate
                            CType(fvMain.FindControl("lStockNumberError"), Label).Visible = True
                        End If
                    End If
                    Validate()
                    imgExcl1.Visible = Not (IsValidTab(1) AndAlso _NoExistedArtNo)
                    imgExcl2.Visible = Not IsValidTab(2)
                    LoadCustomOptions()
                    imgExcl6.Visible = Not _Valid
                    _ShowValidation = Not _Valid
                    If IsValid AndAlso _Valid Then
                        If _NoExistedArtNo Then
                            fvMain.UpdateItem(True)
                            CustomOptionsService.SubmitCustomOptionsWithSameProductId(_ProductId, _CustomOptions)
                            _CustomOptions = CustomOptionsService.GetCustomOptionsByProductId(_ProductId)
                            _Product = ProductService.GetProductById(Page.Request("productid"), CType(Session("OfferListID"), Integer))
                            _ProductPhoto = _Product.Photo
                            Me.Page.DataBind()
                        End If
                    End If
                    UpdateCustomOptions()

                    LoadCategoryContent()
                    UpdateCategoryContentPanel()
                    sn.BuildNavigation2(Me.ViewState("ParentCategory"))
                Catch ex As Exception
                    Msg(ex.Message & " at Save")
                    Debug.LogError(ex, sender, e)
                End Try

            End If
        Else
            _Product = ProductService.GetProductById(Page.Request("productid"), CType(Session("OfferListID"), Integer))
            Me.Page.DataBind()
            _ProductPhoto = _Product.Photo
            LoadCategoryContent()
            UpdateCategoryContentPanel()
            UpdateCategoryContentPanel()
            UpdateCustomOptions()
            sn.BuildNavigation2(Me.ViewState("ParentCategory"))
            Msg(Resource.Admin_Restrict_Action_In_demo)
        End If

    End Sub

    Private Sub UpdateCategoryContentPanel()

        rCategoryContent.DataSource = _Paging.PageItems
        rCategoryContent.DataBind()

        If _Paging.CurrentPageIndex > 1 Then
            lbPreviousPage.Enabled = True
        End If
        If _Paging.PageCount > 1 AndAlso _Paging.CurrentPageIndex < _Paging.PageCount Then
            lbNextPage.Enabled = True
        End If

        ddlCurrentPage.Items.Clear()
        For i As Integer = 1 To _Paging.PageCount
            Dim li As ListItem = New ListItem(i.ToString, i.ToString)
            If i = _Paging.CurrentPageIndex Then
                li.Selected = True
            End If

            ddlCurrentPage.Items.Add(li)
        Next


        Me.ViewState("Paging") = _Paging
    End Sub

    Private Sub UpdateCustomOptions()
        rCustomOptions.DataSource = _CustomOptions
        rCustomOptions.DataBind()
        Me.ViewState("CustomOptions") = _CustomOptions
    End Sub

    Protected Sub Page_PreRender(sender As Object, e As EventArgs) Handles Me.PreRender
        If _AddingNewProduct Then
            CType(fvMain.FindControl("chkEnabled"), CheckBox).Checked = True
        End If

        If CInt(__liState.Value) > 1 Then
            sShowCurrentTabScript = sShowCurrentTabScript & "showElement('" & __liState.Value & "');"
        End If
    End Sub

    Protected Sub lbNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbNextPage.Click
        LoadCategoryContent()
        _Paging.CurrentPageIndex += 1
        UpdateCategoryContentPanel()
    End Sub

    Protected Sub lbPreviousPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbPreviousPage.Click
        LoadCategoryContent()
        _Paging.CurrentPageIndex -= 1
        UpdateCategoryContentPanel()
    End Sub

    Protected Sub btnUploadPhoto_Click(sender As Object, e As EventArgs) Handles btnUploadPhoto.Click
        _Product = ProductService.GetProductById(Page.Request("productid"), CType(Session("OfferListID"), Integer))
        Me.Page.DataBind()
        _ProductPhoto = _Product.Photo
        LoadCategoryContent()
        UpdateCategoryContentPanel()
        UpdateCustomOptions()
        sn.BuildNavigation2(Me.ViewState("ParentCategory"))
        If fuPhoto.FileName = "" Or Page.Request("ProductID") Is Nothing Or Demo.isDemoEnabled Then
            If Demo.isDemoEnabled Then
                Msg(Resource.Admin_Restrict_Action_In_demo)
            End If
            Return
        End If

        Dim ofImage As System.Drawing.Image

        Try
            ofImage = System.Drawing.Image.FromStream(fuPhoto.FileContent)
        Catch ex As Exception
            Msg(ex.Message & " at Uploadimage")
            Debug.LogError(ex, sender, e)
            Return
        End Try

        Dim strPriceName As String = ""

        Dim cn As New SqlClient.SqlConnection(Connection.GetConnectionString)
        Dim cmd As New SqlClient.SqlCommand
        Try
            cn.Open()
            With cmd
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_AddProductPhoto]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@path", System.DBNull.Value)
                .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))
                If Not String.IsNullOrEmpty(txtPhotoDescription.Text) Then
                    .Parameters.AddWithValue("@Description", txtPhotoDescription.Text)
                Else
                    .Parameters.AddWithValue("@Description", System.DBNull.Value)
                End If
                .ExecuteNonQuery()
                .CommandText = "[Catalog].[sp_GetProductsByCategory]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))

                strPriceName = .ExecuteScalar

            End With
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Msg(ex.Message & " at FirstStepImage")
            Debug.LogError(ex, sender, e)
            ofImage.Dispose()
            Return
        End Try


        Dim appSettings As AppSettingsReader = New AppSettingsReader()

        Dim nnWidth As Integer
        Dim nnHeight As Integer
        Dim nnSWidth As Integer
        Dim nnSHeight As Integer
        Dim nnMWidth As Integer
        Dim nnMHeight As Integer

        Dim strPath As String = LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut()
        Dim fileName As String = ""

        nnWidth = ofImage.Width
        nnHeight = ofImage.Height
        nnMWidth = ofImage.Width
        nnMHeight = ofImage.Height

        'Save big
        fileName = strPriceName & "_big.jpg"
        Try

            Using newImage As New Bitmap(nnMWidth, nnMHeight)
                newImage.MakeTransparent()
                Using gr As Graphics = Graphics.FromImage(newImage)

                    gr.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    gr.DrawImage(ofImage, 0, 0, nnMWidth, nnMHeight)

                    gr.Flush()

                    ' SAVE NEW IMAGE
                    Using newFile As FileStream = New FileStream(strPath & fileName, FileMode.Create)
                        newImage.Save(newFile, ofImage.RawFormat)
                        newFile.Close()
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Msg(ex.Message & " at _big")
            Debug.LogError(ex, sender, e)
        End Try


        nnSWidth = CType(appSettings.GetValue("middleImageWight", GetType(Int32)), Integer)
        nnSHeight = CType(appSettings.GetValue("middleImageHeight", GetType(Int32)), Integer)


        'Save middle
        fileName = strPriceName & "_middle.jpg"
        'Calcuat appropriate middle picture size
        nnMWidth = nnWidth
        nnMHeight = nnHeight
        If nnMHeight > nnSHeight Then
            nnMWidth = nnMWidth / (nnMHeight / nnSHeight)
            nnMHeight = nnSHeight
        End If
        If nnMWidth > nnSWidth Then
            nnMHeight = nnMHeight / (nnMWidth / nnSWidth)
            nnMWidth = nnSWidth
        End If
        Try
            Using newImageM As New Bitmap(nnMWidth, nnMHeight)

                newImageM.MakeTransparent()
                Using grM As Graphics = Graphics.FromImage(newImageM)

                    grM.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    grM.DrawImage(ofImage, 0, 0, nnMWidth, nnMHeight)

                    grM.Flush()

                    ' SAVE NEW IMAGE
                    Using newFile As FileStream = New FileStream(strPath & fileName, FileMode.Create)
                        newImageM.Save(newFile, ofImage.RawFormat)
                        newFile.Close()
                    End Using
                End Using
            End Using


        Catch ex As Exception
            Msg(ex.StackTrace & " at _middle")
            Debug.LogError(ex, sender, e)
        End Try

        nnSWidth = CType(appSettings.GetValue("smallImageWight", GetType(Int32)), Integer)
        nnSHeight = CType(appSettings.GetValue("smallImageHeight", GetType(Int32)), Integer)


        'Save small
        fileName = strPriceName & "_small.jpg"
        'Calcuat appropriate small picture size
        If nnMHeight > nnSHeight Then
            nnMWidth = nnMWidth / (nnMHeight / nnSHeight)
            nnMHeight = nnSHeight
        End If
        If nnMWidth > nnSWidth Then
            nnMHeight = nnMHeight / (nnMWidth / nnSWidth)
            nnMWidth = nnSWidth
        End If
        Try
            Using newImageS As New Bitmap(nnMWidth, nnMHeight)

                newImageS.MakeTransparent()
                Using grS As Graphics = Graphics.FromImage(newImageS)

                    grS.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    grS.DrawImage(ofImage, 0, 0, nnMWidth, nnMHeight)

                    grS.Flush()

                    ' SAVE NEW IMAGE
                    Using newFile As FileStream = New FileStream(strPath & fileName, FileMode.Create)
                        newImageS.Save(newFile, ofImage.RawFormat)
                        newFile.Close()
                    End Using
                End Using
            End Using

        Catch ex As Exception
            Msg(ex.Message & " at _small")
            Debug.LogError(ex, sender, e)

        End Try

        'Save xsmall
        fileName = strPriceName & "_xsmall.jpg"

        nnSWidth = CType(appSettings.GetValue("xsmallImageWight", GetType(Int32)), Integer)
        nnSHeight = CType(appSettings.GetValue("xsmallImageHeight", GetType(Int32)), Integer)

        'Calcuat appropriate xsmall picture size
        nnMWidth = nnWidth
        nnMHeight = nnHeight
        If nnMHeight > nnSHeight Then
            nnMWidth = nnMWidth / (nnMHeight / nnSHeight)
            nnMHeight = nnSHeight
        End If
        If nnMWidth > nnSWidth Then
            nnMHeight = nnMHeight / (nnMWidth / nnSWidth)
            nnMWidth = nnSWidth
        End If
        Try
            Using newImageS As New Bitmap(nnMWidth, nnMHeight)

                newImageS.MakeTransparent()
                Using grS As Graphics = Graphics.FromImage(newImageS)

                    grS.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    grS.DrawImage(ofImage, 0, 0, nnMWidth, nnMHeight)

                    grS.Flush()

                    ' SAVE NEW IMAGE
                    Using newFile As FileStream = New FileStream(strPath & fileName, FileMode.Create)
                        newImageS.Save(newFile, ofImage.RawFormat)
                        newFile.Close()
                    End Using
                End Using
            End Using

        Catch ex As Exception
            Msg(ex.Message & " at _xsmall")
            Debug.LogError(ex, sender, e)
        End Try
        ofImage.Dispose()
        txtPhotoDescription.Text = ""
        If gvPhotos.Rows.Count < 1 Then
            _ProductPhoto = ProductService.GetProductById(Request("productid"), CType(Session("OfferListID"), Integer)).Photo
            LoadCategoryContent()
            UpdateCategoryContentPanel()
        End If
        _Product = ProductService.GetProductById(Request("productid"), CType(Session("OfferListID"), Integer))
        _ProductPhoto = _Product.Photo
        sn.BuildNavigation2(_Product.ParentCategory)
        gvPhotos.DataBind()
        If Request("tab1floppy") Then
            sShowCurrentTabScript = "$('#itab1floppy').show();$('#tab1floppy').val('true');"
        End If
        If Request("tab2floppy") Then
            sShowCurrentTabScript = sShowCurrentTabScript & "$('#itab2floppy').show();$('#tab2floppy').val('true');"
        End If
        If Request("tab4floppy") Then
            sShowCurrentTabScript = sShowCurrentTabScript & "$('#itab4floppy').show();$('#tab4floppy').val('true');"
        End If
        If Request("tab6floppy") Then
            sShowCurrentTabScript = sShowCurrentTabScript & "$('#itab6floppy').show();$('#tab6floppy').val('true');"
        End If
        If Request("tab7floppy") Then
            sShowCurrentTabScript = sShowCurrentTabScript & "$('#itab7floppy').show();$('#tab7floppy').val('true');"
        End If

    End Sub

    Protected Sub sdsPhoto_Init(sender As Object, e As EventArgs) Handles sdsPhoto.Init
        sdsPhoto.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub sdsPhotos_Init(sender As Object, e As EventArgs) Handles sdsPhotos.Init
        sdsPhotos.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub gvPhotos_RowCommand(sender As Object, e As GridViewCommandEventArgs) Handles gvPhotos.RowCommand
        If e.CommandName = "SelectImage" Then
            If Not Demo.isDemoEnabled Then
                Dim _NewPhotoId As Integer
                Try
                    _NewPhotoId = CType(e.CommandArgument, Integer)
                    Dim ps As New PhotoService
                    ps.SetProductMainPhoto(_NewPhotoId)
                    _ProductPhoto = ProductService.GetProductById(Request("productid"), CType(Session("OfferListID"), Integer)).Photo
                    LoadCategoryContent()
                    UpdateCategoryContentPanel()
                Catch ex As Exception
                    Msg(ex.Message & " at SelectImage")
                    Debug.LogError(ex, sender, e)
                End Try
                gvPhotos.DataBind()
            Else
                _ProductPhoto = ProductService.GetProductById(Request("productid"), CType(Session("OfferListID"), Integer)).Photo
                lPhotoMessage.Text = Resource.Admin_Restrict_Action_In_demo
                lPhotoMessage.Visible = True
            End If
        End If

        If e.CommandName = "DeleteImage" Then
            If Not Demo.isDemoEnabled Then
                Dim Data As New ProductPhotoIDs.ProductPhotoIDsDataTable
                Dim ProductProperties As New ProductProperties.ProductPropertiesDataTable
                Dim cn As New SqlClient.SqlConnection(Connection.GetConnectionString)
                Dim cmd As New SqlClient.SqlCommand
                With cmd
                    .Connection = cn
                    cn.Open()
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_DeleteProductPhoto]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PhotoId", e.CommandArgument)

                    Try
                        .ExecuteNonQuery()
                        If IO.File.Exists(LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut() & e.CommandArgument & "_big.jpg") Then
                            IO.File.Delete(LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut() & e.CommandArgument & "_big.jpg")
                        End If

                        If IO.File.Exists(LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut() & e.CommandArgument & "_middle.jpg") Then
                            IO.File.Delete(LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut() & e.CommandArgument & "_middle.jpg")
                        End If
                        If IO.File.Exists(LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut() & e.CommandArgument & "_small.jpg") Then
                            IO.File.Delete(LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut() & e.CommandArgument & "_small.jpg")
                        End If
                        If IO.File.Exists(LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut() & e.CommandArgument & "_xsmall.jpg") Then
                            IO.File.Delete(LanvoLin.Core.FilePath.Images.GetImageProductPathAbsolut() & e.CommandArgument & "_xsmall.jpg")
                        End If
                    Catch ex As Exception
                        Msg(ex.Message & " at DeleteImage")
                        Debug.LogError(ex, sender, e)
                    End Try


                End With

                cn.Close()
                _ProductPhoto = ProductService.GetProductById(Request("productid"), CType(Session("OfferListID"), Integer)).Photo
                gvPhotos.DataBind()
            Else
                _ProductPhoto = ProductService.GetProductById(Request("productid"), CType(Session("OfferListID"), Integer)).Photo
                lPhotoMessage.Text = Resource.Admin_Restrict_Action_In_demo
                lPhotoMessage.Visible = True
            End If
        End If

    End Sub

    Protected Sub gvPhotos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles gvPhotos.SelectedIndexChanged
        dvPhoto.Visible = True
        dvPhoto.DataBind()
    End Sub

    Protected Sub dvPhoto_ItemCommand(sender As Object, e As DetailsViewCommandEventArgs) Handles dvPhoto.ItemCommand
        If e.CommandName = "Cancel" Then
            gvPhotos.SelectedIndex = -1
            dvPhoto.Visible = False
        End If
    End Sub

    Protected Sub dvPhoto_ItemUpdated(sender As Object, e As DetailsViewUpdatedEventArgs) Handles dvPhoto.ItemUpdated
        gvPhotos.DataBind()
        gvPhotos.SelectedIndex = -1
        dvPhoto.Visible = False
    End Sub

    Protected Sub dvPhoto_ItemUpdating(sender As Object, e As DetailsViewUpdateEventArgs) Handles dvPhoto.ItemUpdating
        If Not Demo.isDemoEnabled Then
            Dim _PhotoSortOrder As Integer = 0
            If Not Integer.TryParse(e.NewValues.Item("PhotoSortOrder"), _PhotoSortOrder) Then
                lPhotoEditError.Text = Resource.Admin_m_Product_NoStringSortOrder
                lPhotoEditError.Visible = True
                e.Cancel = True
            End If
        Else
            _ProductPhoto = ProductService.GetProductById(Request("productid"), CType(Session("OfferListID"), Integer)).Photo
            lPhotoMessage.Text = Resource.Admin_Restrict_Action_In_demo
            lPhotoMessage.Visible = True
        End If
    End Sub

    Protected Sub btnAddPhotoLink_Click(sender As Object, e As EventArgs) Handles btnAddPhotoLink.Click
        If Not Demo.isDemoEnabled Then
            Dim productId As String = Request("ProductID")
            If String.IsNullOrEmpty(txtPhotoUrl.Text) Or String.IsNullOrEmpty(productId) Then
                Return
            End If

            Dim ps As New PhotoService
            ps.AddPhoto(productId, txtPhotoUrl.Text, txtPhotoDescription.Text)

            txtPhotoUrl.Text = String.Empty
            txtPhotoDescription.Text = String.Empty

            gvPhotos.DataBind()
        Else
            _Product = ProductService.GetProductById(Page.Request("productid"), CType(Session("OfferListID"), Integer))
            Me.Page.DataBind()
            _ProductPhoto = _Product.Photo
            LoadCategoryContent()
            UpdateCategoryContentPanel()
            UpdateCategoryContentPanel()
            UpdateCustomOptions()
            sn.BuildNavigation2(Me.ViewState("ParentCategory"))
            Msg(Resource.Admin_Restrict_Action_In_demo)
        End If
    End Sub

    Protected Sub sdsProperties_Init(sender As Object, e As EventArgs) Handles sdsProperties.Init
        sdsProperties.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub sdsProperty_Init(sender As Object, e As EventArgs) Handles sdsProperty.Init
        sdsProperty.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub sdsOtherProducts_Init(sender As Object, e As EventArgs) Handles sdsOtherProducts.Init
        sdsOtherProducts.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub btnAddNewExistProperty_Click(sender As Object, e As EventArgs) Handles btnAddNewExistProperty.Click
        If Not Demo.isDemoEnabled Then
            Dim isInputValid As Boolean = True
            If String.IsNullOrEmpty(txtPropertyValue.Text) Then
                lPropValueRequired0.Visible = True
                isInputValid = False
            End If

            Dim _SortOrder As Integer = 0
            If String.IsNullOrEmpty(txtSortIndex0.Text) Then
                lInvalidSortOrder0.Text = Resource.Admin_m_Product_RequiredField
                isInputValid = False
            ElseIf Not Integer.TryParse(txtSortIndex0.Text, _SortOrder) Then
                lInvalidSortOrder0.Text = Resource.Admin_m_Product_Validation_Int
                isInputValid = False
            End If


            If isInputValid Then
                If Request("ProductID") IsNot Nothing Then
                    Dim cn As New SqlClient.SqlConnection(Connection.GetConnectionString)
                    Dim cmd As New SqlClient.SqlCommand
                    Try
                        With cmd
                            .Connection = cn
                            .CommandText = "[Catalog].[sp_InsertProductProperty]"
                            .CommandType = CommandType.StoredProcedure
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))
                            .Parameters.AddWithValue("@PropertyID", cboPropertyName.SelectedValue)
                            .Parameters.AddWithValue("@Value", txtPropertyValue.Text)
                            .Parameters.AddWithValue("@SortIndex", _SortOrder)
                            cn.Open()
                            .ExecuteNonQuery()
                            cn.Close()
                        End With
                        gvProperties.DataBind()
                        txtPropertyValue.Text = ""
                        txtSortIndex0.Text = ""
                    Catch ex As Exception
                        cn.Close()
                        Msg(ex.Message & " at OtherProduct")
                        Debug.LogError(ex, sender, e)
                    End Try

                End If
            End If
        Else
            lblErrorAddProp.Visible = True
            lblErrorAddProp.Text = Resource.Admin_Restrict_Action_In_demo
        End If
    End Sub

    Protected Sub btnAddNewProductPropertyWithValue_Click(sender As Object, e As EventArgs) Handles btnAddNewProductPropertyWithValue.Click
        If Not Demo.isDemoEnabled Then
            Dim isInputValid As Boolean = True

            If String.IsNullOrEmpty(txtNewPropertyName.Text) Then
                lPropNameRequired.Visible = True
                isInputValid = False
            End If

            If String.IsNullOrEmpty(txtNewPropertyValue.Text) Then
                lPropValueRequired1.Visible = True
                isInputValid = False
            End If

            Dim _SortOrder As Integer = 0
            If String.IsNullOrEmpty(txtSortIndexAdd.Text) Then
                lInvalidSortOrder1.Text = Resource.Admin_m_Product_RequiredField
                isInputValid = False
            ElseIf Not Integer.TryParse(txtSortIndexAdd.Text, _SortOrder) Then
                lInvalidSortOrder1.Text = Resource.Admin_m_Product_Validation_Int
                isInputValid = False
            End If

            If isInputValid Then
                If Page.Request("ProductID") IsNot Nothing Then
                    Dim cn As New SqlClient.SqlConnection(Connection.GetConnectionString)
                    Dim cmd As New SqlClient.SqlCommand
                    Try
                        With cmd
                            .Connection = cn
                            .CommandType = CommandType.StoredProcedure

                            .CommandText = "[Catalog].[sp_GetCOUNTPropertyByName]"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@Name", txtNewPropertyName.Text)
                            cn.Open()
                            If .ExecuteScalar = 0 Then
                                .CommandType = CommandType.StoredProcedure

                                .CommandText = "[Catalog].[sp_InsertProperty]"
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@Name", txtNewPropertyName.Text)
                                .ExecuteNonQuery()
                            End If

                            .CommandType = CommandType.StoredProcedure
                            .CommandText = "[Catalog].[sp_GetProductPropertyIDByName]"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@Name", txtNewPropertyName.Text)

                            Dim PropertyID As Integer = 0

                            If Not .ExecuteScalar Is DBNull.Value Then PropertyID = .ExecuteScalar
                            If PropertyID <> 0 Then
                                .CommandType = CommandType.StoredProcedure
                                .CommandText = "[Catalog].[sp_InsertProductProperty]"
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))
                                .Parameters.AddWithValue("@PropertyID", PropertyID)
                                .Parameters.AddWithValue("@Value", txtNewPropertyValue.Text)
                                .Parameters.AddWithValue("@SortIndex", txtSortIndexAdd.Text)

                                .ExecuteNonQuery()
                            Else
                                Msg(Resource.Admin_m_Product_PropertyError)
                            End If

                        End With
                        cn.Close()

                        gvProperties.DataBind()
                        txtNewPropertyValue.Text = ""
                        txtNewPropertyName.Text = ""
                        txtSortIndexAdd.Text = ""
                        cboPropertyName.DataBind()
                    Catch ex As Exception
                        cn.Close()
                        Msg(ex.Message & " at OtherProduct add")
                        Debug.LogError(ex, sender, e)
                    End Try
                End If
            End If
        Else
            lblErrorAddProp.Visible = True
            lblErrorAddProp.Text = Resource.Admin_Restrict_Action_In_demo
        End If
    End Sub

    Protected Sub rCustomOptions_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles rCustomOptions.ItemCommand
        LoadCustomOptions()
        If e.CommandName.Equals("AddNewOption") Then
            If Not Demo.isDemoEnabled Then
                Dim rCustomOption As CustomOption = _CustomOptions(e.Item.ItemIndex)
                Dim newOption As New OptionItem
                newOption.Id = -1
                newOption.PriceBC = 0
                If rCustomOption.Options.Count > 0 Then
                    newOption.SortOrder = rCustomOption.Options(rCustomOption.Options.Count - 1).SortOrder + 10
                Else
                    newOption.SortOrder = 10
                End If
                rCustomOption.Options.Add(newOption)
            Else
                Msg(Resource.Admin_Restrict_Action_In_demo)
            End If
        ElseIf e.CommandName.Equals("DeleteCustomOptions") Then
            If Not Demo.isDemoEnabled Then
                _CustomOptions.RemoveAt(e.Item.ItemIndex)
            Else
                Msg(Resource.Admin_Restrict_Action_In_demo)
            End If
        End If
        UpdateCustomOptions()
    End Sub

    Protected Sub grid_RowDeleting(sender As Object, e As GridViewDeleteEventArgs)
        LoadCustomOptions()
        Dim coId As Integer = CType((CType(sender, GridView).Parent.FindControl("hfId")), HiddenField).Value
        For Each co As CustomOption In _CustomOptions
            If co.Id = coId Then
                If co.Options.Count > 1 Then
                    co.Options.RemoveAt(e.RowIndex)
                End If
            End If
        Next
        UpdateCustomOptions()
    End Sub


    Protected Sub btnAddCustomOption_Click(sender As Object, e As EventArgs) Handles btnAddCustomOption.Click
        LoadCustomOptions()
        Dim co As New CustomOption(True)
        co.Id = -1
        co.ProductId = _ProductId
        Dim o As New OptionItem
        o.Id = -1
        o.PriceBC = 0
        o.SortOrder = 10
        co.Options = New List(Of OptionItem)
        co.Options.Add(o)
        _CustomOptions.Add(co)
        UpdateCustomOptions()
    End Sub

    Protected Sub grid_RowDataBound(ByVal sender As Object, ByVal e As GridViewRowEventArgs)
        If e.Row.RowType = DataControlRowType.DataRow Then
            If _ShowValidation Then
                If String.IsNullOrEmpty(CType(e.Row.Cells(1).FindControl("txtTitle"), TextBox).Text) Then
                    Dim p As Panel = New Panel()
                    p.CssClass = "validation-advice"
                    p.Controls.Add(New LiteralControl(Resource.Admin_m_Product_RequiredField))
                    e.Row.Cells(1).Controls.AddAt(0, p)
                End If
                Try
                    Dim d As Integer = CType(CType(e.Row.Cells(2).FindControl("txtPriceBC"), TextBox).Text, Integer)
                Catch ex As Exception
                    Dim p As Panel = New Panel()
                    p.CssClass = "validation-advice"
                    p.Controls.Add(New LiteralControl(Resource.Admin_Product_EnterValidNumber))
                    e.Row.Cells(2).Controls.AddAt(0, p)
                End Try
                Try
                    Dim d As Integer = CType(CType(e.Row.Cells(4).FindControl("txtSortOrder"), TextBox).Text, Integer)
                Catch ex As Exception
                    Dim p As Panel = New Panel()
                    p.CssClass = "validation-advice"
                    p.Controls.Add(New LiteralControl(Resource.Admin_Product_EnterValidNumber))
                    e.Row.Cells(4).Controls.AddAt(0, p)
                End Try
            End If
            CType(e.Row.Cells(2).FindControl("ddlPriceType"), DropDownList).SelectedValue = CType(CType(e.Row.DataItem, OptionItem).PriceType, Integer)
        End If
    End Sub

    Protected Sub rCustomOptions_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles rCustomOptions.ItemDataBound
        If _ShowValidation Then
            If String.IsNullOrEmpty(CType(e.Item.FindControl("txtTitle"), TextBox).Text) Then
                CType(e.Item.FindControl("pInvalidTitle"), Panel).Visible = True
            Else
                CType(e.Item.FindControl("pInvalidTitle"), Panel).Visible = False
            End If
            Dim d As Integer
            If Not Integer.TryParse(CType(e.Item.FindControl("txtSortOrder"), TextBox).Text, d) Then
                CType(e.Item.FindControl("pInvalidSortOrder"), Panel).Visible = True
            Else
                CType(e.Item.FindControl("pInvalidSortOrder"), Panel).Visible = False
            End If
        End If
        Dim InputType As CustomOptionInputType = CType(e.Item.DataItem, CustomOption).InputType
        CType(e.Item.FindControl("ddlInputType"), DropDownList).SelectedValue = InputType
        Dim PriceType As OptionPriceType = CType(e.Item.DataItem, CustomOption).Options(0).PriceType
        CType(e.Item.FindControl("ddlPriceType"), DropDownList).SelectedValue = PriceType
    End Sub

    Protected Sub ddlInputType_SelectedIndexChanged(sender As Object, e As EventArgs)
        LoadCustomOptions()
        Dim InputType As CustomOptionInputType = CType(CType(sender, DropDownList).SelectedValue, CustomOptionInputType)
        If InputType = CustomOptionInputType.TextBox Or InputType = CustomOptionInputType.Checkbox Or InputType = CustomOptionInputType.RadioButton Then
            Dim index As Integer = CType(CType(sender, DropDownList).Parent, RepeaterItem).ItemIndex
            _CustomOptions(index).Options.Clear()
            Dim o As New OptionItem
            o.Id = -1
            o.PriceBC = 0
            o.SortOrder = 10
            o.Title = " "
            _CustomOptions(index).Options.Add(o)
        End If
        UpdateCustomOptions()
    End Sub

    Protected Sub lbChangeDescriptionEditMode_Click(sender As Object, e As EventArgs) Handles lbChangeDescriptionEditMode.Click
        If mvDescription.ActiveViewIndex = 0 Then
            fckDescription.Value = txtDescription.Text
            mvDescription.ActiveViewIndex = 1
        Else
            txtDescription.Text = fckDescription.Value
            mvDescription.ActiveViewIndex = 0
        End If
    End Sub

    Protected Sub lbChangeBriefDescriptionEditMode_Click(sender As Object, e As EventArgs) Handles lbChangeBriefDescriptionEditMode.Click
        If mvBriefDescription.ActiveViewIndex = 0 Then
            fckBriefDescription.Value = txtBriefDescription.Text
            mvBriefDescription.ActiveViewIndex = 1
        Else
            txtBriefDescription.Text = fckBriefDescription.Value
            mvBriefDescription.ActiveViewIndex = 0
        End If
    End Sub

    Protected Sub rCategoryContent_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles rCategoryContent.ItemCommand
        LoadCategoryContent()

        If e.CommandName.Equals("Select") Then
            _Paging.TableName = String.Format("[Catalog].[CategoryContent]('{0}')", e.CommandArgument.ToString.Replace("'", "''"))
            _Paging.CurrentPageIndex = 1
            If Not e.CommandArgument.ToString.Trim.Equals("0") Then
                hlAddProduct.NavigateUrl = "Product.aspx?CategoryId=" & e.CommandArgument
            End If
        End If

        If e.CommandName.Equals("DeleteCategory") Then
            Dim strParentCategoryId As String = CategoryService.GetCategory(e.CommandArgument).ParentCategoryId
            Helper.DeleteCategoryAndPhotos(e.CommandArgument)
            Response.Redirect(String.Format("catalog.aspx?CategoryId={0}", strParentCategoryId))
        End If

        If e.CommandName.Equals("DeleteProduct") Then
            Dim strParentCategoryId2 As String = ProductService.GetProductById(e.CommandArgument).ParentCategory
            Helper.DeleteProductAndPhotos(e.CommandArgument)
            If Request("ProductID") = e.CommandArgument Then
                Response.Redirect(String.Format("catalog.aspx?CategoryId={0}", strParentCategoryId2))
            End If
        End If

        UpdateCategoryContentPanel()
    End Sub

    Protected Sub btnOkParent_Click(sender As Object, e As EventArgs) Handles btnOkParent.Click
        Dim _AddingRelatedProduct As Boolean = False
        Try : _AddingRelatedProduct = CType(ViewState("AddingRelatedProduct"), Boolean) : Catch ex As Exception : End Try
        If _AddingRelatedProduct Then
            If Not Demo.isDemoEnabled Then
                ProductService.AddRelatedProduct(_ProductId, Request("TreeView_SelectedValue"))
                rRelatedProducts.DataBind()
            Else
                lRelatedProductsMessage.Text = Resource.Admin_Restrict_Action_In_demo & "<br />"
                lRelatedProductsMessage.Visible = True
            End If
        Else
            If Not String.IsNullOrEmpty(Request("TreeView_SelectedValue")) Then
                lParentCategory.Text = Server.HtmlEncode(Request("TreeView_SelectedNodeText"))
                hfParentCategoryId.Value = Request("TreeView_SelectedValue")
            End If
        End If
        mpeTree.Hide()
    End Sub

    Protected Sub lbChangeParentCategory_Click(sender As Object, e As EventArgs) Handles lbChangeParentCategory.Click
        ViewState("AddingRelatedProduct") = Nothing

        tree.Nodes.Clear()
        LoadChildCategories(tree.Nodes, "0")

        Dim allCatdParent As IList(Of Category) = CategoryService.GetParentCategories(Me.ViewState("ParentCategory"))
        Dim nodes As TreeNodeCollection = tree.Nodes
        If allCatdParent.Count > 0 Then
            For i As Integer = allCatdParent.Count - 1 To 0 Step -1
                Dim item As TreeNode = nodes.Cast(Of TreeNode).Where(Function(n) n.Value = allCatdParent(i).Id).SingleOrDefault()
                If i = 0 Then
                    item.Select()
                Else
                    item.Expand()
                End If
                nodes = item.ChildNodes
            Next
        End If

        mpeTree.Show()
    End Sub

    Protected Sub lbAddRelatedProduct_Click(sender As Object, e As EventArgs) Handles lbAddRelatedProduct.Click
        tree.Nodes.Clear()

        Dim rootNode As New TreeNode
        rootNode.Value = "0"
        LoadChildCategoriesAndProducts(rootNode)
        For Each node As TreeNode In rootNode.ChildNodes
            tree.Nodes.Add(DirectCast(CType(node, ICloneable).Clone(), TreeNode))
        Next

        ViewState("AddingRelatedProduct") = True
        mpeTree.Show()
    End Sub

    Protected Sub sdsRelatedProducts_Init(sender As Object, e As EventArgs) Handles sdsRelatedProducts.Init
        sdsRelatedProducts.ConnectionString = Connection.GetConnectionString
    End Sub

    Protected Sub rRelatedProducts_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles rRelatedProducts.ItemCommand
        If e.CommandName.Equals("DeleteRelatedProduct") Then
            ProductService.DeleteRelatedProduct(_ProductId, e.CommandArgument)
            rRelatedProducts.DataBind()
        End If
    End Sub

    Protected Sub odsProduct_Inserted(sender As Object, e As ObjectDataSourceStatusEventArgs) Handles odsProduct.Inserted
        Response.Redirect("Product.aspx?ProductID=" & e.OutputParameters("Id"))
    End Sub

    Protected Sub ddlCurrentPage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlCurrentPage.SelectedIndexChanged
        LoadCategoryContent()
        _Paging.CurrentPageIndex = CType(ddlCurrentPage.SelectedValue, Integer)
        UpdateCategoryContentPanel()
    End Sub

    Protected Sub dsCustomOptionInputTypes_Init(sender As Object, e As EventArgs) Handles dsCustomOptionInputTypes.Init
        dsCustomOptionInputTypes.ConnectionString = Connection.GetConnectionString
    End Sub

    Protected Sub dvProperty_ItemCommand(sender As Object, e As DetailsViewCommandEventArgs) Handles dvProperty.ItemCommand
        If e.CommandName.Equals("Cancel") Then
            dvProperty.Visible = False
            gvProperties.SelectedIndex = -1
            gvProperties.DataBind()
        End If
    End Sub

    Protected Sub dvProperty_ItemUpdated(sender As Object, e As DetailsViewUpdatedEventArgs) Handles dvProperty.ItemUpdated
        dvProperty.Visible = False
        gvProperties.SelectedIndex = -1
        gvProperties.DataBind()
    End Sub

    Protected Sub gvProperties_RowDeleting(sender As Object, e As GridViewDeleteEventArgs) Handles gvProperties.RowDeleting
        If Demo.isDemoEnabled Then
            e.Cancel = True
            lblErrorAddProp.Visible = True
            lblErrorAddProp.Text = Resource.Admin_Restrict_Action_In_demo
        End If
    End Sub

    Protected Sub gvProperties_SelectedIndexChanged(sender As Object, e As EventArgs) Handles gvProperties.SelectedIndexChanged
        dvProperty.Visible = True
    End Sub

    Protected Sub dvProperty_ItemUpdating(sender As Object, e As DetailsViewUpdateEventArgs) Handles dvProperty.ItemUpdating
        If Demo.isDemoEnabled Then
            e.Cancel = True
            lblErrorAddProp.Visible = True
            lblErrorAddProp.Text = Resource.Admin_Restrict_Action_In_demo
        End If
    End Sub
End Class
