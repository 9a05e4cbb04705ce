<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_ViewCustomer, Part007" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Header %>" />: <asp:Label ID="lblCustomerName" runat="server" /></h1>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p>
                <asp:LinkButton ID="llbCommonInformation" runat="server" CausesValidation="false" OnClick="llbCommonInformation_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_CommonInfo %>" />
                <asp:Label ID="Label3" runat="server" Text="|" />
                <asp:LinkButton ID="llbAddressBook" runat="server" CausesValidation="false" OnClick="llbAddressBook_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_AddressBook %>" />
                <asp:Label ID="Label4" runat="server" Text="|" />
                <asp:LinkButton ID="llbOrderHistory" runat="server" CausesValidation="false" OnClick="llbOrderHistory_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_History %>" />
            </p>
            <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
            <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
                <asp:View ID="ViewCommonInformation" runat="server">
                    <asp:Label ID="lblMessage" runat="server" Visible="false" />
                    <table>
                        <tr><td><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Login %>" /></td><td><asp:Label ID="lblLogin" runat="server" />
                            <asp:LinkButton ID="llbChangePassword" runat="server" CausesValidation="false" OnClick="llbChangePassword_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_ChangePassword %>" /></td></tr>
                        <tr><td><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_RegistrationDate %>" /></td><td><asp:Label ID="lblRegistrationDate" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label8" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_LastName %>" /></td><td><asp:TextBox ID="txtLastName" runat="server" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtLastName" ValidationGroup="info" Text="*" CssClass="err" /></td></tr>
                        <tr><td><asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Name %>" /></td><td><asp:TextBox ID="txtFirstName" runat="server" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator5" runat="server" ControlToValidate="txtFirstName" ValidationGroup="info" Text="*" CssClass="err" /></td></tr>
                        <tr><td><asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_WWW %>" /></td><td><asp:TextBox ID="txtWWW" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label11" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Email %>" /></td><td><asp:TextBox ID="txtEmail" runat="server" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator6" runat="server" ControlToValidate="txtEmail" ValidationGroup="info" Text="*" CssClass="err" Display="Dynamic" />
                            <asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="txtEmail" ValidationGroup="info" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" Text="<%$ Resources:Resource, Admin_ViewCustomer_NotValidEmail %>" CssClass="err" Display="Dynamic" /></td></tr>
                        <tr><td><asp:Label ID="Label12" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Subscribed4News %>" /></td><td><asp:CheckBox ID="chkSubscribed4News" runat="server" /></td></tr>
                    </table>
                    <asp:Button ID="btnChangeCommonInfo" runat="server" ValidationGroup="info" Text="<%$ Resources:Resource, Admin_ViewCustomer_Edit %>" />
                </asp:View>
                <asp:View ID="ViewAddressBook" runat="server">
                    <asp:RadioButtonList ID="CustomerContacts" runat="server" />
                    <asp:Button ID="btnAddNewContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_ViewCustomer_Add %>" />
                    <asp:Button ID="btnEditContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_ViewCustomer_Edit %>" />
                    <asp:Button ID="btnDeleteContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" />
                    <asp:Button ID="btnSetContactAsDefault" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_ViewCustomer_MakeDefault %>" />
                </asp:View>
                <asp:View ID="ViewOrderHistory" runat="server">
                    <p>
                        <asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_ByID %>" />
                        <asp:TextBox ID="txtOrderID" runat="server" Columns="6" />
                        <asp:Label ID="lblEmpty" runat="server" CssClass="err" Visible="false" Text="!" />
                        <asp:Button ID="btnSearchByID" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_btnSearch %>" />
                    </p>
                    <p>
                        <asp:Label ID="Label14" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_ByStatus %>" />
                        <asp:CheckBoxList ID="CheckBoxList1" runat="server" DataSourceID="SqlDataSource1" DataTextField="StatusName" DataValueField="OrderStatusID" RepeatDirection="Horizontal" RepeatLayout="Flow" />
                        <asp:Button ID="btnSearchByStatus" runat="server" CausesValidation="false" OnClick="btnSearchByStatus_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_btnSearch %>" />
                        <asp:SqlDataSource ID="SqlDataSource1" runat="server" SelectCommand="SELECT [OrderStatusID], [StatusName] FROM [Order].[view_GetOrderStatus]" />
                    </p>
                    <div id="dvDataListNoRecords" runat="server" visible="false"><%= Resources.Resource.Admin_ViewCustomer_NoRecords %></div>
                    <asp:DataList ID="DataListOrderHistory" runat="server">
                        <HeaderTemplate>
                            <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_OrderNum %> | <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_OrderDate %> | <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_Status %> |
                            <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_ShippingType %> | <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_PaymenType %> | <%# Resources.Resource.Admin_ViewCustomer_OrderSearch_Sum %>
                        </HeaderTemplate>
                        <ItemTemplate>
                            <asp:LinkButton ID="lbShowOrderDetails" runat="server" CausesValidation="false" CommandName="ShowOrderDetails" CommandArgument='<%# Eval("OrderID") %>' Text='<%# Eval("OrderID") %>' />
                            | <%# Eval("OrderDate") %> | <%# HttpUtility.HtmlEncode(Eval("StatusName")) %> | <%# HttpUtility.HtmlEncode(Eval("ShippingMethod")) %> | <%# HttpUtility.HtmlEncode(Eval("PaymentType")) %>
                            | <%# RenderSum(Convert.ToDouble(Eval("Sum")), Convert.ToDouble(Eval("CurrencyValue")), Convert.ToString(Eval("CurrencyCode"))) %>
                        </ItemTemplate>
                    </asp:DataList>
                    <asp:Panel ID="PanelPading" runat="server" Visible="false">
                        <asp:Label ID="lblStatus" runat="server" />
                        <asp:Localize ID="Localize2" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_Go %>" />
                        <asp:TextBox ID="txtGoToPage" runat="server" Columns="3" />
                        <asp:Button ID="btnGoToPage" runat="server" CausesValidation="false" Text="OK" />
                        <asp:Label ID="lblPageNoFound" runat="server" CssClass="err" Visible="false" Text="!" />
                        <a id="hrefFirst" runat="server" onserverclick="ShowFirst">&lt;&lt;</a>
                        <a id="hrefPrevious" runat="server" onserverclick="ShowPrevious">&lt;</a>
                        <a id="hrefNext" runat="server" onserverclick="ShowNext">&gt;</a>
                        <a id="hrefLast" runat="server" onserverclick="ShowLast">&gt;&gt;</a>
                        <asp:Label ID="intCurrIndex" runat="server" Visible="false" />
                        <asp:Label ID="intPageSize" runat="server" Visible="false" />
                        <asp:Label ID="intRecordCount" runat="server" Visible="false" />
                    </asp:Panel>
                </asp:View>
                <asp:View ID="ViewChangePassword" runat="server">
                    <h3><%= Resources.Resource.Admin_ViewCustomer_ChangePassword1 %></h3>
                    <asp:Label ID="lblMessageChangePassword" runat="server" Visible="false" />
                    <table>
                        <tr><td><asp:Label ID="Label15" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_NewPassword %>" /></td><td><asp:TextBox ID="txtNewPassword" runat="server" TextMode="Password" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtNewPassword" ValidationGroup="password" Text="*" CssClass="err" /></td></tr>
                        <tr><td><asp:Label ID="Label16" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_NewPasswordConfirm %>" /></td><td><asp:TextBox ID="txtNewPasswordConfirm" runat="server" TextMode="Password" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator7" runat="server" ControlToValidate="txtNewPasswordConfirm" ValidationGroup="password" Text="*" CssClass="err" /></td></tr>
                    </table>
                    <asp:Button ID="btnChangePassword" runat="server" ValidationGroup="password" Text="<%$ Resources:Resource, Admin_ViewCustomer_ChangePassword1 %>" />
                </asp:View>
                <asp:View ID="ViewAddEditContact" runat="server">
                    <asp:Label ID="lblAddressBookMessage" runat="server" Visible="false" />
                    <table>
                        <tr><td><asp:Label ID="Label17" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactPerson %>" /></td><td><asp:TextBox ID="txtContactName" runat="server" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator14" runat="server" ControlToValidate="txtContactName" ValidationGroup="contact" Text="*" CssClass="err" /></td></tr>
                        <tr><td><asp:Label ID="Label18" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactCountry %>" /></td><td>
                            <asp:UpdatePanel ID="UpdatePanelCountry" runat="server"><ContentTemplate>
                                <asp:DropDownList ID="cboCountry" runat="server" AutoPostBack="true" CausesValidation="false" />
                                <ajax:CascadingDropDown ID="CascadingDropDownCountry" runat="server" TargetControlID="cboCountry" ServicePath="LanvoLin.Core.RegionService, LanvoLin" ServiceMethod="GetCoutries" />
                            </ContentTemplate></asp:UpdatePanel></td></tr>
                        <tr><td><asp:Label ID="Label20" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactZone %>" /></td><td>
                            <asp:MultiView ID="MultiViewRegion" runat="server" ActiveViewIndex="0">
                                <asp:View ID="ViewDdl" runat="server"><asp:DropDownList ID="cboRegion" runat="server" />
                                    <ajax:CascadingDropDown ID="CascadingDropDownRegion" runat="server" TargetControlID="cboRegion" ParentControlID="cboCountry" ServicePath="LanvoLin.Core.RegionService, LanvoLin" ServiceMethod="GetRegions" /></asp:View>
                                <asp:View ID="ViewTb" runat="server"><asp:TextBox ID="txtContactZone" runat="server" />
                                    <asp:RequiredFieldValidator ID="RequiredFieldValidatorRegion" runat="server" ControlToValidate="txtContactZone" ValidationGroup="contact" Text="*" CssClass="err" /></asp:View>
                            </asp:MultiView></td></tr>
                        <tr><td><asp:Label ID="Label19" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactCity %>" /></td><td><asp:TextBox ID="txtContactCity" runat="server" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator8" runat="server" ControlToValidate="txtContactCity" ValidationGroup="contact" Text="*" CssClass="err" /></td></tr>
                        <tr><td><asp:Label ID="Label21" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactAddress %>" /></td><td><asp:TextBox ID="txtContactAddress" runat="server" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtContactAddress" ValidationGroup="contact" Text="*" CssClass="err" /></td></tr>
                        <tr><td><asp:Label ID="Label22" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactZip %>" /></td><td><asp:TextBox ID="txtContactZip" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label23" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactPhone %>" /></td><td><asp:TextBox ID="txtContactPhone" runat="server" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator12" runat="server" ControlToValidate="txtContactPhone" ValidationGroup="contact" Text="*" CssClass="err" /></td></tr>
                        <tr><td><asp:Label ID="Label24" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactFax %>" /></td><td><asp:TextBox ID="txtContactFax" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label25" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactEmail %>" /></td><td><asp:TextBox ID="txtContactEmail" runat="server" />
                            <asp:RequiredFieldValidator ID="RequiredFieldValidator13" runat="server" ControlToValidate="txtContactEmail" ValidationGroup="contact" Text="*" CssClass="err" /></td></tr>
                        <tr><td><asp:Label ID="Label26" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactICQ %>" /></td><td><asp:TextBox ID="txtContactICQ" runat="server" /></td></tr>
                    </table>
                    <asp:Button ID="btnAddChangeContact" runat="server" ValidationGroup="contact" Text="<%$ Resources:Resource, Admin_ViewCustomer_Add %>" />
                </asp:View>
            </asp:MultiView>
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate>...</ProgressTemplate>
    </asp:UpdateProgress>
</asp:Content>
