<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_CatalogDataTreeView, Part010" %>
<asp:TreeView ID="tree" runat="server" ShowCheckBoxes="All" ExpandDepth="0" />
