<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_MainPageMainMenu, Part010" %>
<div class="MainMenu">
    <asp:Repeater ID="rptPages" runat="server" EnableViewState="false">
        <ItemTemplate>
            <a href="<%# ResolveUrl("~/AuxView.aspx?ID=" + Eval("PsyID")) %>"<%# Convert.ToInt32(Eval("PsyID")) == SelectedIndex ? " class=\"selected\"" : "" %>><%# Eval("PageName") %></a>
        </ItemTemplate>
    </asp:Repeater>
    <a href="mailto:<%= Session["FeedbackEmail"] %>"><%= Resources.Resource.Client_UserControls_MainPageMainMenu_Feedback %></a>
</div>
