<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_Subscription, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_Header %>" />: <asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_RegUsers %>" /></h1>
    <p>
        <asp:HyperLink ID="lnkHyperSubscription_Unreg" runat="server" NavigateUrl="SubscriptionUnreg.aspx" Text="<%$ Resources:Resource, Admin_Subscription_UnRegUsers %>" />
        <asp:Label ID="lblSplit2" runat="server" Text="|" />
        <asp:HyperLink ID="lnkHyperSubscription_DeactivateReason" runat="server" NavigateUrl="SubscribeDeactivateReason.aspx" Text="<%$ Resources:Resource, Admin_Subscription_DeactiveReason %>" />
    </p>
    <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
                <Columns>
                    <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Subscription_Login %>">
                        <ItemTemplate><asp:LinkButton ID="lbSelect" runat="server" CommandName="SelectID" CommandArgument='<%# Eval("ID") %>' Text='<%# HttpUtility.HtmlEncode(Eval("Login")) %>' /></ItemTemplate>
                    </asp:TemplateField>
                    <asp:BoundField DataField="FirstName" HeaderText="<%$ Resources:Resource, Admin_Subscription_FirstName %>" />
                    <asp:BoundField DataField="LastName" HeaderText="<%$ Resources:Resource, Admin_Subscription_LastName %>" />
                    <asp:BoundField DataField="Email" HeaderText="<%$ Resources:Resource, Admin_Subscription_Email %>" />
                    <asp:BoundField DataField="RegistrationDateTime" HeaderText="<%$ Resources:Resource, Admin_Subscription_Date %>" />
                    <asp:CheckBoxField DataField="Subscribed4News" HeaderText="<%$ Resources:Resource, Admin_Subscription_Subscribed %>" />
                </Columns>
            </asp:GridView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server"
                SelectCommand="SELECT [ID], [Login], [FirstName], [LastName], [Email], [RegistrationDateTime], [Subscribed4News] FROM [Customers].[Customer] WHERE [Subscribed4News] = 1 ORDER BY [RegistrationDateTime] DESC" />
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1"><ProgressTemplate>...</ProgressTemplate></asp:UpdateProgress>
</asp:Content>
