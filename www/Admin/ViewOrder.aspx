<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_ViewOrder, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <script type="text/javascript">function open_printable_version(url) { window.open(url, '_blank', 'width=800,height=600,scrollbars=yes'); }</script>
    <asp:HyperLink ID="HyperLinkBack" runat="server" NavigateUrl="OrderSearch.aspx" Text="<%$ Resources:Resource, Admin_ViewOrder_Back %>" />
    <h1><%= Resources.Resource.Admin_ViewOrder_Title %>: <asp:Label ID="lblOrderID" runat="server" /> <asp:Label ID="lblOrderStatus" runat="server" /></h1>
    <p><%= Resources.Resource.Admin_ViewOrder_Date %>: <asp:Label ID="lOrderDate" runat="server" /></p>
    <table>
        <tr><td><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_Billing %>" /></td><td><asp:Label ID="lblBilling" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_Shipping %>" /></td><td><asp:Label ID="lblShipping" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_ShippingMethod %>" /></td><td><asp:Label ID="lblShippingMethod" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_PaymentType %>" /></td><td><asp:Label ID="lblPaymentType" runat="server" />
            <asp:Panel ID="printPaymentDetails" runat="server" Visible="false">
                <asp:Panel ID="paymentDetails" runat="server" Visible="false">
                    <asp:Localize ID="LocalizeClient_OrderConfirmation_OrganizationName" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_OrganizationName %>" />: <asp:TextBox ID="txtCompanyName" runat="server" />
                    <asp:Localize ID="LocalizeClient_OrderConfirmation_INN" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_INN %>" />: <asp:TextBox ID="txtINN" runat="server" />
                </asp:Panel>
                <input type="button" id="btnPrintPaymentDetails" runat="server" />
            </asp:Panel></td></tr>
        <tr><td><asp:Label ID="Label5" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_IP %>" /></td><td><asp:Label ID="lCustomerIP" runat="server" /></td></tr>
    </table>
    <h3><%= Resources.Resource.Admin_ViewOrder_OrderItem %></h3>
    <asp:DataList ID="DataListOrderItems" runat="server">
        <HeaderTemplate>
            <%# Resources.Resource.Admin_ViewOrder_ArtNo %> | <%# Resources.Resource.Admin_ViewOrder_ItemName %> | <%# Resources.Resource.Admin_ViewOrder_Price %> |
            <%# Resources.Resource.Admin_ViewOrder_ItemAmount %> | <%# Resources.Resource.Admin_ViewOrder_ItemCost2 %>
        </HeaderTemplate>
        <ItemTemplate>
            <%# HttpUtility.HtmlEncode(Eval("ArtNo")) %> | <%# HttpUtility.HtmlEncode(Eval("Name")) %><%# RenderSelectedOptions((System.Collections.Generic.IList<LanvoLin.Data.EvaluatedCustomOptions>)Eval("SelectedOptions")) %>
            | <%# RenderPrice(Convert.ToDecimal(Eval("Price")), 1, (string)Eval("CurrencyCode"), Convert.ToDecimal(Eval("CurrencyValue"))) %> | <%# Eval("Quantity") %>
            | <%# RenderPrice(Convert.ToDecimal(Eval("Price")), Convert.ToDouble(Eval("Quantity")), (string)Eval("CurrencyCode"), Convert.ToDecimal(Eval("CurrencyValue"))) %>
        </ItemTemplate>
    </asp:DataList>
    <asp:Panel ID="pnlSummary" runat="server">
        <table>
            <tr><td><asp:Label ID="Label8" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_Price %>" /></td><td><asp:Label ID="lblTotalOrderPrice" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_ItemDiscount %>" /></td><td><asp:Label ID="lblOrderDiscount" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_ShippingPrice %>" /></td><td><asp:Label ID="lblShippingPrice" runat="server" /></td></tr>
            <tr><td><b><asp:Label ID="Label11" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_TotalPrice %>" /></b></td><td><b><asp:Label ID="lblTotalPrice" runat="server" /></b></td></tr>
        </table>
    </asp:Panel>
    <asp:Label ID="lblUserComments" runat="server" />
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p>
                <asp:Label ID="Label12" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_ChangeStatuslbl %>" />
                <asp:DropDownList ID="cboOrderStatus" runat="server" DataSourceID="SqlDataSource1" DataTextField="StatusName" DataValueField="OrderStatusID" />
                <asp:CheckBox ID="chkSendConfirmation" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_SendConfirmation %>" />
                <asp:Button ID="btnChangeStatus" runat="server" Text="<%$ Resources:Resource, Admin_ViewOrder_ChangeStatusbtn %>" />
                <asp:SqlDataSource ID="SqlDataSource1" runat="server" SelectCommand="SELECT [OrderStatusID], [StatusName] FROM [Order].[view_GetOrderStatus]" />
            </p>
            <asp:Label ID="lblInfo" runat="server" />
            <asp:Label ID="lblError" runat="server" CssClass="err" />
        </ContentTemplate>
    </asp:UpdatePanel>
</asp:Content>
