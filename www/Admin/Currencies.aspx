<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Currencies, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblAdminHead" runat="server" Text="<%$ Resources:Resource, Admin_Currencies_Header %>" /></h1>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p><asp:Label ID="lblAdminSubHead" runat="server" Text="<%$ Resources:Resource, Admin_Currencies_SubHeader %>" /><asp:Label ID="lblSplit3" runat="server" Text=": " />
                <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsertNew %>" /><asp:Label ID="lblSplit2" runat="server" Text=" | " />
                <asp:Label ID="lblSplit1" runat="server" Text=" | " Visible="false" /><asp:LinkButton ID="LinkButton2" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" Visible="false" /></p>
            <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate><%= Resources.Resource.Admin_Currencies_Loading %></ProgressTemplate></asp:UpdateProgress>
            <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="CurrencyID" AutoGenerateColumns="false" AllowPaging="true">
                <Columns>
                    <asp:CommandField ShowSelectButton="true" ShowDeleteButton="true" />
                    <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Currencies_Name %>" />
                    <asp:BoundField DataField="Code" HeaderText="<%$ Resources:Resource, Admin_Currencies_Code %>" />
                    <asp:BoundField DataField="CurrencyValue" HeaderText="<%$ Resources:Resource, Admin_Currencies_Value %>" />
                    <asp:BoundField DataField="CurrencyIso3" HeaderText="<%$ Resources:Resource, Admin_Currencies_Iso3 %>" />
                    <asp:BoundField DataField="PriceFormat" HeaderText="<%$ Resources:Resource, Admin_Currencies_PriceFormat %>" />
                    <asp:CheckBoxField DataField="IsCodeBefore" HeaderText="<%$ Resources:Resource, Admin_Currencies_IsCodeBefore %>" />
                </Columns>
            </asp:GridView>
            <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
            <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="CurrencyID" AutoGenerateRows="false" Visible="false">
                <Fields>
                    <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Currencies_Name %>" />
                    <asp:BoundField DataField="Code" HeaderText="<%$ Resources:Resource, Admin_Currencies_Code %>" />
                    <asp:BoundField DataField="CurrencyValue" HeaderText="<%$ Resources:Resource, Admin_Currencies_Value %>" />
                    <asp:BoundField DataField="CurrencyIso3" HeaderText="<%$ Resources:Resource, Admin_Currencies_Iso3 %>" />
                    <asp:BoundField DataField="PriceFormat" HeaderText="<%$ Resources:Resource, Admin_Currencies_PriceFormat %>" />
                    <asp:CheckBoxField DataField="IsCodeBefore" HeaderText="<%$ Resources:Resource, Admin_Currencies_IsCodeBefore %>" />
                    <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
                </Fields>
            </asp:DetailsView>
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server"
        SelectCommand="SELECT [CurrencyID], [Name], [Code], [CurrencyValue], [CurrencyISO3] AS [CurrencyIso3], [PriceFormat], [IsCodeBefore] FROM [Catalog].[Currency] ORDER BY [CurrencyID]"
        DeleteCommand="DELETE FROM [Catalog].[Currency] WHERE [CurrencyID] = @CurrencyID">
        <DeleteParameters><asp:Parameter Name="CurrencyID" Type="Int32" /></DeleteParameters>
    </asp:SqlDataSource>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server"
        SelectCommand="SELECT [CurrencyID], [Name], [Code], [CurrencyValue], [CurrencyISO3] AS [CurrencyIso3], [PriceFormat], [IsCodeBefore] FROM [Catalog].[Currency] WHERE [CurrencyID] = @CurrencyID"
        InsertCommand="INSERT INTO [Catalog].[Currency] ([Name], [Code], [CurrencyValue], [CurrencyISO3], [PriceFormat], [IsCodeBefore]) VALUES (@Name, @Code, @CurrencyValue, @CurrencyIso3, @PriceFormat, @IsCodeBefore)"
        UpdateCommand="UPDATE [Catalog].[Currency] SET [Name] = @Name, [Code] = @Code, [CurrencyValue] = @CurrencyValue, [CurrencyISO3] = @CurrencyIso3, [PriceFormat] = @PriceFormat, [IsCodeBefore] = @IsCodeBefore WHERE [CurrencyID] = @CurrencyID"
        DeleteCommand="DELETE FROM [Catalog].[Currency] WHERE [CurrencyID] = @CurrencyID">
        <SelectParameters><asp:ControlParameter Name="CurrencyID" ControlID="GridView2" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
        <InsertParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Code" /><asp:Parameter Name="CurrencyValue" Type="Decimal" /><asp:Parameter Name="CurrencyIso3" /><asp:Parameter Name="PriceFormat" /><asp:Parameter Name="IsCodeBefore" Type="Boolean" /></InsertParameters>
        <UpdateParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Code" /><asp:Parameter Name="CurrencyValue" Type="Decimal" /><asp:Parameter Name="CurrencyIso3" /><asp:Parameter Name="PriceFormat" /><asp:Parameter Name="IsCodeBefore" Type="Boolean" /><asp:Parameter Name="CurrencyID" Type="Int32" /></UpdateParameters>
        <DeleteParameters><asp:Parameter Name="CurrencyID" Type="Int32" /></DeleteParameters>
    </asp:SqlDataSource>
</asp:Content>
