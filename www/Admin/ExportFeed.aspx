<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_ExportFeed, Part007" %>
<%@ Register TagPrefix="uc" TagName="CatalogDataTreeView" Src="~/UserControls/CatalogDataTreeView.ascx" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_ExportFeed_PageHeader %> <asp:Literal ID="ModuleNameLiteral" runat="server" /></h1>
    <h2 id="PageSubheader" runat="server" visible="false">
        <asp:LinkButton ID="SettingsLink" runat="server" OnClick="SettingsLink_ClickHandler" Text="<%$ Resources:Resource, Admin_ExportFeed_SettingsLink %>" /> |
        <asp:LinkButton ID="HistoryLink" runat="server" OnClick="HistoryLink_ClickHandler" Text="<%$ Resources:Resource, Admin_ExportFeed_FeedFileHistoryWarning %>" />
    </h2>
    <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
        <asp:View ID="FormatSelect" runat="server">
            <h3><%= Resources.Resource.Admin_ExportFeed_PageSubHeader %></h3>
            <asp:ListBox ID="ModuleSelectList" runat="server" Rows="7" onchange="location='ExportFeed.aspx?ModuleId='+this.value">
                <asp:ListItem Text="Yandex.Market" Value="YandexMarket" /><asp:ListItem Text="Google Base" Value="GoogleBase" /><asp:ListItem Text="PriceGrabber" Value="PriceGrabber" />
                <asp:ListItem Text="Shopping.com" Value="ShoppingCom" /><asp:ListItem Text="Yahoo! Shopping" Value="YahooShopping" /><asp:ListItem Text="Amazon" Value="Amazon" /><asp:ListItem Text="Shopzilla" Value="Shopzilla" />
            </asp:ListBox>
        </asp:View>
        <asp:View ID="ExportFeedSetting" runat="server">
            <table>
                <tr id="datafeedNameRow" runat="server" visible="false"><td><%= Resources.Resource.Admin_ExportFeed_FeedTitle %></td><td><asp:TextBox ID="DatafeedTitleTextBox" runat="server" /></td></tr>
                <tr id="datafeedDescRow" runat="server" visible="false"><td><%= Resources.Resource.Admin_ExportFeed_FeedDescription %></td><td><asp:TextBox ID="DatafeedDescriptionTextBox" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td><%= Resources.Resource.Admin_ExportFeed_FeedFileName %></td><td><asp:Literal ID="FileNameDirectory" runat="server" />/<asp:TextBox ID="FileNameTextBox" runat="server" />.<asp:Literal ID="FileNameExtLiteral" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Admin_ExportFeed_FeedCurrencySelect %></td><td>
                    <span id="currencyWarning" runat="server" visible="false"><%= Resources.Resource.Admin_ExportFeed_FeedCurrencySelectWarning %> <asp:Literal ID="MainCurrencyLiteral" runat="server" /><br /></span>
                    <asp:ListBox ID="CurrencyListBox" runat="server" Rows="1" /></td></tr>
                <tr><td><%= Resources.Resource.Admin_ExportFeed_FeedDescriptionSelect %></td><td>
                    <asp:ListBox ID="DescriptionSelectListBox" runat="server" Rows="1">
                        <asp:ListItem Text="<%$ Resources:Resource, Admin_ExportFeed_FeedDescriptionShort %>" Value="short" Selected="True" />
                        <asp:ListItem Text="<%$ Resources:Resource, Admin_ExportFeed_FeedDescriptionFull %>" Value="full" />
                    </asp:ListBox></td></tr>
                <tr id="SalesNotes" runat="server" visible="false"><td><%= Resources.Resource.Admin_ExportFeed_FeedSalesNotes %></td><td><asp:TextBox ID="SalesNotesTextBox" runat="server" /></td></tr>
            </table>
            <div id="recomendationLiteral" runat="server"></div>
            <h3><%= Resources.Resource.Admin_ExportFeed_ProductsSelect %></h3>
            <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                <ContentTemplate>
                    <asp:Button ID="SelectButton" runat="server" OnClick="SelectButton_ClickHandler" Text="<%$ Resources:Resource, Admin_ExportFeed_SelectButton %>" />
                    <asp:Literal ID="DataLoadedLiteral" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_ExportFeed_SelectionsLoaded %>" />
                    <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><%= Resources.Resource.Admin_ExportFeed_SelectLoading %></ProgressTemplate></asp:UpdateProgress>
                    <uc:CatalogDataTreeView ID="CatalogDataTree" runat="server" />
                </ContentTemplate>
            </asp:UpdatePanel>
            <asp:UpdatePanel ID="FileLinkProcessingUpdatePanel" runat="server">
                <ContentTemplate>
                    <asp:Button ID="ExportButton" runat="server" OnClick="ExportButton_ClickHandler" Text="<%$ Resources:Resource, Admin_ExportFeed_ExportButton %>" />
                    <asp:Button ID="SaveSelectionsAndExportButton" runat="server" OnClick="SaveSelectionsAndExportButton_ClickHandler" Text="<%$ Resources:Resource, Admin_ExportFeed_SaveExportButton %>" />
                    <p id="DataExportedLiteral" runat="server" visible="false"><%= Resources.Resource.Admin_ExportFeed_SuccessfulExport %></p>
                    <p id="FileLinkBlock" runat="server" visible="false"><a id="FileLink" runat="server"></a> <span id="filePathHolder" runat="server"></span></p>
                </ContentTemplate>
            </asp:UpdatePanel>
        </asp:View>
        <asp:View ID="HistoryView" runat="server">
            <asp:GridView ID="HistoryDataGrid" runat="server" AutoGenerateColumns="false" AllowSorting="true" OnSorting="HistoryDataGrid_SortingHandler" OnRowCommand="HistoryDataGrid_RowCommandHandler">
                <Columns>
                    <asp:HyperLinkField DataTextField="filePath" DataNavigateUrlFields="fileLink" DataNavigateUrlFormatString="../{0}" HeaderText="<%$ Resources:Resource, Admin_ExportFeed_HistoryUrl %>" />
                    <asp:BoundField DataField="date" SortExpression="date" HeaderText="<%$ Resources:Resource, Admin_ExportFeed_HistoryDate %>" />
                    <asp:BoundField DataField="fileSize" HeaderText="<%$ Resources:Resource, Admin_ExportFeed_HistoryFileLength %>" />
                    <asp:ButtonField CommandName="download" Text="<%$ Resources:Resource, Admin_ExportFeed_HistoryDownload %>" />
                    <asp:TemplateField>
                        <ItemTemplate><asp:LinkButton ID="DeleteLink" runat="server" CommandName="deleteFile" CommandArgument='<%# "file_" + Eval("id") %>' Text="<%$ Resources:Resource, Admin_ExportFeed_HistoryDelete %>"
                            OnClientClick='<%# "return confirm(\"" + Resources.Resource.Admin_ExportFeed_HistoryDeleteConfirm + "\");" %>' /></ItemTemplate>
                    </asp:TemplateField>
                </Columns>
            </asp:GridView>
            <div id="FilesNotFound" runat="server" visible="false"><%= Resources.Resource.Admin_ExportFeed_HistoryNoFiles %></div>
        </asp:View>
    </asp:MultiView>
</asp:Content>
