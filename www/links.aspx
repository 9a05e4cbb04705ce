<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="links, Part006" %>
<%@ Register TagPrefix="sel" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Client_Links_LinksCatalog %></h1>
    <asp:Panel ID="ListCategories" runat="server"><%= GetCatalogLinks() %></asp:Panel>
    <sel:SelnoviaButton ID="lnkAddLinks" runat="server" Text="<%$ Resources:Resource, Client_Links_AddYourSite %>" />
    <h2><asp:Label ID="HeadCatalogName" runat="server" /></h2><span id="spanbr" runat="server"><br /></span>
    <asp:Label ID="ErrorHead" runat="server" CssClass="err" />
    <asp:Panel ID="pnlPageIndexTop" runat="server"><%= GetPagesIndex() %></asp:Panel>
    <asp:DataList ID="DataList1" runat="server">
        <ItemTemplate>
            <p><a href="http://<%# Eval("URLSite") %>" target="_blank"><%# Eval("URLSite") %></a><br />
            <%# Server.HtmlEncode(Convert.ToString(Eval("DescriptionLink"))) %>
            <asp:LinkButton ID="lbDelete" runat="server" CommandName="DeleteLink" CommandArgument='<%# Eval("ID") %>' Visible='<%# Convert.ToString(Session["IsAdmin"]) == "True" %>'
                OnClientClick='<%# "return confirm(\"" + Resources.Resource.Client_Links_QDeleteLink + "\");" %>' Text="<%$ Resources:Resource, Client_Links_Delete %>" /></p>
        </ItemTemplate>
    </asp:DataList>
    <asp:Panel ID="pnlPageIndexBottom" runat="server"><%= GetPagesIndex() %></asp:Panel>
    <asp:Button ID="lnkAddLinkToCategory" runat="server" Text="<%$ Resources:Resource, Client_Links_AddLinkToThisSection %>" />
</asp:Content>
