<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_CatalogView, Part010" %>
<div class="CatalogView">
    <h3><%= Resources.Resource.Client_MasterPage_Catalog %></h3>
    <ul>
        <asp:Repeater ID="rptCategories" runat="server" EnableViewState="false">
            <ItemTemplate>
                <li><a href="<%# ResolveUrl("~/SelnoviaSearch.aspx?CategoryID=" + Eval("Id")) %>"<%# (string)Eval("Id") == categoryId ? " class=\"selected\"" : "" %>><%# Eval("Name") %></a> (<%# Eval("ProductsCount") %>)</li>
            </ItemTemplate>
        </asp:Repeater>
    </ul>
</div>
