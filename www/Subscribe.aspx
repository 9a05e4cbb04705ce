<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="Subscribe, Part006" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Client_Subscribe_Header %></h1>
    <asp:Label ID="lblResult" runat="server" />
</asp:Content>
