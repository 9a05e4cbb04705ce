<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_ShippingMethod_PerKG, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_ShippingMethod_PerKG_Header %></h1>
    <p><asp:CheckBox ID="chkModuleEnabled" runat="server" /> <%= Resources.Resource.Admin_ShippingMethod_PerKG_PlugInModule %></p>
    <p><%= Resources.Resource.Admin_ShippingMethod_PerKG_Param %>: <asp:TextBox ID="txt1kgPrice" runat="server" /></p>
    <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /> <asp:Label ID="Message" runat="server" /></p>
</asp:Content>
