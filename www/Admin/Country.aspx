<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_Country, Part008" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_Country_Header %></h1>
    <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
    <asp:MultiView ID="MultiView" runat="server" ActiveViewIndex="0">
        <asp:View ID="ViewCountries" runat="server">
            <p>
                <%= Resources.Resource.Admin_Country_Serach_Name %> <asp:TextBox ID="tbSearchInName" runat="server" />
                <%= Resources.Resource.Admin_Country_Serach_ISO2 %> <asp:TextBox ID="tbSearchInISO2" runat="server" Columns="2" />
                <%= Resources.Resource.Admin_Country_Serach_ISO3 %> <asp:TextBox ID="tbSearchInISO3" runat="server" Columns="3" />
                <asp:Button ID="btnSearch" runat="server" Text="<%$ Resources:Resource, Client_Search_Find %>" />
                <asp:Button ID="btnRefresh" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_Reset %>" />
            </p>
            <p>
                <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsertNew %>" />
                <asp:Label ID="lblSplit1" runat="server" Text="|" Visible="false" />
                <asp:LinkButton ID="LinkButton2" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" Visible="false" />
                <asp:Label ID="lblSplit2" runat="server" Text="" />
            </p>
            <asp:Label ID="lblNotFound" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_Country_NotFound %>" />
            <asp:GridView ID="GridViewCountry" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="CountryID" AutoGenerateColumns="false" AllowPaging="true" OnRowCommand="GridViewCountry_RowCommand">
                <Columns>
                    <asp:CommandField ShowSelectButton="true" />
                    <asp:BoundField DataField="CountryName" HeaderText="<%$ Resources:Resource, Admin_Country_Name %>" />
                    <asp:BoundField DataField="CountryISO2" HeaderText="<%$ Resources:Resource, Admin_Country_ISO2 %>" />
                    <asp:BoundField DataField="CountryISO3" HeaderText="<%$ Resources:Resource, Admin_Country_ISO3 %>" />
                    <asp:ButtonField CommandName="SelectRegions" Text="<%$ Resources:Resource, Admin_Region_Select %>" />
                </Columns>
            </asp:GridView>
            <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="CountryID" AutoGenerateRows="false" Visible="false">
                <Fields>
                    <asp:BoundField DataField="CountryName" HeaderText="<%$ Resources:Resource, Admin_Country_Name %>" />
                    <asp:BoundField DataField="CountryISO2" HeaderText="<%$ Resources:Resource, Admin_Country_ISO2 %>" />
                    <asp:BoundField DataField="CountryISO3" HeaderText="<%$ Resources:Resource, Admin_Country_ISO3 %>" />
                    <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
                </Fields>
            </asp:DetailsView>
        </asp:View>
        <asp:View ID="Regions" runat="server">
            <p>
                <asp:LinkButton ID="lbBack" runat="server" OnClick="LinkButton_Click" Text="<%$ Resources:Resource, Admin_Country_Header %>" /> /
                <asp:Label ID="LabelSelectedCountry" runat="server" />
            </p>
            <asp:GridView ID="GridViewRegions" runat="server" AutoGenerateColumns="false" OnRowCommand="GridViewRegions_RowCommand">
                <Columns>
                    <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Country_Name %>">
                        <ItemTemplate><asp:HiddenField ID="TextBoxRegionID" runat="server" Value='<%# Eval("RegionID") %>' /><asp:TextBox ID="TextBoxRegionName" runat="server" Text='<%# Eval("RegionName") %>' /></ItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Region_Code %>">
                        <ItemTemplate><asp:TextBox ID="TextBoxRegionCode" runat="server" Text='<%# Eval("RegionCode") %>' /></ItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_BestSellers_SortOrder %>">
                        <ItemTemplate><asp:TextBox ID="TextBoxRegionSortIndex" runat="server" Columns="4" Text='<%# Eval("RegionSort") %>' /></ItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField>
                        <ItemTemplate><asp:LinkButton ID="lbDeleteRegion" runat="server" CommandName="Delete" Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" /></ItemTemplate>
                    </asp:TemplateField>
                </Columns>
            </asp:GridView>
            <asp:Button ID="btnSaveChanges" runat="server" Text="<%$ Resources:Resource, Admin_Region_Save %>" />
        </asp:View>
    </asp:MultiView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server"
        SelectCommand="SELECT [CountryID], [CountryName], [CountryISO2], [CountryISO3] FROM [Customers].[Country] ORDER BY [CountryName]" />
    <asp:SqlDataSource ID="SqlDataSource2" runat="server"
        SelectCommand="SELECT [CountryID], [CountryName], [CountryISO2], [CountryISO3] FROM [Customers].[Country] WHERE [CountryID] = @CountryID"
        InsertCommand="INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (@CountryName, @CountryISO2, @CountryISO3)"
        UpdateCommand="UPDATE [Customers].[Country] SET [CountryName] = @CountryName, [CountryISO2] = @CountryISO2, [CountryISO3] = @CountryISO3 WHERE [CountryID] = @CountryID"
        DeleteCommand="DELETE FROM [Customers].[Country] WHERE [CountryID] = @CountryID">
        <SelectParameters>
            <asp:ControlParameter Name="CountryID" ControlID="GridViewCountry" PropertyName="SelectedValue" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
