<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="ShippingMethod, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_ShippingMethod_Header %></h1>
    <p><asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsert %>" /><asp:Label ID="lblSplit2" runat="server" Text=" | " />
        <asp:Label ID="lblSplit1" runat="server" Text=" | " Visible="false" /><asp:LinkButton ID="LinkButton2" runat="server" Text="x" Visible="false" /></p>
    <asp:Label ID="Message" runat="server" CssClass="err" />
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSourceGridView" DataKeyNames="ShippingMethodID" AutoGenerateColumns="false">
        <Columns>
            <asp:CommandField ShowSelectButton="true" />
            <asp:CheckBoxField DataField="Enabled" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Active %>" />
            <asp:BoundField DataField="ShippingMethodID" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Type %>" />
            <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Name %>" />
            <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Description %>" />
        </Columns>
    </asp:GridView>
    <asp:DetailsView ID="DetailsView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ShippingMethodID" AutoGenerateRows="false" Visible="false">
        <Fields>
            <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Name %>" />
            <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Description %>" />
            <asp:CheckBoxField DataField="Enabled" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Active %>" />
            <asp:BoundField DataField="OrderIndex" HeaderText="#" />
            <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="SqlDataSourceGridView" runat="server" SelectCommandType="StoredProcedure" SelectCommand="[Order].[sp_GetShippingMethods]" />
    <asp:SqlDataSource ID="SqlDataSource1" runat="server"
        SelectCommandType="StoredProcedure" SelectCommand="[Order].[sp_GetShippingMethodByID]"
        InsertCommandType="StoredProcedure" InsertCommand="[Order].[sp_InsertShippingMethod]"
        UpdateCommandType="StoredProcedure" UpdateCommand="[Order].[sp_UpdateShippingMethod]"
        DeleteCommandType="StoredProcedure" DeleteCommand="[Order].[sp_DeleteShippingMethod]">
        <SelectParameters><asp:ControlParameter Name="ShippingMethodID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
        <InsertParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Description" /><asp:Parameter Name="Enabled" Type="Boolean" /><asp:Parameter Name="OrderIndex" Type="Int32" /></InsertParameters>
        <UpdateParameters><asp:Parameter Name="ShippingMethodID" Type="Int32" /><asp:Parameter Name="Name" /><asp:Parameter Name="Description" /><asp:Parameter Name="Enabled" Type="Boolean" /><asp:Parameter Name="OrderIndex" Type="Int32" /></UpdateParameters>
        <DeleteParameters><asp:Parameter Name="ShippingMethodID" Type="Int32" /></DeleteParameters>
    </asp:SqlDataSource>
</asp:Content>
