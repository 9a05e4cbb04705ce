<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" MasterPageFile="~/MasterPage.master" Inherits="Details, Part006" %>
<%@ Register Src="~/UserControls/SiteNavigation.ascx" TagPrefix="uc" TagName="SiteNavigation" %>
<%@ Register Src="~/UserControls/CustomOptions.ascx" TagPrefix="uc" TagName="CustomOptions" %>
<%@ Register Src="~/UserControls/RelatedProducts.ascx" TagPrefix="uc" TagName="RelatedProducts" %>
<%@ Register Src="~/UserControls/MyCaptcha.ascx" TagPrefix="uc" TagName="MyCaptcha" %>
<%@ Register TagPrefix="sel" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<%@ Register TagPrefix="fck" Namespace="FredCK.FCKeditorV2" Assembly="FredCK.FCKeditorV2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <style type="text/css">
        .tabHeads a { display: inline-block; padding: 4px 10px; border: 1px solid #ccc; border-bottom: 0; }
        .tabHeads a.active { font-weight: bold; background: #eee; }
        .tabs > div[data-tab] { border: 1px solid #ccc; padding: 8px; margin-bottom: 10px; }
        .related { display: inline-block; vertical-align: top; width: 160px; }
    </style>
    <script type="text/javascript">
        function OnTextChangeTxtValidate(id) { var t = document.getElementById(id); t.value = t.value.replace(/[^0-9]/g, ''); }
    </script>
    <asp:Label ID="lblerror" runat="server" CssClass="err" Visible="false" />
    <uc:SiteNavigation ID="SiteNavigation1" runat="server" />
    <h1><asp:Label ID="lblProductName" runat="server" /></h1>
    <table>
        <tr>
            <td valign="top">
                <asp:HyperLink ID="linkImgProduct" runat="server"><asp:Image ID="imgProduct" runat="server" BorderWidth="0" /></asp:HyperLink>
            </td>
            <td valign="top">
                <%= Resources.Resource.Client_Details_SKU %>: <asp:Label ID="lblStockNumber" runat="server" />
                <asp:Panel ID="pnlRatio" runat="server">
                    <%= Resources.Resource.Client_Details_Rating %>: <ajax:Rating ID="ThaiRating" runat="server" OnChanged="ThaiRating_Changed" />
                    <asp:Label ID="lblSummRating" runat="server" />
                    <asp:Label ID="lblRatingInfo" runat="server" Visible="false" />
                </asp:Panel>
                <asp:UpdatePanel ID="updPanelPrice" runat="server">
                    <ContentTemplate>
                        <asp:Panel ID="pnlNormalPrice" runat="server"><asp:Label ID="lblPrice" runat="server" CssClass="price" /></asp:Panel>
                        <asp:Panel ID="pnlPriceWithDiscount" runat="server" Visible="false">
                            <asp:Label ID="lblOldPrice" runat="server" CssClass="OldPrice" Style="text-decoration: line-through" /><br />
                            <asp:Label ID="lblPriceWithDiscount" runat="server" CssClass="PriceWithDiscount" /><br />
                            <asp:Label ID="lblDiscount" runat="server" CssClass="Discount" />
                        </asp:Panel>
                        <asp:Panel ID="pnlAmount" runat="server" Visible="false">
                            <%= Resources.Resource.Client_Details_Availability %>: <asp:Label ID="lblAvailiableAmount" runat="server" />
                        </asp:Panel>
                    </ContentTemplate>
                </asp:UpdatePanel>
                <asp:UpdatePanel ID="updPanelCustomOptions" runat="server">
                    <ContentTemplate><uc:CustomOptions ID="customOpt" runat="server" /></ContentTemplate>
                </asp:UpdatePanel>
                <asp:Panel ID="pnlTxtAmount" runat="server" Visible="false">
                    <%= Resources.Resource.Client_Details_Amount %>: <asp:TextBox ID="txtAmount" runat="server" Text="1" Columns="4" MaxLength="4" />
                    <ajax:FilteredTextBoxExtender ID="FilteredTextBoxExtender1" runat="server" TargetControlID="txtAmount" FilterType="Numbers" />
                    <sel:SelnoviaButton ID="btnAddToBasket" runat="server" ButtonType="Orange" CausesValidation="false" Text="<%$ Resources:Resource, Client_Details_AddIntoBasket %>" />
                </asp:Panel>
            </td>
        </tr>
    </table>
    <asp:UpdatePanel ID="updatePanelTabs" runat="server">
        <ContentTemplate>
            <ajax:TabContainer ID="TabContainer1" runat="server">
                <ajax:TabPanel ID="tabDescription" runat="server" HeaderText="<%$ Resources:Resource, Client_Details_Description %>">
                    <asp:Panel ID="pnlDescription" runat="server"><asp:Literal ID="lblDescription" runat="server" /></asp:Panel>
                </ajax:TabPanel>
                <ajax:TabPanel ID="tabProperties" runat="server" HeaderText="<%$ Resources:Resource, Client_Details_Properties %>">
                    <asp:Panel ID="pnlProperties" runat="server">
                        <asp:DataList ID="DataListProperties" runat="server">
                            <ItemTemplate><%# Eval("Name") %>: <%# Eval("Value") %></ItemTemplate>
                        </asp:DataList>
                    </asp:Panel>
                </ajax:TabPanel>
                <ajax:TabPanel ID="tabPhoto" runat="server">
                    <asp:Panel ID="pnlPhotos" runat="server">
                        <asp:DataList ID="DataListPhotos" runat="server" RepeatDirection="Horizontal" RepeatColumns="4">
                            <ItemTemplate>
                                <a href="<%# LanvoLin.Core.FilePath.Images.GetImageProductPath(false) + Eval("Path") %>_big.jpg" rel="lightbox" title="<%# Eval("Description") %>"><img src="<%# LanvoLin.Core.FilePath.Images.GetImageProductPath(false) + Eval("Path") %>_xsmall.jpg" alt="<%# Eval("Description") %>" border="0" /></a>
                            </ItemTemplate>
                        </asp:DataList>
                    </asp:Panel>
                </ajax:TabPanel>
                <ajax:TabPanel ID="tabReviews" runat="server">
                    <asp:Panel ID="pnlForum" runat="server">
                        <asp:Label ID="labelNoComments" runat="server" Visible="false" Text="<%$ Resources:Resource, Client_Details_NoComment %>" />
                        <asp:DataList ID="DataList1" runat="server" DataSourceID="SqlDataSourceForum">
                            <ItemTemplate>
                                <b><%# Eval("UserName") %></b>, <%# Eval("AddDate") %>
                                <asp:LinkButton ID="lbDeletePost" runat="server" CommandName="DeletePOST" CommandArgument='<%# Eval("ID") %>' CausesValidation="false"
                                    Visible='<%# (string)Session["IsAdmin"] == "True" %>' Text="<%$ Resources:Resource, Client_Details_DeleteMessage %>" />
                                <div><%# Eval("Text") %></div>
                            </ItemTemplate>
                        </asp:DataList>
                        <h3><%= Resources.Resource.Client_Details_AddComment %></h3>
                        <table>
                            <tr><td><%= Resources.Resource.Client_Details_Name %>:</td><td><asp:TextBox ID="txtPOSTName" runat="server" />
                                <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtPOSTName" ValidationGroup="post" Display="Dynamic" CssClass="err" Text="*" /></td></tr>
                            <tr><td><%= Resources.Resource.Client_Details_Text %>:</td><td><fck:FCKeditor ID="fckPOSTText" runat="server" />
                                <asp:Label ID="lblEmptyPostText" runat="server" CssClass="err" Visible="false" Text="*" /></td></tr>
                            <tr><td><%= Resources.Resource.Client_Details_EnterCode %>:</td><td><uc:MyCaptcha ID="ValidShield1" runat="server" /><br />
                                <asp:TextBox ID="txtValid1" runat="server" Columns="8" />
                                <asp:Label ID="LabelValid_ask" runat="server" CssClass="err" Visible="false" Text="<%$ Resources:Resource, Client_Details_Faults %>" /></td></tr>
                        </table>
                        <asp:Button ID="btnPOSTSend" runat="server" OnClick="btnPOSTSend_Click" ValidationGroup="post" Text="<%$ Resources:Resource, Client_Details_Send %>" />
                        <asp:Button ID="btnPOSTClear" runat="server" OnClick="btnPOSTClear_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_Details_Clear %>" />
                    </asp:Panel>
                </ajax:TabPanel>
                <ajax:TabPanel ID="tabAskQuestion" runat="server" HeaderText="<%$ Resources:Resource, Client_Details_AskQuestion %>">
                    <asp:MultiView ID="mvQuestion" runat="server" ActiveViewIndex="0">
                        <asp:View ID="ViewAsk" runat="server">
                            <table>
                                <tr><td><%= Resources.Resource.Client_Details_Name %>:</td><td><asp:TextBox ID="txtQuesName" runat="server" />
                                    <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtQuesName" ValidationGroup="question" Display="Dynamic" CssClass="err" Text="*" /></td></tr>
                                <tr><td>E-mail:</td><td><asp:TextBox ID="txtQuesEmail" runat="server" />
                                    <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtQuesEmail" ValidationGroup="question" Display="Dynamic" CssClass="err" Text="*" />
                                    <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtQuesEmail" ValidationGroup="question" Display="Dynamic" CssClass="err" Text="*"
                                        ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /></td></tr>
                                <tr><td><%= Resources.Resource.Client_Details_Question %>:</td><td><asp:TextBox ID="txtQuesText" runat="server" TextMode="MultiLine" Rows="6" Columns="50" />
                                    <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtQuesText" ValidationGroup="question" Display="Dynamic" CssClass="err" Text="*" /></td></tr>
                                <tr><td><%= Resources.Resource.Client_Details_EnterCode %>:</td><td><uc:MyCaptcha ID="ValidShield_Question" runat="server" /><br />
                                    <asp:TextBox ID="txtValid_question" runat="server" Columns="8" />
                                    <asp:Label ID="LabelValid_question" runat="server" CssClass="err" Visible="false" Text="<%$ Resources:Resource, Client_Details_Faults %>" /></td></tr>
                            </table>
                            <asp:Button ID="btnSendQuestion" runat="server" OnClick="btnSendQuestion_Click" ValidationGroup="question" Text="<%$ Resources:Resource, Client_Details_Send %>" />
                            <asp:Button ID="btnClearQuestionForm" runat="server" OnClick="btnClearQuestionForm_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_Details_Clear %>" />
                        </asp:View>
                        <asp:View ID="ViewTransverIsOK" runat="server"><%= Resources.Resource.Client_Details_ThanksForQuestion %></asp:View>
                        <asp:View ID="ViewTransverFaild" runat="server"><%= Resources.Resource.Client_Details_Sorry %></asp:View>
                    </asp:MultiView>
                </ajax:TabPanel>
                <ajax:TabPanel ID="tabSend" runat="server" HeaderText="<%$ Resources:Resource, Client_Details_SendToAFriend %>">
                    <asp:MultiView ID="mvSendToFriend" runat="server" ActiveViewIndex="0">
                        <asp:View ID="vSendToFriend" runat="server">
                            <p><%= Resources.Resource.Client_Details_SendDescription %></p>
                            <table>
                                <tr><td><%= Resources.Resource.Client_Details_SendTo %>:</td><td><asp:TextBox ID="txtTo" runat="server" />
                                    <asp:RequiredFieldValidator ID="rfvTo" runat="server" ControlToValidate="txtTo" ValidationGroup="friend" Display="Dynamic" CssClass="err" Text="*" /></td></tr>
                                <tr><td>E-mail:</td><td><asp:TextBox ID="txtEmail" runat="server" />
                                    <asp:RequiredFieldValidator ID="rfvEmail" runat="server" ControlToValidate="txtEmail" ValidationGroup="friend" Display="Dynamic" CssClass="err" Text="*" />
                                    <asp:RegularExpressionValidator ID="refEmail" runat="server" ControlToValidate="txtEmail" ValidationGroup="friend" Display="Dynamic" CssClass="err" Text="*"
                                        ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /></td></tr>
                                <tr><td><%= Resources.Resource.Client_Details_SendFrom %>:</td><td><asp:TextBox ID="txtFrom" runat="server" />
                                    <asp:RequiredFieldValidator ID="rfvFrom" runat="server" ControlToValidate="txtFrom" ValidationGroup="friend" Display="Dynamic" CssClass="err" Text="*" /></td></tr>
                                <tr><td><%= Resources.Resource.Client_Details_EnterCode %>:</td><td><uc:MyCaptcha ID="fsValidFriend" runat="server" /><br />
                                    <asp:TextBox ID="txtValidFriend" runat="server" Columns="8" />
                                    <asp:Label ID="lblValidFriend" runat="server" CssClass="err" Visible="false" Text="<%$ Resources:Resource, Client_Details_Faults %>" /></td></tr>
                            </table>
                            <asp:Button ID="btnSend" runat="server" OnClick="btnSend_Click" ValidationGroup="friend" Text="<%$ Resources:Resource, Client_Details_Send %>" />
                        </asp:View>
                        <asp:View ID="vSendedToFriend" runat="server"><%= Resources.Resource.Client_Details_LetterIsSent %></asp:View>
                        <asp:View ID="vError" runat="server"><%= Resources.Resource.Client_Details_Sorry %></asp:View>
                    </asp:MultiView>
                </ajax:TabPanel>
            </ajax:TabContainer>
        </ContentTemplate>
    </asp:UpdatePanel>
    <ajax:TabContainer ID="tabsRelatedProducts" runat="server">
        <ajax:TabPanel ID="TabPanel1" runat="server" HeaderText="<%$ Resources:Resource, Client_Details_RecomendetProduct %>">
            <uc:RelatedProducts ID="relatedProducts" runat="server" />
        </ajax:TabPanel>
    </ajax:TabContainer>
    <asp:SqlDataSource ID="SqlDataSourceForum" runat="server"
        SelectCommand="SELECT [ID], [UserName], [Text], [AddDate] FROM [Catalog].[ProductDiscussion] WHERE [ProductID] = @ProductID ORDER BY [AddDate] DESC, [ID] DESC">
        <SelectParameters>
            <asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" Type="String" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
