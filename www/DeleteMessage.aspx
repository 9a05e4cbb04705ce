<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="DeleteMessage, Part006" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <asp:Label ID="lblMessage" runat="server" CssClass="err" Visible="false" />
    <h2><asp:Label ID="lblInfo" runat="server" /></h2>
    <asp:LinkButton ID="LinkButton1" runat="server" PostBackUrl="~/default.aspx" Text="<%$ Resources:Resource, Client_DeleteMessage_BackToMain %>" />
</asp:Content>
