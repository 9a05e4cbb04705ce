<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_MainPageBottomMenu, Part010" %>
<div class="BottomMenu">
    <asp:HyperLink ID="hlSiteMap" runat="server" NavigateUrl="~/SiteMap.htm" Text="<%$ Resources:Resource, Client_UserControls_MainPageBottomMenu_Sitemap %>" />
    <asp:HyperLink ID="hlLinksExchange" runat="server" NavigateUrl="~/links.aspx" Text="<%$ Resources:Resource, Client_UserControls_MainPageBottomMenu_LinksExchange %>" />
</div>
