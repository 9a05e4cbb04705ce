<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="AuxPage, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <script type="text/javascript">
        function clickButton(e, id) { if ((e.keyCode || e.which) == 13) { document.getElementById(id).click(); return false; } return true; }
    </script>
    <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_lblMain %>" /></h1>
    <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_lblSubMain %>" /></p>
    <p>
        <asp:LinkButton ID="lnkAdd" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsertNew %>" /> |
        <asp:LinkButton ID="lnkGoToCategory" runat="server" PostBackUrl="AuxCategory.aspx" Text="<%$ Resources:Resource, Admin_AuxPage_GoToCategory %>" />
    </p>
    <p>
        <asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_Filter %>" />
        <asp:DropDownList ID="DropDownList1" runat="server" AutoPostBack="true" OnSelectedIndexChanged="DropDownList1_SelectedIndexChanged" />
        <span id="spAuxFoundNotification" runat="server" class="err"></span>
        <asp:Localize ID="Localize2" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_EditByID %>" />
        <asp:TextBox ID="txtPageID" runat="server" Columns="6" />
        <asp:Button ID="btnToGoAuxID" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_GoToID %>" />
    </p>
    <asp:Label ID="lDemoMode" runat="server" CssClass="err" Visible="false" />
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource3" DataKeyNames="AuxPageID" AutoGenerateColumns="false" AllowPaging="true" AllowSorting="true">
        <Columns>
            <asp:CommandField ShowSelectButton="true" />
            <asp:TemplateField SortExpression="PsyID" HeaderText="<%$ Resources:Resource, Admin_AuxPage_PsyPageID %>">
                <ItemTemplate><asp:HyperLink runat="server" NavigateUrl='<%# Eval("PsyID", "AuxPage.aspx?ID={0}") %>' Text='<%# Eval("PsyID") %>' /></ItemTemplate>
            </asp:TemplateField>
            <asp:BoundField DataField="PageName" SortExpression="PageName" HeaderText="<%$ Resources:Resource, Admin_AuxPage_PageName %>" />
            <asp:BoundField DataField="Name" SortExpression="Name" HeaderText="<%$ Resources:Resource, Admin_AuxPage_AuxCategory %>" />
            <asp:BoundField DataField="InternalName" HeaderText="<%$ Resources:Resource, Admin_AuxPage_InternalName %>" />
            <asp:BoundField DataField="SortOrder" SortExpression="SortOrder" HeaderText="<%$ Resources:Resource, Admin_AuxPage_AuxSortOrder %>" />
            <asp:BoundField DataField="ModifyDate" SortExpression="ModifyDate" HeaderText="<%$ Resources:Resource, Admin_Voting_ModifyDate %>" />
            <asp:TemplateField>
                <ItemTemplate><asp:HyperLink runat="server" NavigateUrl='<%# Eval("PsyID", "~/AuxView.aspx?ID={0}") %>' Target="_blank" Text="<%$ Resources:Resource, Admin_AuxPage_AuxViewLink %>" /></ItemTemplate>
            </asp:TemplateField>
            <asp:CommandField ShowDeleteButton="true" />
        </Columns>
    </asp:GridView>
    <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
    <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="AuxPageID" AutoGenerateRows="false" Visible="false">
        <Fields>
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_PsyPageID %>">
                <EditItemTemplate><asp:TextBox ID="txtNextID" runat="server" Text='<%# Bind("PsyID") %>' /></EditItemTemplate>
                <InsertItemTemplate><asp:TextBox ID="txtNextID2" runat="server" Text='<%# Bind("PsyID") %>' /></InsertItemTemplate>
            </asp:TemplateField>
            <asp:BoundField DataField="PageName" HeaderText="<%$ Resources:Resource, Admin_AuxPage_PageName %>" />
            <asp:BoundField DataField="PageTitle" HeaderText="<%$ Resources:Resource, Admin_AuxPage_Title %>" />
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_Text %>">
                <EditItemTemplate><asp:TextBox ID="txtPageText" runat="server" TextMode="MultiLine" Rows="10" Columns="60" Text='<%# Bind("PageText") %>' /></EditItemTemplate>
                <InsertItemTemplate><asp:TextBox ID="txtPageText" runat="server" TextMode="MultiLine" Rows="10" Columns="60" Text='<%# Bind("PageText") %>' /></InsertItemTemplate>
            </asp:TemplateField>
            <asp:BoundField DataField="AuxMetaKeyWords" HeaderText="<%$ Resources:Resource, Admin_AuxPage_MetaKeyWords %>" />
            <asp:BoundField DataField="AuxMetaKeyDescription" HeaderText="<%$ Resources:Resource, Admin_AuxPage_MetaDescription %>" />
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_AuxCategory %>">
                <EditItemTemplate><asp:DropDownList ID="DropDownList2" runat="server" DataSourceID="SqlDataSource4" DataTextField="Name" DataValueField="ID" SelectedValue='<%# Bind("AuxCategory") %>' /></EditItemTemplate>
                <InsertItemTemplate><asp:DropDownList ID="DropDownList2" runat="server" DataSourceID="SqlDataSource4" DataTextField="Name" DataValueField="ID" SelectedValue='<%# Bind("AuxCategory") %>' /></InsertItemTemplate>
            </asp:TemplateField>
            <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_AuxPage_AuxSortOrder %>" />
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_IndexAtSiteMap %>">
                <EditItemTemplate><asp:CheckBox ID="chkIndexAtSiteMap" runat="server" Checked='<%# Bind("IndexAtSiteMap") %>' /></EditItemTemplate>
                <InsertItemTemplate><asp:CheckBox ID="chkIndexAtSiteMap" runat="server" Checked='<%# Bind("IndexAtSiteMap") %>' /></InsertItemTemplate>
            </asp:TemplateField>
            <asp:BoundField DataField="InternalName" HeaderText="<%$ Resources:Resource, Admin_AuxPage_InternalName %>" />
            <asp:CommandField ShowEditButton="true" ShowInsertButton="true" ShowDeleteButton="true" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server"
        SelectCommand="SELECT [AuxPageID], [PsyID], [PageName], [PageTitle], [PageText], [AuxMetaKeyWords], [AuxMetaKeyDescription], [AuxCategory], [SortOrder], [IndexAtSiteMap], [InternalName] FROM [Settings].[AuxPage] WHERE [PsyID] = @PsyID"
        InsertCommand="INSERT INTO [Settings].[AuxPage] ([PsyID], [PageName], [PageTitle], [PageText], [AuxMetaKeyWords], [AuxMetaKeyDescription], [AuxCategory], [SortOrder], [IndexAtSiteMap], [InternalName]) VALUES (@PsyID, @PageName, @PageTitle, @PageText, @AuxMetaKeyWords, @AuxMetaKeyDescription, @AuxCategory, @SortOrder, @IndexAtSiteMap, @InternalName)"
        UpdateCommand="UPDATE [Settings].[AuxPage] SET [PsyID] = @PsyID, [PageName] = @PageName, [PageTitle] = @PageTitle, [PageText] = @PageText, [AuxMetaKeyWords] = @AuxMetaKeyWords, [AuxMetaKeyDescription] = @AuxMetaKeyDescription, [AuxCategory] = @AuxCategory, [SortOrder] = @SortOrder, [IndexAtSiteMap] = @IndexAtSiteMap, [InternalName] = @InternalName, [ModifyDate] = GETDATE() WHERE [AuxPageID] = @AuxPageID"
        DeleteCommand="DELETE FROM [Settings].[AuxPage] WHERE [AuxPageID] = @AuxPageID">
        <SelectParameters><asp:QueryStringParameter Name="PsyID" QueryStringField="ID" Type="Int32" /></SelectParameters>
    </asp:SqlDataSource>
    <asp:SqlDataSource ID="SqlDataSource2_bak" runat="server" />
    <asp:SqlDataSource ID="SqlDataSource3" runat="server" CancelSelectOnNullParameter="false" DeleteCommand="DELETE FROM [Settings].[AuxPage] WHERE [AuxPageID] = @AuxPageID">
        <SelectParameters><asp:Parameter Name="PsyID" /><asp:Parameter Name="AuxCategoryID" /></SelectParameters>
    </asp:SqlDataSource>
    <asp:SqlDataSource ID="SqlDataSource4" runat="server" SelectCommand="SELECT [ID], [Name] FROM [Settings].[AuxCategory] ORDER BY [SortOrder], [Name]" />
</asp:Content>
