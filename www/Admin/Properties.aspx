<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_Properties, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblPropertiesHead" runat="server" Text="<%$ Resources:Resource, Admin_Properties_Header %>" /></h1>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p><asp:Label ID="lblPropertiesNameSubHead" runat="server" Text="<%$ Resources:Resource, Admin_Properties_SubHeader %>" /><asp:Label ID="Label1" runat="server" Text=": " />
                <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsertNew %>" /><asp:Label ID="lblSplit2" runat="server" Text=" | " />
                <asp:Label ID="lblSplit1" runat="server" Text=" | " Visible="false" /><asp:LinkButton ID="LinkButton2" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" Visible="false" /></p>
            <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource3" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true" PageSize="50">
                <Columns>
                    <asp:CommandField ShowSelectButton="true" />
                    <asp:BoundField DataField="ID" HeaderText="ID" />
                    <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Properties_Name %>" />
                    <asp:TemplateField>
                        <ItemTemplate><asp:LinkButton ID="lbDelete" runat="server" CommandName="DeletePropertyByID" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" /></ItemTemplate>
                    </asp:TemplateField>
                </Columns>
            </asp:GridView>
            <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
            <asp:DetailsView ID="DetailsView2" runat="server" DataSourceID="SqlDataSource4" DataKeyNames="ID" AutoGenerateRows="false" Visible="false">
                <Fields>
                    <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Properties_Name %>" />
                    <asp:CommandField ShowEditButton="true" ShowInsertButton="true" />
                </Fields>
            </asp:DetailsView>
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:SqlDataSource ID="SqlDataSource3" runat="server" SelectCommand="SELECT [ID], [Name] FROM [Catalog].[Property] ORDER BY [Name]" />
    <asp:SqlDataSource ID="SqlDataSource4" runat="server"
        SelectCommand="SELECT [ID], [Name] FROM [Catalog].[Property] WHERE [ID] = @ID"
        InsertCommand="INSERT INTO [Catalog].[Property] ([Name]) VALUES (@Name)"
        UpdateCommand="UPDATE [Catalog].[Property] SET [Name] = @Name WHERE [ID] = @ID">
        <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
        <InsertParameters><asp:Parameter Name="Name" /></InsertParameters>
        <UpdateParameters><asp:Parameter Name="Name" /><asp:Parameter Name="ID" Type="Int32" /></UpdateParameters>
    </asp:SqlDataSource>
</asp:Content>
