<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_MainPageTabNavigation, Part010" %>
<div class="TabNavigation">
    <asp:HyperLink ID="hlMainMenu" runat="server" NavigateUrl="~/default.aspx" Text="<%$ Resources:Resource, Client_UserControls_MainPageTabNavigation_MainMenu %>" />
    <asp:HyperLink ID="hlViewCart" runat="server" NavigateUrl="~/ShoppingCart.aspx" Text="<%$ Resources:Resource, Client_UserControls_MainPageTabNavigation_ShopingCart %>" />
    <asp:HyperLink ID="hlMyAccount" runat="server" NavigateUrl="~/MyAccount.aspx" Text="<%$ Resources:Resource, Client_UserControls_MainPageTabNavigation_MyRoom %>" />
    <asp:HyperLink ID="hlSignOut" runat="server" NavigateUrl="~/default.aspx?cmd=exit" Text="<%$ Resources:Resource, Client_UserControls_MainPageTabNavigation_SingOut %>" />
    <asp:HyperLink ID="hlAdministration" runat="server" NavigateUrl="~/Admin/" Text="<%$ Resources:Resource, Client_UserControls_MainPageTabNavigation_Administration %>" />
</div>
