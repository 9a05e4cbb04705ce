<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_VersionLabel, Part010" %>
<asp:Label ID="lblVersion" runat="server" CssClass="version" EnableViewState="false" />
