<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="CustomerSearch, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Buyers %>" /></h1>
    <h3><asp:Label ID="lblSubHead" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_SubHeader %>" /></h3>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p>
                <asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Login %>" /> <asp:TextBox ID="txtLogin" runat="server" />
                <asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Name %>" /> <asp:TextBox ID="txtFirstName" runat="server" />
                <asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Surname %>" /> <asp:TextBox ID="txtLastName" runat="server" />
                <asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Email %>" /> <asp:TextBox ID="txtEmail" runat="server" />
                <asp:Button ID="btnSearch" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_btnSearch %>" />
            </p>
            <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
            <asp:DataList ID="DataListCustomers" runat="server" OnItemCommand="DataListCustomers_ItemCommand">
                <HeaderTemplate>
                    <%# Resources.Resource.Admin_ViewCustomer_Login %> | <%# Resources.Resource.Admin_CustomerSearch_Name1 %> | <%# Resources.Resource.Admin_CustomerSearch_Surname1 %> |
                    <%# Resources.Resource.Admin_ViewCustomer_Email %> | <%# Resources.Resource.Admin_CustomerSearch_RegDate1 %> | <%# Resources.Resource.Admin_CustomerSearch_UserType1 %>
                </HeaderTemplate>
                <ItemTemplate>
                    <asp:LinkButton ID="lbShowCustomerInfo" runat="server" CommandName="ShowCustomerInfo" CommandArgument='<%# Eval("ID") %>' Text='<%# HttpUtility.HtmlEncode(Eval("Login")) %>' />
                    | <%# HttpUtility.HtmlEncode(Eval("FirstName")) %> | <%# HttpUtility.HtmlEncode(Eval("LastName")) %> | <%# HttpUtility.HtmlEncode(Eval("Email")) %>
                    | <%# Eval("RegistrationDateTime") %> | <%# HttpUtility.HtmlEncode(Eval("GroupName")) %>
                    | <asp:LinkButton ID="lbDeleteCustomer" runat="server" CommandName="DeleteCustomer" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" />
                </ItemTemplate>
            </asp:DataList>
            <asp:Panel ID="PanelPading" runat="server">
                <asp:Label ID="lblStatus" runat="server" />
                <asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_Go %>" />
                <asp:TextBox ID="TextBox1" runat="server" Columns="3" /> <asp:Button ID="Button1" runat="server" Text="OK" />
                <asp:Label ID="lblPageNoFound" runat="server" CssClass="err" Visible="false" Text="!" />
                <a id="hrefFirst" runat="server" onserverclick="ShowFirst">&lt;&lt;</a>
                <a id="hrefPrevious" runat="server" onserverclick="ShowPrevious">&lt;</a>
                <a id="hrefNext" runat="server" onserverclick="ShowNext">&gt;</a>
                <a id="hrefLast" runat="server" onserverclick="ShowLast">&gt;&gt;</a>
                <asp:Label ID="intCurrIndex" runat="server" Visible="false" />
                <asp:Label ID="intPageSize" runat="server" Visible="false" />
                <asp:Label ID="intRecordCount" runat="server" Visible="false" />
            </asp:Panel>
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate>...</ProgressTemplate>
    </asp:UpdateProgress>
</asp:Content>
