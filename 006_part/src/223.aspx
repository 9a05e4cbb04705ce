<%@ Page Language="VB" AutoEventWireup="false" CodeFile="223.aspx.vb" Inherits="linkactivate" %>

<asp:Content ContentPlaceHolderID="cphMasterBody" runat="server" ID="Content1">
    <asp:Panel ID="pnlDefault" runat="server" Style="text-align: center;">
        <asp:Label runat="server" ID="labelEnabelActivate"></asp:Label>
        <asp:LinkButton runat="server" ID="lnkBack" PostBackUrl="~/"><%=Resources.Resource.Client_Page_BackToMainPage%></asp:LinkButton>
    </asp:Panel>
</asp:Content>
