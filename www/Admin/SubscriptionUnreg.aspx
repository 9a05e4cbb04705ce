<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_SubscriptionUnreg, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_Header %>" />: <asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_UnRegUsers %>" /></h1>
    <p>
        <asp:HyperLink ID="lnkHyperSubscription" runat="server" NavigateUrl="Subscription.aspx" Text="<%$ Resources:Resource, Admin_Subscription_RegUsers %>" />
        <asp:Label ID="lblSplit2" runat="server" Text="|" />
        <asp:HyperLink ID="lnkHyperSubscription_DeactivateReason" runat="server" NavigateUrl="SubscribeDeactivateReason.aspx" Text="<%$ Resources:Resource, Admin_Subscription_DeactiveReason %>" />
    </p>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
                <Columns>
                    <asp:BoundField DataField="Email" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_Email %>" />
                    <asp:BoundField DataField="AddDate" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_Added %>" />
                    <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_Activated %>">
                        <ItemTemplate><%# ConvertDateFromObj(Eval("ActivateDate")) %></ItemTemplate>
                    </asp:TemplateField>
                    <asp:BoundField DataField="ActivateCode" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_ActivateCode %>" />
                    <asp:BoundField DataField="DectivateCode" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_DeactivateCode %>" />
                    <asp:CheckBoxField DataField="Enable" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_Status %>" />
                </Columns>
            </asp:GridView>
            <asp:SqlDataSource ID="SqlDataSource2" runat="server"
                SelectCommand="SELECT [Email], [AddDate], [ActivateDate], [ActivateCode], [DectivateCode], [Enable] FROM [Subscribe] ORDER BY [AddDate] DESC" />
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1"><ProgressTemplate>...</ProgressTemplate></asp:UpdateProgress>
</asp:Content>
