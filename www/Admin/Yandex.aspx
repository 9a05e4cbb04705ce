<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_PaymentMethods_Yandex, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Page.Title %></h1>
    <p><asp:CheckBox ID="chkModuleEnabled" runat="server" /> <%= Resources.Resource.Admin_PaymentMethods_PlugInModule %></p>
    <table>
        <tr><th><%= Resources.Resource.Admin_PaymentMethods_Param %></th><th><%= Resources.Resource.Admin_PaymentMethods_Value %></th></tr>
        <tr><td><asp:Label ID="lShopId" runat="server" /><br /><asp:Label ID="lShopIdDescr" runat="server" /></td><td><asp:TextBox ID="txt_shopId" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lSCID" runat="server" /><br /><asp:Label ID="lSCIDDescr" runat="server" /></td><td><asp:TextBox ID="txt_scid" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lBankId" runat="server" /><br /><asp:Label ID="lBankIdDescr" runat="server" /></td><td><asp:TextBox ID="txt_bankid" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lCustomerNumber" runat="server" /><br /><asp:Label ID="lCustomerNumberDescr" runat="server" /></td><td><asp:TextBox ID="txt_customernumber" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lMethodId" runat="server" /><br /><asp:Label ID="lMethodIdDescr" runat="server" /></td><td><asp:TextBox ID="txt_method_id" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lRate" runat="server" /><br /><asp:Label ID="lRateDescr" runat="server" /></td><td><asp:TextBox ID="txtRate" runat="server" /></td></tr>
    </table>
    <asp:Label ID="lblError" runat="server" CssClass="err" />
    <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /></p>
</asp:Content>
