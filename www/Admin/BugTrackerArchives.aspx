<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_BugTrackerArchives, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_MasterPageAdmin_BugTracker %>: <%= Resources.Resource.Admin_MasterPageAdmin_BugTracker_HeaderArchives %></h1>
    <p>
        <asp:LinkButton ID="lbInternal" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Internal %>" /> |
        <asp:LinkButton ID="lbOther" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Other %>" /> |
        <asp:LinkButton ID="lbError404" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Error404 %>" />
    </p>
    <asp:Repeater ID="Repeater" runat="server">
        <HeaderTemplate><table><tr><th><%= Resources.Resource.Admin_MasterPageAdmin_BgTHeaderFile %></th><th><%= Resources.Resource.Admin_MasterPageAdmin_BgTHeaderSize %></th><th><%= Resources.Resource.Admin_MasterPageAdmin_BgTHeaderDate %></th><th></th><th></th></tr></HeaderTemplate>
        <ItemTemplate><tr><td><%# Eval("Name") %></td><td><%# Eval("Length") %></td><td><%# Eval("LastWriteTime") %></td>
            <td><asp:LinkButton runat="server" CommandName="DownloadFile" CommandArgument='<%# Eval("Name") %>' Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_Download %>" /></td>
            <td><asp:LinkButton runat="server" CommandName="DeleteFile" CommandArgument='<%# Eval("Name") %>' Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" /></td></tr></ItemTemplate>
        <FooterTemplate></table></FooterTemplate>
    </asp:Repeater>
</asp:Content>
