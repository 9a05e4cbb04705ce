<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="SubscribeDeactivate, Part006" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Client_SubscribeDeactivate_Header %></h1>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <asp:Label ID="lblUnregSubscribeResult" runat="server" ForeColor="Red" />
            <asp:Label ID="lblDeactivateReason" runat="server" ForeColor="Red" Visible="false" />
            <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
            <asp:Panel ID="pnlPanelMain" runat="server" DefaultButton="btnDeactivate">
                <asp:Label ID="lblSubscribeD_EmailAdress" runat="server" AssociatedControlID="txtEmailAdress" Text="<%$ Resources:Resource, Client_SubscribeDeactivate_Email %>" /><br />
                <asp:TextBox ID="txtEmailAdress" runat="server" MaxLength="100" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtEmailAdress" Display="Dynamic" ErrorMessage="*" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmailAdress" Display="Dynamic"
                    ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" ErrorMessage="<%$ Resources:Resource, Client_Subscribe_InvalidEmail %>" /><br />
                <asp:Label ID="lblSubscribeD_Reason" runat="server" AssociatedControlID="txtDeactivateReason" Text="<%$ Resources:Resource, Client_SubscribeDeactivate_Reason %>" /><br />
                <asp:TextBox ID="txtDeactivateReason" runat="server" TextMode="MultiLine" Rows="4" Columns="40" /><br />
                <asp:Button ID="btnDeactivate" runat="server" OnClick="btnDeactivate_Click" Text="<%$ Resources:Resource, Client_SubscribeDeactivate_Delete %>" />
            </asp:Panel>
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><%= Resources.Resource.Client_SubscribeDeactivate_ProcessingQuery %></ProgressTemplate>
    </asp:UpdateProgress>
</asp:Content>
