<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_News, Part010" %>
<div class="block">
    <h3><%= Resources.Resource.Client_UserControls_News_News %></h3>
    <asp:Repeater ID="rNews" runat="server" EnableViewState="false">
        <ItemTemplate>
            <p><%# Eval("AddDate", "{0:dd.MM.yyyy}") %><br />
            <a href="NewsView.aspx?ID=<%# Eval("NewsID") %>"><%# Eval("Title") %></a><br />
            <%# Eval("TextAnnotation") %></p>
        </ItemTemplate>
    </asp:Repeater>
    <a href="News.aspx"><%= Resources.Resource.Client_UserControls_News_AllNews %></a>
</div>
