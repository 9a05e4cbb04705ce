<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_Voting, Part010" %>
<div class="block">
    <h3><%= Resources.Resource.Client_UserControls_VotingUC_Voting %></h3>
    <b><asp:Label ID="lblTheme" runat="server" /></b>
    <asp:MultiView ID="mvVoting" runat="server">
        <asp:View ID="vVote" runat="server">
            <asp:RadioButtonList ID="rblAnswers" runat="server" DataTextField="Name" DataValueField="ID" />
            <asp:Button ID="btnVote" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_UserControls_VotingUC_Vote %>" />
            <asp:LinkButton ID="lbResults" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_UserControls_VotingUC_Results %>" />
        </asp:View>
        <asp:View ID="vResults" runat="server">
            <asp:Repeater ID="rResults" runat="server">
                <ItemTemplate>
                    <div><%# Eval("Name") %>: <%# Eval("CountVoice") %> (<%# Percent(Eval("CountVoice")) %>%)</div>
                    <div style="background:#69c; height:6px; width:<%# Percent(Eval("CountVoice")) %>%"></div>
                </ItemTemplate>
            </asp:Repeater>
            <%= Resources.Resource.Client_UserControls_VotingUC_Votes %>: <asp:Label ID="lblVotes" runat="server" /><br />
            <asp:LinkButton ID="lbBack" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_UserControls_VotingUC_Back %>" />
        </asp:View>
    </asp:MultiView>
    <asp:Label ID="lblMessage" runat="server" EnableViewState="false" />
</div>
