<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_PaymentMethods_PayPal, Part008" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Page.Title %></h1>
    <p><asp:CheckBox ID="chkModuleEnabled" runat="server" /> <%= Resources.Resource.Admin_PaymentMethods_PlugInModule %></p>
    <table>
        <tr><th><%= Resources.Resource.Admin_PaymentMethods_Param %></th><th><%= Resources.Resource.Admin_PaymentMethods_Value %></th></tr>
        <tr><td><asp:Label ID="lblSettingName_paypal_email_id" runat="server" /><br /><asp:Label ID="lblSettingDescription_paypal_email_id" runat="server" /></td><td><asp:TextBox ID="txtValue_paypal_email_id" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lblSettingName_payment_success_url" runat="server" /><br /><asp:Label ID="lblSettingDescription_payment_success_url" runat="server" /></td><td><asp:TextBox ID="txtValue_payment_success_url" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lblSettingName_payment_cur_rate" runat="server" /><br /><asp:Label ID="lblSettingDescription_payment_cur_rate" runat="server" /></td><td><asp:TextBox ID="txtValue_payment_cur_rate" runat="server" /></td></tr>
    </table>
    <asp:Label ID="lblError" runat="server" CssClass="err" />
    <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /></p>
</asp:Content>
