<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_SubscribeDeactivateReason, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_Header %>" />: <asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_DeactiveReason %>" /></h1>
    <p>
        <asp:HyperLink ID="lnkHyperSubscription" runat="server" NavigateUrl="Subscription.aspx" Text="<%$ Resources:Resource, Admin_Subscription_RegUsers %>" />
        <asp:Label ID="lblSplit2" runat="server" Text="|" />
        <asp:HyperLink ID="lnkHyperSubscription_Unreg" runat="server" NavigateUrl="SubscriptionUnreg.aspx" Text="<%$ Resources:Resource, Admin_Subscription_UnRegUsers %>" />
    </p>
    <h3><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_DeactivateReason_MessageText %>" /></h3>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
                <Columns>
                    <asp:BoundField DataField="AddDate" HeaderText="<%$ Resources:Resource, Admin_Subscription_DeactivateReason_Date %>" />
                    <asp:BoundField DataField="MessageText" HeaderText="<%$ Resources:Resource, Admin_Subscription_DeactiveReason %>" />
                </Columns>
            </asp:GridView>
            <asp:SqlDataSource ID="SqlDataSource2" runat="server"
                SelectCommand="SELECT [AddDate], [MessageText] FROM [SubscribeDeactivateReason] ORDER BY [AddDate] DESC" />
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1"><ProgressTemplate>...</ProgressTemplate></asp:UpdateProgress>
</asp:Content>
