<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_PageParts, Part007" %>
<%@ Register TagPrefix="fck" Namespace="FredCK.FCKeditorV2" Assembly="FredCK.FCKeditorV2" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_PageParts_StaticBlocks %>" /></h1>
    <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_PageParts_Blocks %>" />:
        <asp:LinkButton ID="lbAddPagePart" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsertNew %>" /></p>
    <asp:GridView ID="grid" runat="server" DataSourceID="sdsPageParts" DataKeyNames="Id" AutoGenerateColumns="false">
        <Columns>
            <asp:CommandField ShowSelectButton="true" />
            <asp:BoundField DataField="Key" HeaderText="<%$ Resources:Resource, Admin_PageParts_Key %>" />
            <asp:BoundField DataField="Title" HeaderText="<%$ Resources:Resource, Admin_PageParts_Title %>" />
            <asp:BoundField DataField="Modified" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Modified %>" />
        </Columns>
    </asp:GridView>
    <asp:DetailsView ID="dView" runat="server" DataSourceID="sdsPagePart" DataKeyNames="Id" AutoGenerateRows="false" DefaultMode="Edit">
        <Fields>
            <asp:BoundField DataField="Key" HeaderText="<%$ Resources:Resource, Admin_PageParts_Key %>" />
            <asp:BoundField DataField="Title" HeaderText="<%$ Resources:Resource, Admin_PageParts_Title %>" />
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_SendMessage_Text %>">
                <EditItemTemplate><fck:FCKeditor ID="fckContent" runat="server" Value='<%# Bind("Content") %>' /></EditItemTemplate>
                <InsertItemTemplate><fck:FCKeditor ID="fckContent" runat="server" Value='<%# Bind("Content") %>' /></InsertItemTemplate>
            </asp:TemplateField>
            <asp:CommandField ShowEditButton="true" ShowInsertButton="true" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="sdsPageParts" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [Id], [Key], [Title], [Modified] FROM [CMS].[PagePart] ORDER BY [Key]" />
    <asp:SqlDataSource ID="sdsPagePart" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [Id], [Key], [Title], [Content] FROM [CMS].[PagePart] WHERE [Id] = @Id"
        InsertCommand="INSERT INTO [CMS].[PagePart] ([Key], [Title], [Content], [Added], [Modified]) VALUES (@Key, @Title, @Content, GETDATE(), GETDATE())"
        UpdateCommand="UPDATE [CMS].[PagePart] SET [Key] = @Key, [Title] = @Title, [Content] = @Content, [Modified] = GETDATE() WHERE [Id] = @Id">
        <SelectParameters><asp:ControlParameter Name="Id" ControlID="grid" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
        <InsertParameters><asp:Parameter Name="Key" /><asp:Parameter Name="Title" /><asp:Parameter Name="Content" /></InsertParameters>
        <UpdateParameters><asp:Parameter Name="Key" /><asp:Parameter Name="Title" /><asp:Parameter Name="Content" /><asp:Parameter Name="Id" Type="Int32" /></UpdateParameters>
    </asp:SqlDataSource>
</asp:Content>
