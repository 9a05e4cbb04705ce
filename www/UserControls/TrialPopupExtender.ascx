<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_TrialPopupExtender, Part010" %>
<asp:Panel ID="pnlTrial" runat="server" Visible="false" EnableViewState="false">
    <div class="modalBackground" style="position:fixed;left:0;top:0;right:0;bottom:0;z-index:10000"></div>
    <div class="modalPopup" style="position:fixed;left:50%;top:20%;transform:translateX(-50%);z-index:10001">
        <a href="#" style="float:right;text-decoration:none" onclick="this.parentNode.parentNode.style.display='none';return false;">&times;</a>
        <h3><%= Resources.Resource.Client_MasterPage_Attention %></h3>
        <p><%= Resources.Resource.Client_MasterPage_LimitedFunc %></p>
        <p><%= Resources.Resource.Client_MasterPage_Version %> <%= LanvoLin.Settings.GetSiteVersion() %></p>
    </div>
</asp:Panel>
