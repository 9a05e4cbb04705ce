<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="CommonSettings, Part007" %>
<%@ Register Src="~/UserControls/LogoImage.ascx" TagPrefix="uc" TagName="LogoImage" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_CommonSettings_Header %></h1>
    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
    <asp:Label ID="lblMessage" runat="server" />
    <input type="hidden" id="__liState" runat="server" />
    <ul class="vtabs">
        <li onclick="liShow(0)"><%= Resources.Resource.Admin_CommonSettings_TabGeneral %></li>
        <li onclick="liShow(1)"><%= Resources.Resource.Admin_CommonSettings_TabMail %></li>
        <li onclick="liShow(2)"><%= Resources.Resource.Admin_CommonSettings_TabCatalog %></li>
        <li onclick="liShow(3)"><%= Resources.Resource.Admin_CommonSettings_TabDesign %></li>
        <li onclick="liShow(4)"><%= Resources.Resource.Admin_CommonSettings_TabSeo %></li>
    </ul>
    <div class="firstVTabPanelFreeHeight">
        <table>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_ShopName %></td><td><asp:TextBox ID="txtShopName" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_ShopURL %></td><td><asp:TextBox ID="txtShopURL" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_LogoImage %></td><td>
                <asp:Panel ID="pnlLogo" runat="server"><uc:LogoImage ID="Logo" runat="server" /> <asp:Button ID="DeleteLogo" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" /></asp:Panel>
                <asp:FileUpload ID="fuLogoImage" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_ImgAlt %></td><td><asp:TextBox ID="TextBoxImageAlt" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Language %></td><td><asp:DropDownList ID="ddlLanguage" runat="server">
                <asp:ListItem Value="0" Text="Русский" /><asp:ListItem Value="1" Text="English" /></asp:DropDownList></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Format %></td><td><asp:TextBox ID="txtFormat" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_UserGID %></td><td><asp:TextBox ID="txtQRUserID" runat="server" Columns="40" /></td></tr>
        </table>
        <asp:LinkButton ID="lbChangeAdminPassword" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_CommonSettings_ChangeAdminPassword %>" />
        <table id="tblChangeAdminPassword" runat="server" visible="false">
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Password %></td><td><asp:TextBox ID="txtPassword" runat="server" TextMode="Password" />
                <asp:RequiredFieldValidator ID="rfvPassword" runat="server" ControlToValidate="txtPassword" ValidationGroup="AdminPassword" Text="*" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_ConfirmPassword %></td><td><asp:TextBox ID="txtConfirmPassword" runat="server" TextMode="Password" />
                <asp:CompareValidator ID="cvPasswords" runat="server" ControlToValidate="txtConfirmPassword" ControlToCompare="txtPassword" ValidationGroup="AdminPassword" Text="<%$ Resources:Resource, Admin_CommonSettings_PasswordsMustMatch %>" /></td></tr>
            <tr><td></td><td><asp:Button ID="btnChangeAdminPassword" runat="server" ValidationGroup="AdminPassword" Text="<%$ Resources:Resource, Admin_CommonSettings_Change %>" />
                <asp:Button ID="btnCancelChangingAdminPassword" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_LinksAdd_Cancel %>" /></td></tr>
        </table>
    </div>
    <div class="vTabPanelFreeHeight">
        <h3><%= Resources.Resource.Admin_CommonSettings_NotifyEmails %></h3>
        <table>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EmailForReports %></td><td><asp:TextBox ID="txtEmailRegReport" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EmailForOrders %></td><td><asp:TextBox ID="txtOrderEmail" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EmailForComment %></td><td><asp:TextBox ID="txtEmailProductDiscuss" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EmailForQuestions %></td><td><asp:TextBox ID="txtEmailProductQuestion" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EmailForFeedBack %></td><td><asp:TextBox ID="txtFeedbackEmail" runat="server" /></td></tr>
        </table>
        <h3><%= Resources.Resource.Admin_CommonSettings_EmailSettings %></h3>
        <table>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_SmtpServer %></td><td><asp:TextBox ID="txtEmailSMTP" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Port %></td><td><asp:TextBox ID="txtEmailPort" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_SupportLogin %></td><td><asp:TextBox ID="txtEmailLogin" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_SupportPassword %></td><td><asp:TextBox ID="txtEmailPassword" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EmailDistrib %></td><td><asp:TextBox ID="txtEmail" runat="server" /></td></tr>
        </table>
    </div>
    <div class="vTabPanelFreeHeight">
        <table>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_ProductPerPage %></td><td><asp:TextBox ID="txtProdPerPage" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_DefaultCurrency %></td><td><asp:DropDownList ID="DropDownList2" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_DecrementProductsCount %></td><td><asp:CheckBox ID="cbDecrementProductsCount" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_UseAmountLimit %></td><td><asp:CheckBox ID="cbAmountLimitation" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EnableMainPageViewChange %></td><td><asp:CheckBox ID="cbEnableMainPageViewChange" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EnableCatalogViewChange %></td><td><asp:CheckBox ID="cbEnableCatalogViewChange" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_EnableSearchViewChange %></td><td><asp:CheckBox ID="cbEnableSearchViewChange" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_DefaultMainPageView %></td><td><asp:DropDownList ID="ddlMainPageView" runat="server">
                <asp:ListItem Value="0" Text="<%$ Resources:Resource, Admin_Product_TilesView %>" /><asp:ListItem Value="1" Text="<%$ Resources:Resource, Admin_Product_ListView %>" /><asp:ListItem Value="2" Text="<%$ Resources:Resource, Admin_Product_TableView %>" /></asp:DropDownList></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_DefaultCatalogView %></td><td><asp:DropDownList ID="ddlCatalogView" runat="server">
                <asp:ListItem Value="0" Text="<%$ Resources:Resource, Admin_Product_TilesView %>" /><asp:ListItem Value="1" Text="<%$ Resources:Resource, Admin_Product_ListView %>" /><asp:ListItem Value="2" Text="<%$ Resources:Resource, Admin_Product_TableView %>" /></asp:DropDownList></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_DefaultSearchView %></td><td><asp:DropDownList ID="ddlSearchView" runat="server">
                <asp:ListItem Value="0" Text="<%$ Resources:Resource, Admin_Product_TilesView %>" /><asp:ListItem Value="1" Text="<%$ Resources:Resource, Admin_Product_ListView %>" /><asp:ListItem Value="2" Text="<%$ Resources:Resource, Admin_Product_TableView %>" /></asp:DropDownList></td></tr>
        </table>
    </div>
    <div class="vTabPanelFreeHeight">
        <table>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_MainPageImage %></td><td>
                <asp:Panel ID="pnlImage" runat="server"><asp:Image ID="imMainPageImage" runat="server" /> <asp:Button ID="btnDeleteImage" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" /></asp:Panel>
                <asp:FileUpload ID="fuMainPageImage" runat="server" /></td></tr>
            <tr id="trThemes" runat="server"><td><%= Resources.Resource.Admin_CommonSettings_Themes %></td><td><asp:DropDownList ID="ddlThemes" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Catalog %></td><td><asp:CheckBox ID="CheckBoxCatalog" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_BestSellers %></td><td><asp:CheckBox ID="CheckBoxBestSellers" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_SeeProduct %></td><td><asp:CheckBox ID="CheckBoxSeeProduct" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_ShoppingCart %></td><td><asp:CheckBox ID="CheckBoxShoppingCart" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_News %></td><td><asp:CheckBox ID="CheckBoxNews" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_NewsSubscription %></td><td><asp:CheckBox ID="CheckBoxNewsSubscription" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Voting %></td><td><asp:CheckBox ID="CheckBoxVoting" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Currency %></td><td><asp:CheckBox ID="CheckBoxCurrency" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Version %></td><td><asp:CheckBox ID="CheckBoxVersion" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_SiteMap %></td><td><asp:CheckBox ID="CheckBoxFootMenuLinks" runat="server" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_LinksExchange %></td><td><asp:CheckBox ID="CheckBoxFootMenuCatalog" runat="server" /></td></tr>
        </table>
    </div>
    <div class="vTabPanelFreeHeight">
        <table>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_Title %></td><td><asp:TextBox ID="txtTitle" runat="server" Columns="60" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_MetaKeys %></td><td><asp:TextBox ID="txtMetaKeys" runat="server" Columns="60" /></td></tr>
            <tr><td><%= Resources.Resource.Admin_CommonSettings_MetaDescription %></td><td><asp:TextBox ID="txtMetaDescription" runat="server" Columns="60" /></td></tr>
        </table>
    </div>
    <asp:Button ID="btnSave" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" />
    <asp:Button ID="btnShowSession1" runat="server" Visible="false" CausesValidation="false" Text="<%$ Resources:Resource, Admin_CommonSettings_ShowKeys %>" />
    <asp:Button ID="btnShowSession2" runat="server" Visible="false" CausesValidation="false" Text="<%$ Resources:Resource, Admin_CommonSettings_ShowSomeVars %>" />
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" SelectCommand="SELECT [Name], [CurrencyISO3] AS [CurrencyIso3] FROM [Catalog].[Currency] ORDER BY [CurrencyID]" />
</asp:Content>
