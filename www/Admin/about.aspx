<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_about, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_MasterPageAdmin_About %></h1>
    <p><%= LanvoLin.Settings.GetShopName() %></p>
    <p><%= Resources.Resource.Client_MasterPage_Version %> <%= LanvoLin.Settings.GetSiteVersion() %></p>
</asp:Content>
