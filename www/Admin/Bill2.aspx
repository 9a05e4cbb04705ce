<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_PaymentMethods_Bill2, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Page.Title %></h1>
    <p><asp:CheckBox ID="chkModuleEnabled" runat="server" /> <%= Resources.Resource.Admin_PaymentMethods_PlugInModule %></p>
    <table>
        <tr><th><%= Resources.Resource.Admin_PaymentMethods_Param %></th><th><%= Resources.Resource.Admin_PaymentMethods_Value %></th></tr>
        <tr><td><asp:Label ID="lRate" runat="server" /><br /><asp:Label ID="lRateDescr" runat="server" /></td><td><asp:TextBox ID="txtRate" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lCompanyName" runat="server" /><br /><asp:Label ID="lCompanyNameDescr" runat="server" /></td><td><asp:TextBox ID="txtCompanyName" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lPayBill" runat="server" /><br /><asp:Label ID="lPayBillDescr" runat="server" /></td><td><asp:TextBox ID="txtPayBill" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lAddress" runat="server" /><br /><asp:Label ID="lAddressDescr" runat="server" /></td><td><asp:TextBox ID="txtAddress" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lPhone" runat="server" /><br /><asp:Label ID="lPhoneDescr" runat="server" /></td><td><asp:TextBox ID="txtPhone" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lINN" runat="server" /><br /><asp:Label ID="lINNDescr" runat="server" /></td><td><asp:TextBox ID="txtINN" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lKPP" runat="server" /><br /><asp:Label ID="lKPPDescr" runat="server" /></td><td><asp:TextBox ID="txtKPP" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lBankName" runat="server" /><br /><asp:Label ID="lBankNameDescr" runat="server" /></td><td><asp:TextBox ID="txtBankName" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lNostroAccount" runat="server" /><br /><asp:Label ID="lNostroAccountDescr" runat="server" /></td><td><asp:TextBox ID="txtNostroAccount" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lBIK" runat="server" /><br /><asp:Label ID="lBIKDescr" runat="server" /></td><td><asp:TextBox ID="txtBIK" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lDirector" runat="server" /><br /><asp:Label ID="lDirectorDescr" runat="server" /></td><td><asp:TextBox ID="txtDirector" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lAccountant" runat="server" /><br /><asp:Label ID="lAccountantDescr" runat="server" /></td><td><asp:TextBox ID="txtAccountant" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lManager" runat="server" /><br /><asp:Label ID="lManagerDescr" runat="server" /></td><td><asp:TextBox ID="txtManager" runat="server" /></td></tr>
    </table>
    <asp:Label ID="lblError" runat="server" CssClass="err" />
    <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /></p>
</asp:Content>
