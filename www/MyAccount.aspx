<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="MyAccount, Part006" %>
<%@ Register TagPrefix="sel" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolderHeader" runat="server">
    <script type="text/javascript">function open_printable_version(url) { window.open(url, '_blank', 'width=800,height=600,scrollbars=yes'); }</script>
</asp:Content>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Client_MyAccount_MyAccount %></h1>
    <asp:Menu ID="Menu1" runat="server" Orientation="Horizontal">
        <Items>
            <asp:MenuItem Value="Common" Text="<%$ Resources:Resource, Client_MyAccount_CommonInf %>" />
            <asp:MenuItem Value="AddressBook" Text="<%$ Resources:Resource, Client_MyAccount_AddressBook %>" />
            <asp:MenuItem Value="OrderHistory" Text="<%$ Resources:Resource, Client_MyAccount_OrderHistory %>" />
        </Items>
    </asp:Menu>
    <asp:Label ID="lblMessage" runat="server" Visible="false" />
    <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
        <asp:View ID="ViewCommonInformation" runat="server">
            <table>
                <tr><td><%= Resources.Resource.Client_MyAccount_Login %>:</td><td><asp:Label ID="lblLogin" runat="server" />
                    <asp:LinkButton ID="llbChangePassword" runat="server" CausesValidation="false" OnClick="llbChangePassword_Click" Text="<%$ Resources:Resource, Client_MyAccount_ChangePassword %>" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_RegDate %>:</td><td><asp:Label ID="lblRegistrationDate" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Name %> *</td><td><asp:TextBox ID="txtFirstName" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator6" runat="server" ControlToValidate="txtFirstName" Text="*" CssClass="err" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Surname %></td><td><asp:TextBox ID="txtLastName" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator9" runat="server" ControlToValidate="txtLastName" Text="*" CssClass="err" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Contact %>:</td><td><asp:TextBox ID="txtContacts" runat="server" /></td></tr>
                <tr><td>E-mail *</td><td><asp:TextBox ID="txtEmail" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator10" runat="server" ControlToValidate="txtEmail" Text="*" CssClass="err" Display="Dynamic" />
                    <asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="txtEmail" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" Text="*" CssClass="err" Display="Dynamic" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chkSubscribed4News" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_NewsSubscribe %>" /></td></tr>
            </table>
            <sel:SelnoviaButton ID="btnChangeCommonInfo" runat="server" ButtonType="Orange" Text="<%$ Resources:Resource, Client_MyAccount_Change %>" />
        </asp:View>
        <asp:View ID="ViewAddressBook" runat="server">
            <asp:RadioButtonList ID="CustomerContacts" runat="server" />
            <asp:Button ID="btnAddNewContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Add %>" />
            <asp:Button ID="btnEditContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Edit %>" />
            <asp:Button ID="btnDeleteContact" runat="server" CausesValidation="false" OnClick="btnDeleteContact_Click" Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" />
            <asp:Button ID="btnSetContactAsDefault" runat="server" CausesValidation="false" OnClick="btnSetContactAsDefault_Click" Text="<%$ Resources:Resource, Client_MyAccount_Default2 %>" />
            <sel:SelnoviaButton ID="bntGoShoppingCart" runat="server" Visible="false" CausesValidation="false" ButtonType="Orange" Text="<%$ Resources:Resource, Client_MyAccount_ContinueOrder %>" />
        </asp:View>
        <asp:View ID="ViewOrderHistory" runat="server">
            <asp:DataList ID="DataListOrderHistory" runat="server" OnItemCommand="DataListOrderHistory_ItemCommand">
                <ItemTemplate>
                    <asp:LinkButton ID="lbShowOrderDetails" runat="server" CommandName="ShowOrderDetails" CommandArgument='<%# Eval("OrderID") %>'><%# Resources.Resource.Client_MyAccount_OrderNum + " " + Eval("OrderID") %></asp:LinkButton>
                    <%# Eval("OrderDate") %>, <%# Eval("Status") %>, <%# Eval("ShippingMethod") %>, <%# Eval("PaymentType") %>:
                    <%# LanvoLin.Catalog.GetStringPrice(Convert.ToDouble(Eval("Sum")), Convert.ToDouble(Eval("CurrencyValue")), (string)Eval("CurrencyCode"), 0, 1, (bool)Eval("CurrencyIsCodeBefore"), (string)Eval("CurrencyPriceFormat")) %>
                </ItemTemplate>
            </asp:DataList>
            <asp:Panel ID="pnlTotalOrderSum" runat="server"><%= Resources.Resource.Client_MyAccount_TotalSum %>: <asp:Label ID="lblTotalOrdersPrice" runat="server" /></asp:Panel>
        </asp:View>
        <asp:View ID="ViewChangePassword" runat="server">
            <asp:LinkButton ID="llbBackToCommonInfo" runat="server" CausesValidation="false" OnClick="llbCommonInformation_Click" Text="<%$ Resources:Resource, Client_MyAccount_Back %>" />
            <h3><%= Resources.Resource.Client_MyAccount_ChangePassword1 %></h3>
            <asp:Label ID="lblMessageChangePassword" runat="server" Visible="false" />
            <table>
                <tr><td><%= Resources.Resource.Client_MyAccount_OldPassword %>:</td><td><asp:TextBox ID="txtOldPassword" runat="server" TextMode="Password" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtOldPassword" Text="*" CssClass="err" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_NewPassword %>:</td><td><asp:TextBox ID="txtNewPassword" runat="server" TextMode="Password" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtNewPassword" Text="*" CssClass="err" />
                    <ajax:PasswordStrength ID="PasswordStrength1" runat="server" TargetControlID="txtNewPassword" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_NewPasswordAgain %>:</td><td><asp:TextBox ID="txtNewPasswordConfirm" runat="server" TextMode="Password" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator7" runat="server" ControlToValidate="txtNewPasswordConfirm" Text="*" CssClass="err" />
                    <ajax:PasswordStrength ID="PasswordStrength2" runat="server" TargetControlID="txtNewPasswordConfirm" /></td></tr>
            </table>
            <asp:Button ID="btnChangePassword" runat="server" OnClick="btnChangePassword_Click" Text="<%$ Resources:Resource, Client_MyAccount_Change %>" />
        </asp:View>
        <asp:View ID="ViewAddEditContact" runat="server">
            <asp:LinkButton ID="LinkButton1" runat="server" CausesValidation="false" OnClick="llbAddressBook_Click" Text="<%$ Resources:Resource, Client_MyAccount_Back %>" />
            <table>
                <tr><td><%= Resources.Resource.Client_MyAccount_ContactPerson %> *</td><td><asp:TextBox ID="txtContactName" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator14" runat="server" ControlToValidate="txtContactName" Text="*" CssClass="err" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Country %> *</td><td><asp:DropDownList ID="cboCountry" runat="server" AutoPostBack="true" CausesValidation="false" />
                    <ajax:CascadingDropDown ID="CascadingDropDownCountry" runat="server" TargetControlID="cboCountry" ServicePath="LanvoLin.Core.RegionService, LanvoLin" ServiceMethod="GetCoutries" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Region %></td><td>
                    <asp:MultiView ID="MultiViewRegion" runat="server" ActiveViewIndex="0">
                        <asp:View ID="ViewDdl" runat="server"><asp:DropDownList ID="cboRegion" runat="server" />
                            <ajax:CascadingDropDown ID="CascadingDropDownRegion" runat="server" TargetControlID="cboRegion" ParentControlID="cboCountry" ServicePath="LanvoLin.Core.RegionService, LanvoLin" ServiceMethod="GetRegions" /></asp:View>
                        <asp:View ID="ViewTb" runat="server"><asp:TextBox ID="txtContactZone" runat="server" /></asp:View>
                    </asp:MultiView></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_City %> *</td><td><asp:TextBox ID="txtContactCity" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator8" runat="server" ControlToValidate="txtContactCity" Text="*" CssClass="err" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Address %> *</td><td><asp:TextBox ID="txtContactAddress" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator11" runat="server" ControlToValidate="txtContactAddress" Text="*" CssClass="err" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Postcode %></td><td><asp:TextBox ID="txtContactZip" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Phone %> *</td><td><asp:TextBox ID="txtContactPhone" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidatorPhone" runat="server" ControlToValidate="txtContactPhone" Text="*" CssClass="err" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_Fax %></td><td><asp:TextBox ID="txtContactFax" runat="server" /></td></tr>
                <tr><td>E-mail *</td><td><asp:TextBox ID="txtContactEmail" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator13" runat="server" ControlToValidate="txtContactEmail" Text="*" CssClass="err" /></td></tr>
                <tr><td>ICQ</td><td><asp:TextBox ID="txtContactICQ" runat="server" /></td></tr>
            </table>
            <asp:Button ID="btnAddChangeContact" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Add %>" />
        </asp:View>
        <asp:View ID="ViewOrderDetails" runat="server">
            <asp:LinkButton ID="LinkButton2" runat="server" CausesValidation="false" OnClick="llbOrderHistory_Click" Text="<%$ Resources:Resource, Client_MyAccount_Back %>" />
            <h3><asp:Label ID="lblOrderID" runat="server" /> <asp:Label ID="lblOrderStatus" runat="server" /></h3>
            <table>
                <tr><td><%= Resources.Resource.Client_MyAccount_Payer %>:</td><td><asp:Label ID="lblBillingName" runat="server" /><br /><asp:Label ID="lblBillingInfo" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_DeliveryAddress %>:</td><td><asp:Label ID="lblShippingName" runat="server" /><br /><asp:Label ID="lblShippingInfo" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_DeliveryMethod %>:</td><td><asp:Label ID="lblShippingMethod" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MyAccount_PayMethod %>:</td><td><asp:Label ID="lblPaymentType" runat="server" /></td></tr>
            </table>
            <asp:Panel ID="printPaymentDetails" runat="server" Visible="false">
                <asp:Panel ID="paymentDetails" runat="server" Visible="false">
                    <%= Resources.Resource.Client_OrderConfirmation_OrganizationName %>: <asp:TextBox ID="txtCompanyName" runat="server" />
                    <%= Resources.Resource.Client_OrderConfirmation_INN %>: <asp:TextBox ID="txtINN" runat="server" />
                </asp:Panel>
                <input type="button" id="btnPrintPaymentDetails" runat="server" />
            </asp:Panel>
            <h3><%= Resources.Resource.Client_MyAccount_OrderContent %></h3>
            <asp:DataList ID="DataListOrderItems" runat="server">
                <ItemTemplate>
                    <%# Eval("Name") %><%# RenderSelectedOptions((System.Collections.Generic.IList<LanvoLin.Data.EvaluatedCustomOptions>)Eval("SelectedOptions")) %>:
                    <%# RenderPrice(Convert.ToDecimal(Eval("Price")), 1, (string)Eval("CurrencyCode"), Convert.ToDecimal(Eval("CurrencyValue"))) %> x <%# Eval("Quantity") %> =
                    <%# RenderPrice(Convert.ToDecimal(Eval("Price")), Convert.ToDouble(Eval("Quantity")), (string)Eval("CurrencyCode"), Convert.ToDecimal(Eval("CurrencyValue"))) %>
                </ItemTemplate>
            </asp:DataList>
            <asp:Panel ID="pnlSummary" runat="server">
                <table>
                    <tr><td><%= Resources.Resource.Client_MyAccount_OrderCost %>:</td><td><asp:Label ID="lblTotalOrderPrice" runat="server" /></td></tr>
                    <tr><td><%= Resources.Resource.Client_MyAccount_Discount %>:</td><td><asp:Label ID="lblOrderDiscount" runat="server" /></td></tr>
                    <tr><td><%= Resources.Resource.Client_MyAccount_DeliveryCost %>:</td><td><asp:Label ID="lblShippingPrice" runat="server" /></td></tr>
                    <tr><td><b><%= Resources.Resource.Client_MyAccount_TotalSum %>:</b></td><td><b><asp:Label ID="lblTotalPrice" runat="server" /></b></td></tr>
                </table>
            </asp:Panel>
            <asp:Label ID="lblUserComments" runat="server" />
        </asp:View>
    </asp:MultiView>
</asp:Content>
