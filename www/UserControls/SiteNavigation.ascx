<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_SiteNavigation, Part010" %>
<div class="navigation"><asp:Literal ID="ltNavigation" runat="server" /></div>
