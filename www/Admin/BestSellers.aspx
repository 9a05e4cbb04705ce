<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin.Admin_Country, Part004" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_BestSellers_BestsellersList %></h1>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p>
                <%= Resources.Resource.Admin_BestSellers_ListOutput %>:
                <asp:RadioButton ID="StatRadioButton" runat="server" GroupName="BestSellersSource" AutoPostBack="true" Text="<%$ Resources:Resource, Admin_BestSellers_ShowRealBestsellers %>" />
                <asp:RadioButton ID="CustomRadioButton" runat="server" GroupName="BestSellersSource" AutoPostBack="true" Text="<%$ Resources:Resource, Admin_BestSellers_ShowFakeBestsellers %>" />
                <asp:Button ID="SaveSettingsButton" runat="server" Text="<%$ Resources:Resource, Admin_SettingsSEO_Save %>" />
                <asp:Label ID="SaveSettingsStateLabel" runat="server" Visible="false" />
                <asp:Timer ID="SaveLabelTimer" runat="server" Interval="3000" Enabled="false" OnTick="SaveLabelTimer_TickHandler" />
            </p>
            <h3><%= Resources.Resource.Admin_BestSellers_ProductsList %></h3>
            <div id="commandLinksBlock" runat="server">
                <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsertNew %>" />
                <asp:Label ID="lblSplit1" runat="server" Text="|" Visible="false" />
                <asp:LinkButton ID="LinkButton2" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" Visible="false" />
                <asp:Label ID="lblSplit2" runat="server" Text="" />
            </div>
            <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true">
                <Columns>
                    <asp:CommandField ShowSelectButton="true" />
                    <asp:BoundField DataField="ProductId" HeaderText="ID" />
                    <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_BestSellers_Name %>" />
                    <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_BestSellers_SortOrder %>" />
                    <asp:BoundField DataField="AddDate" HeaderText="<%$ Resources:Resource, Admin_BestSellers_AddDate %>" />
                </Columns>
            </asp:GridView>
            <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
            <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateRows="false" Visible="false">
                <Fields>
                    <asp:BoundField DataField="ProductId" HeaderText="ID" />
                    <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_BestSellers_SortOrder %>" />
                    <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
                </Fields>
            </asp:DetailsView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server"
                SelectCommand="SELECT [f].[ID], [f].[ProductId], [p].[Name], [f].[SortOrder], [f].[AddDate] FROM [Catalog].[FakeBestSellers] AS [f] LEFT JOIN [Catalog].[Product] AS [p] ON [p].[ID] = [f].[ProductId] ORDER BY [f].[SortOrder], [f].[ID]" />
            <asp:SqlDataSource ID="SqlDataSource2" runat="server"
                SelectCommand="SELECT [ID], [ProductId], [SortOrder] FROM [Catalog].[FakeBestSellers] WHERE [ID] = @ID"
                InsertCommand="INSERT INTO [Catalog].[FakeBestSellers] ([ProductId], [SortOrder], [AddDate]) VALUES (@ProductId, @SortOrder, GETDATE())"
                UpdateCommand="UPDATE [Catalog].[FakeBestSellers] SET [ProductId] = @ProductId, [SortOrder] = @SortOrder WHERE [ID] = @ID"
                DeleteCommand="DELETE FROM [Catalog].[FakeBestSellers] WHERE [ID] = @ID">
                <SelectParameters>
                    <asp:ControlParameter Name="ID" ControlID="GridView2" PropertyName="SelectedValue" />
                </SelectParameters>
            </asp:SqlDataSource>
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:Panel ID="pTree" runat="server" CssClass="modalPopup" style="display:none">
        <asp:UpdatePanel ID="UpdatePanel5" runat="server">
            <ContentTemplate>
                <h3><%= Resources.Resource.Admin_CatalogLinks_ParentCategory %></h3>
                <asp:TreeView ID="tree" runat="server" />
                <asp:Button ID="btnOkParent" runat="server" Text="OK" />
                <asp:Button ID="btnCancelParent" runat="server" Text="<%$ Resources:Resource, Client_LinksAdd_Cancel %>" OnClientClick="return false;" />
            </ContentTemplate>
        </asp:UpdatePanel>
    </asp:Panel>
    <ajax:ModalPopupExtender ID="mpeTree" runat="server" PopupControlID="pTree" CancelControlID="btnCancelParent" BackgroundCssClass="modalBackground" />
</asp:Content>
