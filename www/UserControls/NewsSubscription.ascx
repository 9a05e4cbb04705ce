<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_NewsSubscription, Part010" %>
<div class="block">
    <h3><%= Resources.Resource.Client_MasterPage_NewsSubscription %></h3>
    <asp:TextBox ID="txtEmail" runat="server" MaxLength="100" />
    <asp:Button ID="btnSubscribe" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_Subscribe_Subscribe %>" /><br />
    <asp:Label ID="lblMessage" runat="server" EnableViewState="false" /><br />
    <a href="SubscribeDeactivate.aspx"><%= Resources.Resource.Client_MasterPage_NewsUnsubscription %></a>
</div>
