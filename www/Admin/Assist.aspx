<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_PaymentMethods_Assist, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Page.Title %></h1>
    <p><asp:CheckBox ID="chkModuleEnabled" runat="server" /> <%= Resources.Resource.Admin_PaymentMethods_PlugInModule %></p>
    <table>
        <tr><th><%= Resources.Resource.Admin_PaymentMethods_Param %></th><th><%= Resources.Resource.Admin_PaymentMethods_Value %></th></tr>
        <tr><td><asp:Label ID="lShopIDP" runat="server" /><br /><asp:Label ID="lShopIDPDescr" runat="server" /></td><td><asp:TextBox ID="txtShopIDP" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lPreAuth" runat="server" /><br /><asp:Label ID="lPreAuthDescr" runat="server" /></td><td><asp:CheckBox ID="chkPreAuth" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lTestMode" runat="server" /><br /><asp:Label ID="lTestModeDescr" runat="server" /></td><td><asp:CheckBox ID="chkIsTest" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lCurrency" runat="server" /><br /><asp:Label ID="lCurrencyDescr" runat="server" /></td><td><asp:TextBox ID="txtCurrency" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lRate" runat="server" /><br /><asp:Label ID="lRateDescr" runat="server" /></td><td><asp:TextBox ID="txtRate" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lSuccessURL" runat="server" /><br /><asp:Label ID="lSuccessURLDescr" runat="server" /></td><td><asp:TextBox ID="txtSuccessURL" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lFailedURL" runat="server" /><br /><asp:Label ID="lFailedURLDescr" runat="server" /></td><td><asp:TextBox ID="txtFailedURL" runat="server" /></td></tr>
    </table>
    <asp:Label ID="lblError" runat="server" CssClass="err" />
    <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /></p>
</asp:Content>
