<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="ViewAux, Part006" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblPageName" runat="server" /></h1>
    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
    <%= pageText %>
</asp:Content>
