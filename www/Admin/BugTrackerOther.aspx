<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_BugTrackerOther, Part008" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_MasterPageAdmin_BugTracker %>: <%= Resources.Resource.Admin_MasterPageAdmin_BugTracker_Other %></h1>
    <p>
        <asp:LinkButton ID="lbInternal" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Internal %>" /> |
        <asp:LinkButton ID="lbError404" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Error404 %>" /> |
        <asp:LinkButton ID="lbArchives" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Archives %>" />
    </p>
    <asp:Label ID="lbEmptyLog" runat="server" Visible="false" />
    <asp:Repeater ID="RepeaterInternal" runat="server">
        <HeaderTemplate><table><tr><th><%= Resources.Resource.Admin_MasterPageAdmin_BgTHeaderDate %></th><th><%= Resources.Resource.Admin_MasterPageAdmin_BgTHeaderMessage %></th><th><%= Resources.Resource.Admin_MasterPageAdmin_BgtHeaderTrace %></th></tr></HeaderTemplate>
        <ItemTemplate><tr><td><a href="<%# DateWrapper(Convert.ToString(Eval("Date"))) %>"><%# Eval("Date") %></a></td><td><%# Server.HtmlEncode(Convert.ToString(Eval("Message"))) %></td><td><%# Server.HtmlEncode(Dotter(Convert.ToString(Eval("StackTrace")).PadRight(60).Substring(0, 60))) %></td></tr></ItemTemplate>
        <FooterTemplate></table></FooterTemplate>
    </asp:Repeater>
</asp:Content>
