<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="Default2, Part006" %>
<%@ Register Src="~/UserControls/ProductView.ascx" TagName="ProductView" TagPrefix="uc1" %>
<%@ Register TagPrefix="sel" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Client_Search_AdvancedSearch %></h1>
    <asp:Panel ID="Panel1" runat="server" DefaultButton="btnFind">
        <table>
            <tr><td><%= Resources.Resource.Client_Search_Name %>:</td><td><asp:TextBox ID="txtName" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Client_Search_SearchByCategory %>:</td><td>
                <asp:DropDownList ID="ddlCategory" runat="server">
                    <asp:ListItem Value="All" Text="<%$ Resources:Resource, Client_Search_AllCategories %>" />
                </asp:DropDownList></td></tr>
            <tr><td><%= Resources.Resource.Client_Search_ByStockNumber %>:</td><td><asp:TextBox ID="txtStockNumber" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Client_Search_ByPrice %>:</td><td>
                <asp:TextBox ID="txtPriceFrom" runat="server" Columns="8" /> &ndash; <asp:TextBox ID="txtPriceTo" runat="server" Columns="8" /></td></tr>
        </table>
        <sel:SelnoviaButton ID="btnFind" runat="server" ButtonType="Orange" Text="<%$ Resources:Resource, Client_Search_Find %>" />
        <sel:SelnoviaButton ID="btnClear" runat="server" Text="<%$ Resources:Resource, Client_Search_Clear %>" OnClientClick="location.href=location.pathname;return false;" />
    </asp:Panel>
    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
    <h2 id="h1Results" runat="server" visible="false"><%= Resources.Resource.Client_Search_Results %></h2>
    <asp:Label ID="lblNotFound" runat="server" Visible="false" Text="<%$ Resources:Resource, Client_Search_NotFound %>" />
    <% if (IsShowChangeViewPanel()) { %>
    <div class="TemplatesDiv">
        <asp:ImageButton ID="ibTiles" runat="server" ToolTip="<%$ Resources:Resource, Admin_Product_TilesView %>" AlternateText="<%$ Resources:Resource, Admin_Product_TilesView %>" />
        <asp:ImageButton ID="ibList" runat="server" ToolTip="<%$ Resources:Resource, Admin_Product_ListView %>" AlternateText="<%$ Resources:Resource, Admin_Product_ListView %>" />
        <asp:ImageButton ID="ibTable" runat="server" ToolTip="<%$ Resources:Resource, Admin_Product_TableView %>" AlternateText="<%$ Resources:Resource, Admin_Product_TableView %>" />
    </div>
    <% } %>
    <uc1:ProductView ID="vProducts" runat="server" OnItemCommand="DataList_ItemCommand" />
    <sel:PageNumberer ID="pageNumberer" runat="server" />
</asp:Content>
