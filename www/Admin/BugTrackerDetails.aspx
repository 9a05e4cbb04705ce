<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_BugTrackerDetails, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_MasterPageAdmin_BugTracker_HeaderDetails %></h1>
    <p><asp:LinkButton ID="LinkButton" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BugTracker_GoBack %>" /></p>
    <input type="hidden" id="__liState" />
    <ul class="vtabs">
        <li onclick="liShow(0)"><%= Resources.Resource.Admin_MasterPageAdmin_BugTracker_CommonInfo %></li>
        <li onclick="liShow(1)"><%= Resources.Resource.Admin_MasterPageAdmin_BugTracker_Request %></li>
        <li onclick="liShow(2)"><%= Resources.Resource.Admin_MasterPageAdmin_BugTracker_Browser %></li>
        <li onclick="liShow(3)"><%= Resources.Resource.Admin_MasterPageAdmin_BugTracker_Session %></li>
    </ul>
    <%= DetailsInfo() %>
    <script type="text/javascript">liOnLoad();</script>
</asp:Content>
