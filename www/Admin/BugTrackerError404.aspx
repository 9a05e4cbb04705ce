<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_BugTrackerError404, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_MasterPageAdmin_BugTracker %>: <%= Resources.Resource.Admin_MasterPageAdmin_BugTracker_Error404 %></h1>
    <p>
        <asp:LinkButton ID="lbInternal" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Internal %>" /> |
        <asp:LinkButton ID="lbOther" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Other %>" /> |
        <asp:LinkButton ID="lbArchives" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Archives %>" />
    </p>
    <asp:Label ID="lbEmptyLog" runat="server" Visible="false" />
    <asp:Repeater ID="Repeater" runat="server">
        <HeaderTemplate><table><tr><th><%= Resources.Resource.Admin_MasterPageAdmin_BgTHeaderDate %></th><th><%= Resources.Resource.Admin_MasterPageAdmin_BgTHeaderType %></th><th><%= Resources.Resource.Admin_MasterPageAdmin_BgtHeaderName %></th><th><%= Resources.Resource.Admin_MasterPageAdmin_BgtHeaderUrl %></th><th><%= Resources.Resource.Admin_MasterPageAdmin_BgtHeaderReferrer %></th></tr></HeaderTemplate>
        <ItemTemplate><tr><td><%# Eval("Date") %></td><td><%# Server.HtmlEncode(Convert.ToString(Eval("Type"))) %></td><td><%# Server.HtmlEncode(Convert.ToString(Eval("SiteName"))) %></td><td><%# Server.HtmlEncode(Convert.ToString(Eval("Url"))) %></td><td><%# Server.HtmlEncode(Convert.ToString(Eval("UrlReferrer"))) %></td></tr></ItemTemplate>
        <FooterTemplate></table></FooterTemplate>
    </asp:Repeater>
</asp:Content>
