<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_Product, Part007" ValidateRequest="false" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<%@ Register TagPrefix="fck" Namespace="FredCK.FCKeditorV2" Assembly="FredCK.FCKeditorV2" %>
<%@ Register TagPrefix="sel" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<%@ Register Src="~/UserControls/SiteNavigation.ascx" TagPrefix="uc" TagName="SiteNavigation" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblBigHead" runat="server" Text="<%$ Resources:Resource, Admin_Product_Catalog %>" /></h1>
    <uc:SiteNavigation ID="sn" runat="server" />
    <table><tr><td style="vertical-align: top; width: 220px">
        <asp:DropDownList ID="ddlCategory" runat="server" DataTextField="Name" DataValueField="Id" AutoPostBack="true" />
        <p><asp:HyperLink ID="hlAddProduct" runat="server" Text="<%$ Resources:Resource, Admin_Product_AddProduct %>" /></p>
        <asp:Repeater ID="rCategoryContent" runat="server">
            <ItemTemplate><div>
                <asp:LinkButton runat="server" CommandName="Select" CommandArgument='<%# Eval("ID") %>' Text='<%# Eval("Name") %>' Visible='<%# Eval("ItemType").ToString() == "0" %>' />
                <asp:LinkButton runat="server" CommandName="DeleteCategory" CommandArgument='<%# Eval("ID") %>' Text="x" Visible='<%# Eval("ItemType").ToString() == "0" %>' OnClientClick='<%# "return confirm(\"" + Resources.Resource.Admin_Product_ConfirmDeletingCategory + "\");" %>' />
                <asp:HyperLink runat="server" NavigateUrl='<%# "Product.aspx?ProductID=" + Eval("ID") %>' Text='<%# Eval("Name") %>' Visible='<%# Eval("ItemType").ToString() == "1" %>' />
                <asp:LinkButton runat="server" CommandName="DeleteProduct" CommandArgument='<%# Eval("ID") %>' Text="x" Visible='<%# Eval("ItemType").ToString() == "1" %>' OnClientClick='<%# "return confirm(\"" + Resources.Resource.Admin_Product_ConfirmDeletingProduct + "\");" %>' />
            </div></ItemTemplate>
        </asp:Repeater>
        <asp:LinkButton ID="lbPreviousPage" runat="server" Enabled="false" Text="<%$ Resources:Resource, Admin_Product_Prev %>" />
        <asp:DropDownList ID="ddlCurrentPage" runat="server" AutoPostBack="true" />
        <asp:LinkButton ID="lbNextPage" runat="server" Enabled="false" Text="<%$ Resources:Resource, Admin_Product_Next %>" />
    </td><td style="vertical-align: top">
    <%= Html_ProductImage() %>
    <h2><asp:Label ID="lProductName" runat="server" Text='<%# _Product.Name %>' /> <asp:Label ID="lbIsProductActive" runat="server" Text='<%# _Product.Enabled ? Resources.Resource.Admin_m_Product_Active : "" %>' /></h2>
    <asp:Label ID="lblSubHead" runat="server" Text='<%# GetPageTitle() %>' />
    <sel:OrangeRoundedButton ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_Product_Save %>" />
    <asp:Label ID="lMessage" runat="server" CssClass="err" Visible="false" />
    <input type="hidden" id="__liState" runat="server" value="0" />
    <input type="hidden" name="tab1floppy" value="false" /><input type="hidden" name="tab2floppy" value="false" /><input type="hidden" name="tab4floppy" value="false" /><input type="hidden" name="tab6floppy" value="false" /><input type="hidden" name="tab7floppy" value="false" />
    <ul class="vtabs">
        <li onclick="liShow(0)"><asp:Literal ID="Literal1" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Main %>" /><asp:Image ID="imgExcl1" runat="server" Visible="false" AlternateText="!" /></li>
        <li onclick="liShow(1)"><asp:Literal ID="Literal2" runat="server" Text="<%$ Resources:Resource, Admin_Product_PriceAvailability %>" /><asp:Image ID="imgExcl2" runat="server" Visible="false" AlternateText="!" /></li>
        <li onclick="liShow(2)"><asp:Literal ID="Literal3" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Photos %>" /></li>
        <li onclick="liShow(3)"><asp:Literal ID="Literal9" runat="server" Text="<%$ Resources:Resource, Admin_Product_Description %>" /></li>
        <li onclick="liShow(4)"><asp:Literal ID="Literal5" runat="server" Text="<%$ Resources:Resource, Admin_Product_ProductProperties %>" /></li>
        <li onclick="liShow(5)"><asp:Literal ID="Literal6" runat="server" Text="<%$ Resources:Resource, Admin_Product_CustomOptions %>" /><asp:Image ID="imgExcl6" runat="server" Visible="false" AlternateText="!" /></li>
        <li onclick="liShow(6)"><asp:Literal ID="Literal7" runat="server" Text="<%$ Resources:Resource, Admin_Product_SEO %>" /><asp:Image ID="imgExcl7" runat="server" Visible="false" AlternateText="!" /></li>
        <li onclick="liShow(7)"><asp:Literal ID="Literal8" runat="server" Text="<%$ Resources:Resource, Admin_Product_CurrentRelatedProducts %>" /></li>
    </ul>
    <div class="firstVTabPanelFreeHeight">
        <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
        <p><%= Resources.Resource.Admin_Product_ParentCategory %>: <asp:Literal ID="lParentCategory" runat="server" />
            <asp:LinkButton ID="lbChangeParentCategory" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_Product_Change %>" />
            <asp:HiddenField ID="hfParentCategoryId" runat="server" Value='<%# _Product.ParentCategory %>' /></p>
        <asp:FormView ID="fvMain" runat="server" DataSourceID="odsProduct" DataKeyNames="Id">
            <EditItemTemplate>
                <table>
                    <tr><td><%= Resources.Resource.Admin_Product_Name %></td><td><asp:TextBox ID="txtName" runat="server" Columns="60" Text='<%# Bind("Name") %>' /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_Product_StockNumber %></td><td><asp:TextBox ID="txtStockNumber" runat="server" Text='<%# Bind("ArtNo") %>' /> <asp:Label ID="lStockNumberError" runat="server" CssClass="err" Visible="false" /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_m_Product_Active %></td><td><asp:CheckBox ID="chkEnabled" runat="server" Checked='<%# Bind("Enabled") %>' /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_Product_SortOrder %></td><td><asp:TextBox ID="txtSortOrder" runat="server" Text='<%# Bind("SortOrder") %>' /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_m_Product_ProductWeight %></td><td><asp:TextBox ID="txtWeight" runat="server" Text='<%# Bind("Weight") %>' /> <%= Resources.Resource.Admin_Product_Kg %></td></tr>
                    <tr><td><%= Resources.Resource.Admin_m_Product_Size %></td><td><asp:TextBox ID="txtSize" runat="server" Text='<%# Bind("Size") %>' /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_m_Product_DeliveryCost %></td><td><asp:TextBox ID="txtShippingPrice" runat="server" Text='<%# Bind("ShippingPrice") %>' /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_m_Product_SpecialOffer %></td><td><asp:CheckBox ID="chkSpecialOffer" runat="server" Checked='<%# Bind("IsSpecialOffer") %>' /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_Product_ShowRating %></td><td><asp:CheckBox ID="chkShowRating" runat="server" Checked='<%# Bind("ShowRating") %>' /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_Product_EnableRateProduct %></td><td><asp:CheckBox ID="chkEnabledRating" runat="server" Checked='<%# Bind("EnabledRating") %>' /></td></tr>
                </table>
            </EditItemTemplate>
            <InsertItemTemplate>
                <table>
                    <tr><td><%= Resources.Resource.Admin_Product_Name %></td><td><asp:TextBox ID="txtName" runat="server" Columns="60" Text='<%# Bind("Name") %>' /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_Product_StockNumber %></td><td><asp:TextBox ID="txtStockNumber" runat="server" Text='<%# Bind("ArtNo") %>' /> <asp:Label ID="lStockNumberError" runat="server" CssClass="err" Visible="false" /></td></tr>
                    <tr><td><%= Resources.Resource.Admin_m_Product_Active %></td><td><asp:CheckBox ID="chkEnabled" runat="server" Checked='<%# Bind("Enabled") %>' /></td></tr>
                </table>
            </InsertItemTemplate>
        </asp:FormView>
    </div>
    <div class="vTabPanelFreeHeight">
        <table>
            <tr><td><%= Resources.Resource.Admin_Product_Price %></td><td><asp:TextBox ID="txtPrice" runat="server" Text='<%# _Product.Offers[0].Price.ToString("#,0.##") %>' />
                <asp:RangeValidator ID="rvPrice" runat="server" ControlToValidate="txtPrice" Type="Double" MinimumValue="0" MaximumValue="1000000000" ValidationGroup="2" EnableClientScript="false" Text="<%$ Resources:Resource, Admin_Product_EnterValidNumber %>" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_m_Product_Discount %></td><td><asp:TextBox ID="txtDiscount" runat="server" Text='<%# _Product.Discount %>' /> %
                <asp:RangeValidator ID="RangeValidator3" runat="server" ControlToValidate="txtDiscount" Type="Double" MinimumValue="0" MaximumValue="100" ValidationGroup="2" EnableClientScript="false" Text="<%$ Resources:Resource, Admin_Product_EnterValidNumber %>" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_m_Product_Count %></td><td><asp:TextBox ID="txtAmount" runat="server" Text='<%# _Product.Offers[0].Amount %>' />
                <asp:RangeValidator ID="RangeValidator4" runat="server" ControlToValidate="txtAmount" Type="Integer" MinimumValue="0" MaximumValue="2000000000" ValidationGroup="2" EnableClientScript="false" Text="<%$ Resources:Resource, Admin_Product_EnterValidNumber %>" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_Product_Unit %></td><td><asp:TextBox ID="txtUnit" runat="server" Text='<%# _Product.Offers[0].Unit %>' /></td></tr>
        </table>
    </div>
    <div class="vTabPanelFreeHeight">
        <p><asp:FileUpload ID="fuPhoto" runat="server" /> <asp:Button ID="btnUploadPhoto" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_Upload %>" /></p>
        <p><%= Resources.Resource.Admin_m_Product_Path %> <asp:TextBox ID="txtPhotoUrl" runat="server" Columns="50" /> <asp:Button ID="btnAddPhotoLink" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_AddNewImage %>" /></p>
        <p><%= Resources.Resource.Admin_m_Product_PhotoDescription %> <asp:TextBox ID="txtPhotoDescription" runat="server" Columns="50" /></p>
        <asp:Label ID="lPhotoMessage" runat="server" CssClass="err" Visible="false" />
        <asp:GridView ID="gvPhotos" runat="server" DataSourceID="sdsPhotos" DataKeyNames="ProductPhotoID" AutoGenerateColumns="false">
            <Columns>
                <asp:TemplateField><ItemTemplate><img width="60" src='<%# Eval("Path").ToString().Contains("://") ? Eval("Path") : LanvoLin.Core.FilePath.Images.GetImageProductPath(true) + Eval("Path") + "_xsmall.jpg" %>' /></ItemTemplate></asp:TemplateField>
                <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_m_Product_PhotoDescription %>" />
                <asp:BoundField DataField="PhotoSortOrder" HeaderText="<%$ Resources:Resource, Admin_m_Product_Order %>" />
                <asp:TemplateField><ItemTemplate><%# (bool)Eval("Main") ? Resources.Resource.Admin_m_Product_MainImageURL : "" %>
                    <asp:LinkButton runat="server" CommandName="SelectImage" CommandArgument='<%# Eval("ProductPhotoID") %>' Text="<%$ Resources:Resource, Admin_m_Product_MakeMain %>" Visible='<%# !(bool)Eval("Main") %>' /></ItemTemplate></asp:TemplateField>
                <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Product_Change %>" />
                <asp:TemplateField><ItemTemplate><asp:LinkButton runat="server" CommandName="DeleteImage" CommandArgument='<%# Eval("ProductPhotoID") %>' Text="<%$ Resources:Resource, Admin_m_Product_DeleteLink %>" /></ItemTemplate></asp:TemplateField>
            </Columns>
        </asp:GridView>
        <asp:DetailsView ID="dvPhoto" runat="server" DataSourceID="sdsPhoto" DataKeyNames="ProductPhotoID" DefaultMode="Edit" AutoGenerateRows="false" Visible="false">
            <Fields>
                <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_m_Product_PhotoDescription %>" />
                <asp:BoundField DataField="PhotoSortOrder" HeaderText="<%$ Resources:Resource, Admin_m_Product_Order %>" />
                <asp:CommandField ShowEditButton="true" UpdateText="<%$ Resources:Resource, Admin_Product_Save %>" CancelText="<%$ Resources:Resource, Admin_Product_Cancel %>" />
            </Fields>
        </asp:DetailsView>
        <asp:Label ID="lPhotoEditError" runat="server" CssClass="err" Visible="false" />
        <asp:SqlDataSource ID="sdsPhotos" runat="server" SelectCommand="SELECT [ProductPhotoID], [Path], [Description], [Main], [PhotoSortOrder] FROM [Catalog].[ProductPhoto] WHERE [ProductID] = @ProductID ORDER BY [PhotoSortOrder], [ProductPhotoID]">
            <SelectParameters><asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" /></SelectParameters>
        </asp:SqlDataSource>
        <asp:SqlDataSource ID="sdsPhoto" runat="server" CancelSelectOnNullParameter="false" SelectCommand="SELECT [ProductPhotoID], [Description], [PhotoSortOrder] FROM [Catalog].[ProductPhoto] WHERE [ProductPhotoID] = @ProductPhotoID"
            UpdateCommand="UPDATE [Catalog].[ProductPhoto] SET [Description] = @Description, [PhotoSortOrder] = @PhotoSortOrder WHERE [ProductPhotoID] = @ProductPhotoID">
            <SelectParameters><asp:ControlParameter Name="ProductPhotoID" ControlID="gvPhotos" PropertyName="SelectedValue" /></SelectParameters>
        </asp:SqlDataSource>
    </div>
    <div class="vTabPanelFreeHeight">
        <p><%= Resources.Resource.Admin_Product_Description %> <asp:LinkButton ID="lbChangeDescriptionEditMode" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_Product_TurnOnHtmlEditor %>" /></p>
        <asp:MultiView ID="mvDescription" runat="server" ActiveViewIndex="0">
            <asp:View ID="view_11" runat="server"><asp:TextBox ID="txtDescription" runat="server" TextMode="MultiLine" Rows="8" Columns="60" Text='<%# _Product.Description %>' /></asp:View>
            <asp:View ID="view_12" runat="server"><fck:FCKeditor ID="fckDescription" runat="server" Value='<%# _Product.Description %>' /></asp:View>
        </asp:MultiView>
        <asp:HiddenField ID="hfDescription" runat="server" />
        <p><%= Resources.Resource.Admin_Product_ShortDescription %> <asp:LinkButton ID="lbChangeBriefDescriptionEditMode" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_Product_TurnOnHtmlEditor %>" /></p>
        <asp:MultiView ID="mvBriefDescription" runat="server" ActiveViewIndex="0">
            <asp:View ID="view_21" runat="server"><asp:TextBox ID="txtBriefDescription" runat="server" TextMode="MultiLine" Rows="4" Columns="60" Text='<%# _Product.BriefDescription %>' /></asp:View>
            <asp:View ID="view_22" runat="server"><fck:FCKeditor ID="fckBriefDescription" runat="server" Value='<%# _Product.BriefDescription %>' /></asp:View>
        </asp:MultiView>
        <asp:HiddenField ID="hfBriefDescription" runat="server" />
    </div>
    <div class="vTabPanelFreeHeight">
        <asp:Label ID="lblErrorAddProp" runat="server" CssClass="err" Visible="false" />
        <h3><%= Resources.Resource.Admin_m_Product_ExistProperties %></h3>
        <asp:DropDownList ID="cboPropertyName" runat="server" DataSourceID="sdsOtherProducts" DataTextField="Name" DataValueField="ID" />
        <%= Resources.Resource.Admin_m_Product_Value %> <asp:TextBox ID="txtPropertyValue" runat="server" />
        <%= Resources.Resource.Admin_m_Product_SortIndex %> <asp:TextBox ID="txtSortIndex0" runat="server" Columns="4" />
        <asp:Button ID="btnAddNewExistProperty" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_AddProperties %>" />
        <asp:Label ID="lPropValueRequired0" runat="server" CssClass="err" Visible="false" Text="<%$ Resources:Resource, Admin_m_Product_RequiredField %>" />
        <asp:Label ID="lInvalidSortOrder0" runat="server" CssClass="err" />
        <h3><%= Resources.Resource.Admin_m_Product_AddNewProperty %></h3>
        <%= Resources.Resource.Admin_m_Product_Title %> <asp:TextBox ID="txtNewPropertyName" runat="server" />
        <%= Resources.Resource.Admin_m_Product_Value %> <asp:TextBox ID="txtNewPropertyValue" runat="server" />
        <%= Resources.Resource.Admin_m_Product_SortIndex %> <asp:TextBox ID="txtSortIndexAdd" runat="server" Columns="4" />
        <asp:Button ID="btnAddNewProductPropertyWithValue" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_AddNewRow %>" />
        <asp:Label ID="lPropNameRequired" runat="server" CssClass="err" Visible="false" Text="<%$ Resources:Resource, Admin_m_Product_NoPropertyName %>" />
        <asp:Label ID="lPropValueRequired1" runat="server" CssClass="err" Visible="false" Text="<%$ Resources:Resource, Admin_m_Product_RequiredField %>" />
        <asp:Label ID="lInvalidSortOrder1" runat="server" CssClass="err" />
        <h3><%= Resources.Resource.Admin_m_Product_CurrentProperties %></h3>
        <asp:GridView ID="gvProperties" runat="server" DataSourceID="sdsProperties" DataKeyNames="ID" AutoGenerateColumns="false">
            <Columns>
                <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_m_Product_OptionalParam %>" />
                <asp:BoundField DataField="Value" HeaderText="<%$ Resources:Resource, Admin_m_Product_Value %>" />
                <asp:BoundField DataField="SortIndex" HeaderText="<%$ Resources:Resource, Admin_m_Product_Order %>" />
                <asp:CommandField ShowSelectButton="true" ShowDeleteButton="true" SelectText="<%$ Resources:Resource, Admin_Product_Change %>" DeleteText="<%$ Resources:Resource, Admin_m_Product_DeleteLink %>" />
            </Columns>
        </asp:GridView>
        <asp:DetailsView ID="dvProperty" runat="server" DataSourceID="sdsProperty" DataKeyNames="ID" DefaultMode="Edit" AutoGenerateRows="false" Visible="false">
            <Fields>
                <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_m_Product_OptionalParam %>" ReadOnly="true" />
                <asp:BoundField DataField="Value" HeaderText="<%$ Resources:Resource, Admin_m_Product_Value %>" />
                <asp:BoundField DataField="SortIndex" HeaderText="<%$ Resources:Resource, Admin_m_Product_Order %>" />
                <asp:CommandField ShowEditButton="true" UpdateText="<%$ Resources:Resource, Admin_Product_Save %>" CancelText="<%$ Resources:Resource, Admin_Product_Cancel %>" />
            </Fields>
        </asp:DetailsView>
        <asp:SqlDataSource ID="sdsProperties" runat="server" SelectCommand="SELECT [ProductProperty].[ID], [Name], [Value], [SortIndex] FROM [Catalog].[ProductProperty] INNER JOIN [Catalog].[Property] ON [Property].[ID] = [ProductProperty].[PropertyID] WHERE [ProductID] = @ProductID ORDER BY [SortIndex], [ProductProperty].[ID]"
            DeleteCommand="DELETE FROM [Catalog].[ProductProperty] WHERE [ID] = @ID">
            <SelectParameters><asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" /></SelectParameters>
        </asp:SqlDataSource>
        <asp:SqlDataSource ID="sdsProperty" runat="server" CancelSelectOnNullParameter="false" SelectCommand="SELECT [ProductProperty].[ID], [Name], [Value], [SortIndex] FROM [Catalog].[ProductProperty] INNER JOIN [Catalog].[Property] ON [Property].[ID] = [ProductProperty].[PropertyID] WHERE [ProductProperty].[ID] = @ID"
            UpdateCommand="UPDATE [Catalog].[ProductProperty] SET [Value] = @Value, [SortIndex] = @SortIndex WHERE [ID] = @ID">
            <SelectParameters><asp:ControlParameter Name="ID" ControlID="gvProperties" PropertyName="SelectedValue" /></SelectParameters>
        </asp:SqlDataSource>
        <asp:SqlDataSource ID="sdsOtherProducts" runat="server" SelectCommand="SELECT [ID], [Name] FROM [Catalog].[Property] ORDER BY [Name]" />
    </div>
    <div class="vTabPanelFreeHeight">
        <asp:Button ID="btnAddCustomOption" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_AddCustomOption %>" />
        <asp:Repeater ID="rCustomOptions" runat="server">
            <ItemTemplate><fieldset>
                <asp:HiddenField ID="hfId" runat="server" Value='<%# Eval("Id") %>' /><asp:HiddenField ID="hfProductId" runat="server" Value='<%# Eval("ProductId") %>' />
                <%= Resources.Resource.Admin_m_Product_Title %> <asp:TextBox ID="txtTitle" runat="server" Text='<%# Eval("Title") %>' />
                <asp:Panel ID="pInvalidTitle" runat="server" CssClass="validation-advice" Visible="false"><%= Resources.Resource.Admin_m_Product_RequiredField %></asp:Panel>
                <%= Resources.Resource.Admin_m_Product_InputType %> <asp:DropDownList ID="ddlInputType" runat="server" DataSourceID="dsCustomOptionInputTypes" DataTextField="Name" DataValueField="ID" AutoPostBack="true" OnSelectedIndexChanged="ddlInputType_SelectedIndexChanged" />
                <asp:CheckBox ID="cbIsRequired" runat="server" Checked='<%# (bool)Eval("IsRequired") %>' Text="<%$ Resources:Resource, Admin_m_Product_IsRequired %>" />
                <%= Resources.Resource.Admin_m_Product_SortIndex %> <asp:TextBox ID="txtSortOrder" runat="server" Columns="4" Text='<%# Eval("SortOrder") %>' />
                <asp:Panel ID="pInvalidSortOrder" runat="server" CssClass="validation-advice" Visible="false"><%= Resources.Resource.Admin_Product_EnterValidNumber %></asp:Panel>
                <asp:LinkButton runat="server" CommandName="DeleteCustomOptions" Text="<%$ Resources:Resource, Admin_Product_DeleteOption %>" />
                <asp:Panel runat="server" Visible='<%# (int)Eval("InputType") == 3 %>'>
                    <%= Resources.Resource.Admin_Product_Price %> <asp:TextBox ID="txtPrice" runat="server" Columns="8" Text='<%# ((LanvoLin.Data.CustomOption)Container.DataItem).Options[0].PriceBC.ToString("0.##") %>' />
                    <asp:DropDownList ID="ddlPriceType" runat="server"><asp:ListItem Value="0" Text="<%$ Resources:Resource, Admin_m_Product_Fixed %>" /><asp:ListItem Value="1" Text="<%$ Resources:Resource, Admin_m_Product_Percent %>" /></asp:DropDownList>
                </asp:Panel>
                <asp:Panel runat="server" Visible='<%# (int)Eval("InputType") != 3 %>'>
                    <asp:GridView ID="grid" runat="server" AutoGenerateColumns="false" DataSource='<%# Eval("Options") %>' OnRowDeleting="grid_RowDeleting" OnRowDataBound="grid_RowDataBound">
                        <Columns>
                            <asp:TemplateField><ItemTemplate><asp:Label ID="lId" runat="server" Text='<%# Eval("Id") %>' Style="display: none" /></ItemTemplate></asp:TemplateField>
                            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_m_Product_Title %>"><ItemTemplate><asp:TextBox ID="txtTitle" runat="server" Text='<%# Eval("Title") %>' /></ItemTemplate></asp:TemplateField>
                            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Product_Price %>"><ItemTemplate><asp:TextBox ID="txtPriceBC" runat="server" Columns="8" Text='<%# ((decimal)Eval("PriceBC")).ToString("0.##") %>' /></ItemTemplate></asp:TemplateField>
                            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_m_Product_PriceType %>"><ItemTemplate><asp:DropDownList ID="ddlPriceType" runat="server"><asp:ListItem Value="0" Text="<%$ Resources:Resource, Admin_m_Product_Fixed %>" /><asp:ListItem Value="1" Text="<%$ Resources:Resource, Admin_m_Product_Percent %>" /></asp:DropDownList></ItemTemplate></asp:TemplateField>
                            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_m_Product_Order %>"><ItemTemplate><asp:TextBox ID="txtSortOrder" runat="server" Columns="4" Text='<%# Eval("SortOrder") %>' /></ItemTemplate></asp:TemplateField>
                            <asp:CommandField ShowDeleteButton="true" DeleteText="<%$ Resources:Resource, Admin_m_Product_DeleteLink %>" />
                        </Columns>
                    </asp:GridView>
                    <asp:LinkButton runat="server" CommandName="AddNewOption" Text="<%$ Resources:Resource, Admin_m_Product_AddNewRow %>" />
                </asp:Panel>
            </fieldset></ItemTemplate>
        </asp:Repeater>
        <asp:SqlDataSource ID="dsCustomOptionInputTypes" runat="server" SelectCommand="SELECT [ID], [Name] FROM [Catalog].[CustomOptionInputType] ORDER BY [ID]" />
    </div>
    <div class="vTabPanelFreeHeight">
        <asp:Label ID="lResult" runat="server" />
        <table>
            <tr><td><%= Resources.Resource.Admin_m_Product_HeadTitle %></td><td><asp:TextBox ID="txtTitle" runat="server" Columns="60" Text='<%# _Product.PageMeta == null ? "" : _Product.PageMeta.Title %>' /></td></tr>
            <tr><td><%= Resources.Resource.Admin_m_Product_MetaKeywords %></td><td><asp:TextBox ID="txtMetaKeywords" runat="server" Columns="60" Text='<%# _Product.PageMeta == null ? "" : _Product.PageMeta.MetaKeywords %>' /></td></tr>
            <tr><td><%= Resources.Resource.Admin_m_Product_MetaDescription %></td><td><asp:TextBox ID="txtMetaDescription" runat="server" Columns="60" Text='<%# _Product.PageMeta == null ? "" : _Product.PageMeta.MetaDescription %>' /></td></tr>
        </table>
    </div>
    <div class="vTabPanelFreeHeight">
        <asp:Label ID="lRelatedProductsMessage" runat="server" CssClass="err" Visible="false" />
        <asp:LinkButton ID="lbAddRelatedProduct" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_Product_AddRelatedProduct %>" />
        <asp:Repeater ID="rRelatedProducts" runat="server" DataSourceID="sdsRelatedProducts">
            <ItemTemplate><div><a href='Product.aspx?ProductID=<%# Eval("ID") %>'><%# Eval("Name") %></a>
                <asp:LinkButton runat="server" CommandName="DeleteRelatedProduct" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Admin_m_Product_DeleteLink %>" /></div></ItemTemplate>
        </asp:Repeater>
        <asp:SqlDataSource ID="sdsRelatedProducts" runat="server" SelectCommand="SELECT [Product].[ID], [Name] FROM [Catalog].[RelatedProducts] INNER JOIN [Catalog].[Product] ON [Product].[ID] = [RelatedProducts].[RelatedProductID] WHERE [RelatedProducts].[ProductID] = @ProductID ORDER BY [Name]">
            <SelectParameters><asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" /></SelectParameters>
        </asp:SqlDataSource>
    </div>
    </td></tr></table>
    <asp:HyperLink ID="hhl" runat="server" />
    <asp:Panel ID="pTree" runat="server" CssClass="popup" BackColor="White" BorderWidth="1" style="display: none">
        <asp:Localize ID="Localize2" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_ChoiseCategory %>" />
        <asp:TreeView ID="tree" runat="server" PopulateNodesFromClient="false" />
        <asp:Button ID="btnOkParent" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_Product_OK %>" />
        <asp:Button ID="btnCancelParent" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_Product_Cancel %>" />
    </asp:Panel>
    <ajax:ModalPopupExtender ID="mpeTree" runat="server" TargetControlID="hhl" PopupControlID="pTree" CancelControlID="btnCancelParent" />
    <asp:ObjectDataSource ID="odsProduct" runat="server" TypeName="LanvoLin.ProductDataSource" SelectMethod="GetProduct" UpdateMethod="UpdateProduct" InsertMethod="InsertProduct">
        <SelectParameters><asp:QueryStringParameter Name="id" QueryStringField="ProductID" Type="String" /></SelectParameters>
        <UpdateParameters>
            <asp:ControlParameter Name="ParentCategoryId" ControlID="hfParentCategoryId" Type="String" />
            <asp:ControlParameter Name="price" ControlID="txtPrice" Type="Decimal" />
            <asp:ControlParameter Name="amount" ControlID="txtAmount" Type="Int32" />
            <asp:ControlParameter Name="unit" ControlID="txtUnit" Type="String" />
            <asp:ControlParameter Name="description" ControlID="hfDescription" Type="String" />
            <asp:ControlParameter Name="briefDescription" ControlID="hfBriefDescription" Type="String" />
            <asp:ControlParameter Name="discount" ControlID="txtDiscount" Type="Double" />
            <asp:ControlParameter Name="title" ControlID="txtTitle" Type="String" />
            <asp:ControlParameter Name="metaKeywords" ControlID="txtMetaKeywords" Type="String" />
            <asp:ControlParameter Name="metaDescription" ControlID="txtMetaDescription" Type="String" />
        </UpdateParameters>
        <InsertParameters>
            <asp:ControlParameter Name="ParentCategoryId" ControlID="hfParentCategoryId" Type="String" />
            <asp:ControlParameter Name="price" ControlID="txtPrice" Type="Decimal" />
            <asp:ControlParameter Name="amount" ControlID="txtAmount" Type="Int32" />
            <asp:ControlParameter Name="unit" ControlID="txtUnit" Type="String" />
            <asp:ControlParameter Name="description" ControlID="hfDescription" Type="String" />
            <asp:ControlParameter Name="briefDescription" ControlID="hfBriefDescription" Type="String" />
            <asp:ControlParameter Name="discount" ControlID="txtDiscount" Type="Double" />
            <asp:ControlParameter Name="title" ControlID="txtTitle" Type="String" />
            <asp:ControlParameter Name="metaKeywords" ControlID="txtMetaKeywords" Type="String" />
            <asp:ControlParameter Name="metaDescription" ControlID="txtMetaDescription" Type="String" />
            <asp:Parameter Name="SortOrder" Type="Int32" DefaultValue="0" />
            <asp:Parameter Name="Weight" Type="Double" DefaultValue="0" />
            <asp:Parameter Name="ShippingPrice" Type="Decimal" DefaultValue="0" />
            <asp:Parameter Name="Size" Type="String" />
            <asp:Parameter Name="IsSpecialOffer" Type="Boolean" DefaultValue="False" />
            <asp:Parameter Name="ShowRating" Type="Boolean" DefaultValue="True" />
            <asp:Parameter Name="EnabledRating" Type="Boolean" DefaultValue="True" />
            <asp:Parameter Name="Id" Type="String" Direction="Output" />
        </InsertParameters>
    </asp:ObjectDataSource>
    <script type="text/javascript">var showElement = liShow; liOnLoad(); <%= sShowCurrentTabScript %></script>
</asp:Content>
