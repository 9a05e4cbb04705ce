<%@ Control Language="C#" AutoEventWireup="false" EnableViewState="false" Inherits="UserControls_CustomOptions, Part010" %>
<h3><%= Resources.Resource.Client_UserControls_CustomOptions_CustomOptions %></h3>
<asp:Table ID="tblOptions" runat="server" />
