<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="NewsAdmin2, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_NewsMenuItem %>" /></h1>
    <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_SubHeader %>" /></p>
    <p><asp:LinkButton ID="lbNews" runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_NewsList %>" /><asp:Label ID="lblSplit3" runat="server" Text=" | " />
        <asp:LinkButton ID="lbSEO" runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_SEO %>" /><asp:Label ID="lblSplit4" runat="server" Text=" | " />
        <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="~/News.aspx" Target="_blank" Text="<%$ Resources:Resource, Admin_NewsAdmin_LookInShop %>" /></p>
    <asp:MultiView ID="multiView" runat="server" ActiveViewIndex="0">
        <asp:View ID="viewNews" runat="server">
            <p><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_Filter %>" />
                <asp:DropDownList ID="DropDownList1" runat="server" AutoPostBack="true" DataValueField="ID" DataTextField="Name" /></p>
            <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                <ContentTemplate>
                    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1"><ProgressTemplate>...</ProgressTemplate></asp:UpdateProgress>
                    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="NewsID" AutoGenerateColumns="false" AllowPaging="true">
                        <Columns>
                            <asp:BoundField DataField="AddDate" HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_AddDate %>" />
                            <asp:HyperLinkField DataTextField="Title" DataNavigateUrlFields="NewsID" DataNavigateUrlFormatString="~/NewsView.aspx?ID={0}" Target="_blank" HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_Title %>" />
                            <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_Category %>" />
                            <asp:BoundField DataField="Picture" HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_Picture %>" />
                            <asp:CheckBoxField DataField="ShowOnMainPage" HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_OnMainPage %>" />
                            <asp:TemplateField>
                                <ItemTemplate><asp:LinkButton ID="lbDelete" runat="server" CommandName="DeleteNews" CommandArgument='<%# Eval("NewsID") %>' Text="<%$ Resources:Resource, Admin_Delete %>" /></ItemTemplate>
                            </asp:TemplateField>
                        </Columns>
                    </asp:GridView>
                    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
                </ContentTemplate>
            </asp:UpdatePanel>
        </asp:View>
        <asp:View ID="viewSEO" runat="server">
            <p><asp:Label ID="lResult" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_SavedSuccessfully %>" Visible="false" /></p>
            <p><asp:Label ID="lDescription" runat="server" Text="<%$ Resources:Resource, Admin_m_News_PageTitle %>" /><br /><asp:TextBox ID="txtTitle" runat="server" Columns="60" /></p>
            <p><asp:Label ID="Label35" runat="server" Text="<%$ Resources:Resource, Admin_m_News_MetaKeywords %>" /><br /><asp:TextBox ID="txtMetaKeys" runat="server" TextMode="MultiLine" Rows="3" Columns="60" /></p>
            <p><asp:Label ID="Label37" runat="server" Text="<%$ Resources:Resource, Admin_m_News_MetaDescription %>" /><br /><asp:TextBox ID="txtMetaDescription" runat="server" TextMode="MultiLine" Rows="3" Columns="60" /></p>
            <p><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" /></p>
        </asp:View>
    </asp:MultiView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" SelectCommand="SELECT [ID], [Name] FROM [Settings].[NewsCategory] ORDER BY [Name]" />
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" CancelSelectOnNullParameter="false"
        SelectCommand="SELECT Settings.News.ShowOnMainPage, Settings.News.AddDate, Settings.News.Title, Settings.News.Picture, Settings.News.TextToPublication, Settings.News.TextToEmail, Settings.News.TextAnnotation, Settings.NewsCategory.Name, Settings.News.NewsID, Settings.NewsCategory.ID FROM Settings.News INNER JOIN Settings.NewsCategory ON Settings.News.NewsCategoryID = Settings.NewsCategory.ID ORDER BY Settings.News.AddDate DESC">
        <SelectParameters><asp:Parameter Name="NewsCategoryID" /></SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
