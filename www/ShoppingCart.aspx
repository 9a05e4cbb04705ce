<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="ShoppingCart, Part006" %>
<%@ Register TagPrefix="sel" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Client_ShoppingCart_Basket %></h1>
    <div id="dvOrderMerged" runat="server">Товары из вашей прошлой корзины добавлены в корзину.</div>
    <asp:Label ID="lblEmpty" runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_NoProducts %>" />
    <asp:DataList ID="DataListBasket" runat="server">
        <ItemTemplate>
            <a href="Details.aspx?ProductID=<%# Eval("ProductID") %>"><%# Eval("ProductName") %></a><%# RenderSelectedOptions(Eval("SelectedOptions") as string) %>
            <asp:HyperLink ID="hlEditSelectedOptions" runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_Change %>" /><br />
            <%# Resources.Resource.Client_ShoppingCart_PricePerUnit %>: <%# LanvoLin.Catalog.GetStringPrice(Convert.ToDouble(Eval("Price")), Convert.ToDouble(Session["CurrentCurrencyRate"]), (string)Session["CurrentCurrencyCode"]) %>,
            <%# Resources.Resource.Client_ShoppingCart_Count %>: <asp:TextBox ID="txtAmount" runat="server" Columns="4" Text='<%# Eval("Amount") %>' />
            <asp:RangeValidator ID="rvAmount" runat="server" ControlToValidate="txtAmount" Type="Integer" MinimumValue="0" MaximumValue="99999999" Display="Dynamic" Text="*" CssClass="err" />
            <asp:Button ID="btnChangeAmount" runat="server" CommandName="ChangeAmount" CommandArgument='<%# Eval("ProductID") %>' Text="OK" />,
            <%# Resources.Resource.Client_ShoppingCart_Cost %>: <%# LanvoLin.Catalog.GetStringPrice(Convert.ToDouble(Eval("Price")), Convert.ToDouble(Session["CurrentCurrencyRate"]), (string)Session["CurrentCurrencyCode"], 0, Convert.ToDouble(Eval("Amount"))) %>
            <asp:Label ID="lbMaxCount" runat="server" />
            <asp:LinkButton ID="lbDelete" runat="server" CommandName="DeleteItem" CommandArgument='<%# Eval("ProductID") %>' CausesValidation="false" Text="<%$ Resources:Resource, Client_ShoppingCart_Delete %>" />
        </ItemTemplate>
    </asp:DataList>
    <asp:LinkButton ID="lblClearBasket" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_ShoppingCart_ClearOrder %>" />
    <ajax:ConfirmButtonExtender ID="ConfirmButtonExtender2" runat="server" TargetControlID="lblClearBasket" ConfirmText="<%$ Resources:Resource, Client_ShoppingCart_ClearQ %>" />
    <asp:Panel ID="pnlSummary" runat="server">
        <table>
            <tr><td><%= Resources.Resource.Client_ShoppingCart_CostOrder %>:</td><td><asp:Label ID="lblTotalOrderPrice" runat="server" /></td></tr>
            <tr id="discountRow" runat="server"><td><%= Resources.Resource.Client_ShoppingCart_Discount %>:</td><td><asp:Label ID="lblOrderDiscount" runat="server" /></td></tr>
            <tr><td><b><%= Resources.Resource.Client_ShoppingCart_Total %>:</b></td><td><b><asp:Label ID="lblTotalPrice" runat="server" /></b></td></tr>
        </table>
        <sel:SelnoviaButton ID="btnConfirmOrder" runat="server" ButtonType="Orange" Text="<%$ Resources:Resource, Client_ShoppingCart_DrawUp %>" />
    </asp:Panel>
    <asp:Panel ID="PanelGoNext1" runat="server"><a href="default.aspx"><%= Resources.Resource.Client_ShoppingCart_ToMain %></a></asp:Panel>
    <a id="aBackToCatalog" runat="server"><%= Resources.Resource.Client_ShoppingCart_ContinueBuying %></a>
</asp:Content>
