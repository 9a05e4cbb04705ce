<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="NewsView, Part006" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
    <h1><%= strTitleText %></h1>
    <% if (Convert.ToString(sPhoto) != "") { %><img alt="" src="<%= ResolveUrl("~/" + LanvoLin.Core.FilePath.Images.GetImageNewsPath() + sPhoto) %>" /><% } %>
    <%= strMainText %>
</asp:Content>
