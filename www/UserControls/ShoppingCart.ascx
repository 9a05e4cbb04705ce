<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_ShoppingCart, Part010" %>
<div class="block">
    <h3><%= Resources.Resource.Client_UserControls_ShoppingCart_ShoppingCart %></h3>
    <asp:Label ID="lblEmpty" runat="server" Text="<%$ Resources:Resource, Client_UserControls_ShoppingCart_NoItems %>" />
    <asp:Repeater ID="rCart" runat="server">
        <HeaderTemplate>
            <table>
                <tr><th></th><th><%# Resources.Resource.Client_UserControls_ShoppingCart_Quantity %></th><th><%# Resources.Resource.Client_UserControls_ShoppingCart_Sum %></th><th></th></tr>
        </HeaderTemplate>
        <ItemTemplate>
                <tr>
                    <td><a href="Details.aspx?ProductID=<%# Eval("ProductID") %>"><%# Eval("ProductName") %></a></td>
                    <td><%# Eval("Amount") %></td>
                    <td><%# GetSum(Container.DataItem) %></td>
                    <td><asp:LinkButton ID="lbRemove" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_UserControls_ShoppingCart_Remove %>" /></td>
                </tr>
        </ItemTemplate>
        <FooterTemplate>
            </table>
        </FooterTemplate>
    </asp:Repeater>
    <asp:Panel ID="pnlTotal" runat="server">
        <asp:Panel ID="pnlDiscount" runat="server"><%= Resources.Resource.Client_UserControls_ShoppingCart_Discount %>: <asp:Label ID="lblDiscount" runat="server" /></asp:Panel>
        <%= Resources.Resource.Client_UserControls_ShoppingCart_Total %>: <asp:Label ID="lblTotal" runat="server" /><br />
        <a href="OrderConfirmation.aspx"><%= Resources.Resource.Client_UserControls_ShoppingCart_Checkout %></a>
    </asp:Panel>
    <a href="ShoppingCart.aspx"><%= Resources.Resource.Client_UserControls_ShoppingCart_ViewCart %></a>
</div>
