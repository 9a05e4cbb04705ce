<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_SettingsSEO, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_SettingsSEO_aspx %></h1>
    <h3><%= Resources.Resource.Admin_SettingsSEO_LinksCatalogSettings %></h3>
    <p><asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_EmailForActivation %>" /><br />
        <asp:TextBox ID="txtEmail" runat="server" Columns="40" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" Text="*" CssClass="err" /></p>
    <p><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Code %>" /><br />
        <asp:TextBox ID="txtCodeSite" runat="server" TextMode="MultiLine" Rows="4" Columns="60" /></p>
    <p><asp:Label ID="lblMessage" runat="server" Visible="false" /></p>
    <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /></p>
</asp:Content>
