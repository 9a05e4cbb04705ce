<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="PaymentMethods_2checkout, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Page.Title %></h1>
    <p><asp:CheckBox ID="chkModuleEnabled" runat="server" /> <%= Resources.Resource.Admin_PaymentMethods_PlugInModule %></p>
    <table>
        <tr><th><%= Resources.Resource.Admin_PaymentMethods_Param %></th><th><%= Resources.Resource.Admin_PaymentMethods_Value %></th></tr>
        <tr><td><asp:Label ID="lblSettingName_2co_sid" runat="server" /><br /><asp:Label ID="lblSettingDescription_2co_sid" runat="server" /></td><td><asp:TextBox ID="txtValue_2co_sid" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lblSettingName_2co_payment_cur_rate" runat="server" /><br /><asp:Label ID="lblSettingDescription_2co_payment_cur_rate" runat="server" /></td><td><asp:TextBox ID="txtValue_2co_payment_cur_rate" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lblSettingName_2co_demo" runat="server" /><br /><asp:Label ID="lblSettingDescription_2co_demo" runat="server" /></td><td><asp:CheckBox ID="chk_2co_demo" runat="server" /></td></tr>
    </table>
    <asp:Label ID="lblError" runat="server" CssClass="err" />
    <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /></p>
</asp:Content>
