<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_RecentlyViews, Part010" %>
<div class="block">
    <h3><%= Resources.Resource.Client_UserControls_RecentlyViews_RecentlyViewed %></h3>
    <asp:Repeater ID="rRecentlyViews" runat="server" EnableViewState="false">
        <ItemTemplate>
            <p><a href="Details.aspx?ProductID=<%# Eval("ProductID") %>"><%# Eval("Name") %></a><br />
            <%# RenderRecord(Container.DataItem) %><br />
            <a href="Details.aspx?ProductID=<%# Eval("ProductID") %>"><%# Resources.Resource.Client_UserControls_RecentlyViews_Details %></a></p>
        </ItemTemplate>
    </asp:Repeater>
</div>
