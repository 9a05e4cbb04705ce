<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="linkactivate, Part006" %>

<asp:Content ContentPlaceHolderID="cphMain" runat="server" ID="Content1">
    <asp:Panel ID="pnlDefault" runat="server" Style="text-align: center;">
        <asp:Label runat="server" ID="labelEnabelActivate"></asp:Label>
        <asp:LinkButton runat="server" ID="lnkBack" PostBackUrl="~/"><%=Resources.Resource.Client_Page_BackToMainPage%></asp:LinkButton>
    </asp:Panel>
</asp:Content>
