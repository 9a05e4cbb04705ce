<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_BestSellers, Part010" %>
<div class="block">
    <h3><%= Resources.Resource.Client_UserControls_BestSellers_Bestsellers %></h3>
    <ol>
    <% foreach (System.Data.DataRow row in GetBestSellers().Rows) { %>
        <li><a href="Details.aspx?ProductID=<%= row["ProductID"] %>"><%= row["Name"] %></a></li>
    <% } %>
    </ol>
    <asp:Label ID="lblErr" runat="server" Visible="false" />
</div>
