<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin._Default, Part004" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_Default_Welcome %></h1>
    <p><%= Resources.Resource.Admin_Default_UseMenu %></p>
    <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
    <h3><asp:Label ID="lblHeadOrders" runat="server" Text="<%$ Resources:Resource, Admin_Default_OrdersStatistic %>" /></h3>
    <table>
        <tr><td><a href="OrderSearch.aspx"><%= Resources.Resource.Admin_Default_NewOrders %></a></td><td><asp:Label ID="lblNewOrdersCOUNT" runat="server" /></td><td><asp:Label ID="lblNewOrdersSum" runat="server" /></td></tr>
        <tr><td><%= Resources.Resource.Admin_Default_Today %></td><td><asp:Label ID="lblTodayOrderCOUNT" runat="server" /></td><td><asp:Label ID="lblSUMTodayOrders" runat="server" /></td></tr>
        <tr><td><%= Resources.Resource.Admin_Default_Yesterday %></td><td><asp:Label ID="lblLastDayOrdersCOUNT" runat="server" /></td><td><asp:Label ID="lblSUMLastDayOrders" runat="server" /></td></tr>
        <tr><td><%= Resources.Resource.Admin_Default_ThisMonth %></td><td><asp:Label ID="lblLastMonthOrderCOUNT" runat="server" /></td><td><asp:Label ID="lblSUMLastMonthOrders" runat="server" /></td></tr>
        <tr><td><%= Resources.Resource.Admin_Default_AllTime %></td><td><asp:Label ID="lblAllOrdersCOUNT" runat="server" /></td><td><asp:Label ID="lblSUMAllOrders" runat="server" /></td></tr>
    </table>
    <h3><asp:Label ID="lblHeadCommonInfo" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Common %>" /></h3>
    <table>
        <tr><td><%= Resources.Resource.Admin_Default_ShopName %></td><td><asp:Label ID="lblShopName" runat="server" /></td></tr>
        <tr><td>URL</td><td><asp:Label ID="lblShopURL" runat="server" /></td></tr>
        <tr><td><a href="Bill.aspx"><%= Resources.Resource.Admin_Default_PayMethod %></a></td><td><asp:Label ID="lblPaymentMethodCount" runat="server" /></td></tr>
        <tr><td><a href="ShippingMethod.aspx"><%= Resources.Resource.Admin_Default_DeliveryMethod %></a></td><td><asp:Label ID="lblShippingMethodCount" runat="server" /></td></tr>
        <tr><td><a href="Currencies.aspx"><%= Resources.Resource.Admin_Default_CurrencyTypes %></a></td><td><asp:Label ID="lblCurrencyCount" runat="server" /></td></tr>
        <tr><td><a href="AuxPage.aspx"><%= Resources.Resource.Admin_Default_InfPages %></a></td><td><asp:Label ID="lblAuxPageCount" runat="server" /></td></tr>
    </table>
    <h3><asp:Label ID="lblHeadCustomers" runat="server" Text="<%$ Resources:Resource, Admin_Default_Buyers %>" /></h3>
    <table>
        <tr><td><a href="CustomerSearch.aspx"><%= Resources.Resource.Admin_Default_RegUsers %></a></td><td><asp:Label ID="lblRegUserCOUNT" runat="server" /></td></tr>
        <tr><td><a href="Subscription.aspx"><%= Resources.Resource.Admin_Default_NewsSubscribers %></a></td><td><asp:Label ID="lblSubscribeUserCOUNT" runat="server" /></td></tr>
    </table>
    <h3><asp:Label ID="lblHeadProduct" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Catalog %>" /></h3>
    <table>
        <tr><td><%= Resources.Resource.Admin_Default_ProductCount %></td><td><asp:Label ID="lblCommonProductsCOUNT" runat="server" /></td></tr>
        <tr><td><%= Resources.Resource.Admin_Default_ProductsForSale %></td><td><asp:Label ID="lblCommonEnableProductCOUNT" runat="server" /></td></tr>
        <tr><td><%= Resources.Resource.Admin_Default_CategoryCount %></td><td><asp:Label ID="lblProductCategoryCOUNT" runat="server" /></td></tr>
        <tr><td><%= Resources.Resource.Admin_Default_CommentCount %></td><td><asp:Label ID="lblProductPostCOUNT" runat="server" /></td></tr>
    </table>
</asp:Content>
