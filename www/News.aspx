<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="News, Part006" %>
<%@ Register TagPrefix="sel" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblPageName" runat="server" /></h1>
    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
    <asp:Repeater ID="repeaterNews" runat="server" EnableViewState="false">
        <ItemTemplate>
            <p><%# Eval("AddDate", "{0:dd.MM.yyyy}") %> <a href="NewsView.aspx?ID=<%# Eval("NewsID") %>"><%# Eval("Title") %></a><br />
            <%# Eval("TextAnnotation") %></p>
        </ItemTemplate>
    </asp:Repeater>
    <sel:PageNumberer ID="pageNumberer" runat="server" />
</asp:Content>
