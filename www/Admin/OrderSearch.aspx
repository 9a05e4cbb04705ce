<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_OrderSearch, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <script type="text/javascript">function clickButton(e, id) { if ((e.keyCode || e.which) != 13) return true; document.getElementById(id).click(); return false; }</script>
    <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Orders %>" /></h1>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p>
                <asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_ByID %>" />
                <asp:TextBox ID="txtOrderID" runat="server" Columns="6" />
                <asp:Label ID="lblEmpty" runat="server" CssClass="err" Visible="false" Text="!" />
                <asp:Button ID="btnSearchByID" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_btnSearch %>" />
            </p>
            <p>
                <asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_ByStatus %>" />
                <asp:CheckBoxList ID="CheckBoxList1" runat="server" DataSourceID="SqlDataSource1" DataTextField="StatusName" DataValueField="OrderStatusID" RepeatDirection="Horizontal" RepeatLayout="Flow" />
                <asp:Button ID="btnSearchByStatus" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_btnSearch %>" />
                <asp:SqlDataSource ID="SqlDataSource1" runat="server" SelectCommand="SELECT [OrderStatusID], [StatusName] FROM [Order].[view_GetOrderStatus]" />
            </p>
            <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
            <asp:DataList ID="DataListOrderHistory" runat="server">
                <HeaderTemplate>
                    <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_OrderNum %> | <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_OrderDate %> | <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_Status %> |
                    <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_Buyer %> | <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_ShippingType %> | <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_PaymenType %> |
                    <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_Sum %>
                </HeaderTemplate>
                <ItemTemplate>
                    <asp:LinkButton ID="lbShowOrderDetails" runat="server" CommandName="ShowOrderDetails" CommandArgument='<%# Eval("OrderID") %>' Text='<%# Eval("OrderID") %>' />
                    | <%# Eval("OrderDate") %> | <%# HttpUtility.HtmlEncode(Eval("StatusName")) %>
                    | <%# HttpUtility.HtmlEncode(Eval("BillingName")) %> (<%# HttpUtility.HtmlEncode(Eval("Login")) %>)
                    | <%# HttpUtility.HtmlEncode(Eval("ShippingMethod")) %> | <%# HttpUtility.HtmlEncode(Eval("PaymentType")) %>
                    | <%# RenderSum(Convert.ToDouble(Eval("Sum")), Convert.ToDouble(Eval("CurrencyValue")), Convert.ToString(Eval("CurrencyCode"))) %>
                    | <asp:LinkButton ID="lbDeleteOrder" runat="server" CommandName="DeleteOrder" CommandArgument='<%# Eval("OrderID") %>' Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" />
                </ItemTemplate>
            </asp:DataList>
            <asp:Panel ID="PanelPading" runat="server">
                <asp:Label ID="lblStatus" runat="server" />
                <asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_Go %>" />
                <asp:TextBox ID="txtGoToPage" runat="server" Columns="3" /> <asp:Button ID="btnGoToPage" runat="server" Text="OK" />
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
