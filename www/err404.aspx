<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="err404" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1>404</h1>
    <p><%= Resources.Resource.Client_AuxView_PageNotFound %></p>
</asp:Content>
