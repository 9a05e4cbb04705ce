<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="OrderConfirmation, Part006" %>
<%@ Register TagPrefix="sel" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<%@ Register Src="~/UserControls/MyCaptcha.ascx" TagPrefix="uc" TagName="MyCaptcha" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolderHeader" runat="server">
    <script type="text/javascript">function open_printable_version(url) { window.open(url, '_blank', 'width=800,height=600,scrollbars=yes'); }</script>
</asp:Content>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Client_OrderConfirmation_OrderConfirmation %></h1>
    <asp:Label ID="lblMessage" runat="server" Visible="false" />
    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
    <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
        <asp:View ID="ViewAuthorizationCheck" runat="server">
            <p><%= Resources.Resource.Client_OrderConfirmation_ChooseOrderMethod %></p>
            <h3><%= Resources.Resource.Client_OrderConfirmation_HaveAccount %></h3>
            <ul id="ulValidFaild" runat="server" class="err" visible="false"></ul>
            <table>
                <tr><td><%= Resources.Resource.Client_Registration_Login %>:</td><td><asp:TextBox ID="txtAuthLogin" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_Registration_Password %>:</td><td><asp:TextBox ID="txtAuthPWD" runat="server" TextMode="Password" /></td></tr>
            </table>
            <asp:Button ID="btnAuthGO" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Auth %>" />
            <h3><%= Resources.Resource.Client_OrderConfirmation_NewBuyer %></h3>
            <asp:Button ID="btnGoWithReg" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_OrderWithReg %>" />
            <sel:SelnoviaButton ID="bntGoQReg" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_OrderWithoutReg %>" />
        </asp:View>
        <asp:View ID="ViewOrderConfirmationNonRegistredUser" runat="server">
            <div id="dvDemoDataUserNotification" runat="server" visible="false"><%= Resources.Resource.Client_OrderConfirmation_WithDemoMode %>
                <div id="dvDemoDataUserNotificationLoginPass" runat="server"><%= Resources.Resource.Client_OrderConfirmation_MustEnterPasswordForNewAccount %></div></div>
            <p><%= Resources.Resource.Client_OrderConfirmation_AuthAndOrder %></p>
            <ul id="ulNonRegistredUserValidation" runat="server" class="err" visible="false"></ul>
            <div id="dvLoginPanel" runat="server">
                <table id="tblLoginTable" runat="server">
                    <tr><td><%= Resources.Resource.Client_Registration_Login %> *</td><td><asp:TextBox ID="txtLogin" runat="server" /></td></tr>
                    <tr><td><%= Resources.Resource.Client_Registration_Password %> *</td><td><asp:TextBox ID="txtPassword" runat="server" TextMode="Password" /></td></tr>
                    <tr><td><%= Resources.Resource.Client_Registration_PasswordAgain %> *</td><td><asp:TextBox ID="txtPasswordConfirm" runat="server" TextMode="Password" /></td></tr>
                </table>
            </div>
            <table>
                <tr><td><%= Resources.Resource.Client_Registration_Name %> *</td><td><asp:TextBox ID="txtFirstName" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_Registration_Surname %> *</td><td><asp:TextBox ID="txtLastName" runat="server" /></td></tr>
                <tr><td>E-mail *</td><td><asp:TextBox ID="txtEmail" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_Registration_Country %> *</td><td><asp:DropDownList ID="cboCountry" runat="server" AutoPostBack="true" />
                    <ajax:CascadingDropDown ID="CascadingDropDownCountry" runat="server" TargetControlID="cboCountry" ServicePath="LanvoLin.Core.RegionService, LanvoLin" ServiceMethod="GetCoutries" /></td></tr>
                <tr><td><%= Resources.Resource.Client_Registration_State %> *</td><td>
                    <asp:MultiView ID="MultiViewRegion" runat="server" ActiveViewIndex="0">
                        <asp:View ID="ViewDdl" runat="server"><asp:DropDownList ID="cboRegion" runat="server" />
                            <ajax:CascadingDropDown ID="CascadingDropDownRegion" runat="server" TargetControlID="cboRegion" ParentControlID="cboCountry" ServicePath="LanvoLin.Core.RegionService, LanvoLin" ServiceMethod="GetRegions" /></asp:View>
                        <asp:View ID="ViewTb" runat="server"><asp:TextBox ID="txtState" runat="server" /></asp:View>
                    </asp:MultiView></td></tr>
                <tr><td><%= Resources.Resource.Client_Registration_City %> *</td><td><asp:TextBox ID="txtCity" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_Registration_Zip %></td><td><asp:TextBox ID="txtZip" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_Registration_Address %></td><td><asp:TextBox ID="txtAdress" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_Registration_Phone %> *</td><td><asp:TextBox ID="txtPhone" runat="server" /></td></tr>
            </table>
            <h3><%= Resources.Resource.Client_OrderConfirmation_ShippingMethod %></h3>
            <asp:RadioButtonList ID="ShippingMethod_QR" runat="server" />
            <h3><%= Resources.Resource.Client_OrderConfirmation_PayMethod %></h3>
            <asp:RadioButtonList ID="PaymentMethod_QR" runat="server" />
            <sel:SelnoviaButton ID="btn_GoBack" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Back %>" />
            <sel:SelnoviaButton ID="btnConfirm" runat="server" ButtonType="Orange" Text="<%$ Resources:Resource, Client_OrderConfirmation_Forward %>" />
        </asp:View>
        <asp:View ID="ViewOrderConfirmationRegistredUser" runat="server">
            <h3><%= Resources.Resource.Client_OrderConfirmation_Payer %></h3>
            <asp:RadioButtonList ID="CustomerContactsBayers" runat="server" />
            <asp:LinkButton ID="LinkButtonAddUpdateAddress" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_EditAddressBook %>" />
            <h3><%= Resources.Resource.Client_OrderConfirmation_DeliveryAddress %></h3>
            <asp:RadioButtonList ID="CustomerContacts" runat="server" />
            <asp:LinkButton ID="LinkButtonAddUpdateAddress2" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_EditAddressBook %>" />
            <h3><%= Resources.Resource.Client_OrderConfirmation_ShippingMethod %></h3>
            <asp:RadioButtonList ID="ShippingMethod_regUser" runat="server" />
            <h3><%= Resources.Resource.Client_OrderConfirmation_PayMethod %></h3>
            <asp:RadioButtonList ID="PaymentMethod_regUser" runat="server" />
            <sel:SelnoviaButton ID="btnRegUserGoNext" runat="server" ButtonType="Orange" Text="<%$ Resources:Resource, Client_OrderConfirmation_Forward %>" />
        </asp:View>
        <asp:View ID="ViewOrderConfirmationSum" runat="server">
            <ul id="ulValid" runat="server" class="err" visible="false"></ul>
            <table>
                <tr><td><%= Resources.Resource.Client_OrderConfirmation_Payer %>:</td><td><asp:Label ID="lblBillingName" runat="server" /><br /><asp:Label ID="lblBillingInfo" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_OrderConfirmation_DeliveryAddress %>:</td><td><asp:Label ID="lblShippingName" runat="server" /><br /><asp:Label ID="lblShippingInfo" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_OrderConfirmation_DeliveryMethod %>:</td><td><asp:Label ID="lblShippingMethod" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_OrderConfirmation_PayMethod %>:</td><td><asp:Label ID="lblPaymentType" runat="server" /></td></tr>
            </table>
            <h3><%= Resources.Resource.Client_OrderConfirmation_OrderContent %></h3>
            <asp:DataList ID="DataListBasket" runat="server">
                <ItemTemplate>
                    <%# Eval("ProductName") %><%# RenderSelectedOptions(Eval("SelectedOptions") as string) %>:
                    <%# LanvoLin.Catalog.GetStringPrice(Convert.ToDouble(Eval("Price")), Convert.ToDouble(Session["CurrentCurrencyRate"]), (string)Session["CurrentCurrencyCode"]) %> x <%# Eval("Amount") %> =
                    <%# LanvoLin.Catalog.GetStringPrice(Convert.ToDouble(Eval("Price")), Convert.ToDouble(Session["CurrentCurrencyRate"]), (string)Session["CurrentCurrencyCode"], 0, Convert.ToDouble(Eval("Amount"))) %>
                </ItemTemplate>
            </asp:DataList>
            <asp:Panel ID="pnlSummary" runat="server">
                <table>
                    <tr><td><%= Resources.Resource.Client_OrderConfirmation_OrderCost %>:</td><td><asp:Label ID="lblTotalOrderPrice" runat="server" /></td></tr>
                    <tr><td><%= Resources.Resource.Client_OrderConfirmation_Discount %>:</td><td><asp:Label ID="lblOrderDiscount" runat="server" /></td></tr>
                    <tr><td><%= Resources.Resource.Client_OrderConfirmation_DeliveryCost %>:</td><td><asp:Label ID="lblShippingPrice" runat="server" /></td></tr>
                    <tr><td><b><%= Resources.Resource.Client_OrderConfirmation_Total %>:</b></td><td><b><asp:Label ID="lblTotalPrice" runat="server" /></b></td></tr>
                </table>
            </asp:Panel>
            <asp:Panel ID="pnlInfoForBill2" runat="server">
                <%= Resources.Resource.Client_OrderConfirmation_OrganizationName %>: <asp:TextBox ID="txtCompanyName" runat="server" />
                <%= Resources.Resource.Client_OrderConfirmation_INN %>: <asp:TextBox ID="txtINN" runat="server" />
            </asp:Panel>
            <p><%= Resources.Resource.Client_Registration_ConfCode %>: <uc:MyCaptcha ID="dnfValid" runat="server" /> <asp:TextBox ID="txtValidCode" runat="server" /></p>
            <p><%= Resources.Resource.Client_OrderConfirmation_Comment %>:<br /><asp:TextBox ID="txtComments" runat="server" TextMode="MultiLine" Rows="3" Columns="50" /></p>
            <sel:SelnoviaButton ID="btnBackToPaymentType" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Back %>" />
            <sel:SelnoviaButton ID="btnRegUserConfirm" runat="server" ButtonType="Orange" Text="<%$ Resources:Resource, Client_OrderConfirmation_Confirmation %>" />
        </asp:View>
        <asp:View ID="ViewOrderConfirmationFinal" runat="server">
            <p><%= Resources.Resource.Client_OrderConfirmation_ManagerhvGotOrder %></p>
            <p><%= Resources.Resource.Client_OrderConfirmation_MailSent %></p>
            <asp:Panel ID="pnlPaymentFunctionality" runat="server">
                <input type="button" id="btnPaymentFunctionality" runat="server" visible="false" />
                <asp:Button ID="btnGoToProcessing" runat="server" Visible="false" OnClientClick="window.location='_process.aspx'; return false;" Text="<%$ Resources:Resource, Client_OrderConfirmation_GoToProcessing %>" />
            </asp:Panel>
            <p><a href="default.aspx"><%= Resources.Resource.Client_OrderConfirmation_GotoMain %></a></p>
        </asp:View>
    </asp:MultiView>
    <div id="dvTracePanel" runat="server" visible="false"><asp:TextBox ID="txtDegubInfo" runat="server" TextMode="MultiLine" Rows="10" Columns="80" /></div>
</asp:Content>
