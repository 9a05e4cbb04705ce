<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_SiteMapping, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_SiteMapGenerate_Header %></h1>
    <p><%= Resources.Resource.Admin_SiteMapGenerate_SubHead %></p>
    <p><asp:Button ID="btnCreateMap" runat="server" Text="<%$ Resources:Resource, Admin_SiteMapGenerate_ButtonGenerate %>" /></p>
    <p><%= Resources.Resource.Admin_SiteMapGenerate_ModDateSiteMap %>: <asp:Label ID="lastMod" runat="server" />
        <a href="../SiteMap.htm" target="_blank"><%= Resources.Resource.Admin_SiteMapGenerate_LinkSiteMapGo %></a></p>
    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
</asp:Content>
