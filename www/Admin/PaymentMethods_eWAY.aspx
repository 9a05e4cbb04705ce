<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_PaymentMethods_eWAY, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Page.Title %></h1>
    <p><asp:CheckBox ID="chkModuleEnabled" runat="server" /> <%= Resources.Resource.Admin_PaymentMethods_PlugInModule %></p>
    <table>
        <tr><th><%= Resources.Resource.Admin_PaymentMethods_Param %></th><th><%= Resources.Resource.Admin_PaymentMethods_Value %></th></tr>
        <tr><td><asp:Label ID="lCustomerID" runat="server" /><br /><asp:Label ID="lCustomerIDDescr" runat="server" /></td><td><asp:TextBox ID="txtCustomerID" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lReturnURL" runat="server" /><br /><asp:Label ID="lReturnURLDescr" runat="server" /></td><td><asp:TextBox ID="txtReturnURL" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lRate" runat="server" /><br /><asp:Label ID="lRateDescr" runat="server" /></td><td><asp:TextBox ID="txtRate" runat="server" /></td></tr>
    </table>
    <asp:Label ID="lblError" runat="server" CssClass="err" />
    <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /></p>
</asp:Content>
