<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="categoryactivate, Part006" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <asp:Label ID="labelEnabelActivate" runat="server" /><br />
    <asp:LinkButton ID="lnkBack" runat="server" PostBackUrl="~/"><%= Resources.Resource.Client_Page_BackToMainPage %></asp:LinkButton>
</asp:Content>
