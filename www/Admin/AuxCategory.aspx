<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_AuxCategory, Part007" %>
<%@ Register TagPrefix="fck" Namespace="FredCK.FCKeditorV2" Assembly="FredCK.FCKeditorV2" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblAdminHead" runat="server" Text="<%$ Resources:Resource, Admin_AuxCategory_lblMain %>" /></h1>
    <p><asp:Label ID="lblAdminSubHead" runat="server" Text="<%$ Resources:Resource, Admin_AuxCategory_lblSubMain %>" /></p>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p>
                <asp:Label ID="lblSplit3" runat="server" Text="" />
                <asp:LinkButton ID="lnkAdd" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsertNew %>" />
                <asp:Label ID="lblSplit2" runat="server" Text=" | " />
                <asp:LinkButton ID="lnkHide" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" Visible="false" />
                <asp:Label ID="lblSplit1" runat="server" Text=" | " Visible="false" />
                <asp:LinkButton ID="lnkGotoAux" runat="server" PostBackUrl="AuxPage.aspx" Text="<%$ Resources:Resource, Admin_AuxCategory_GotoAux %>" />
                <asp:Label ID="lblSplit4" runat="server" Text="" />
            </p>
            <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false">
                <Columns>
                    <asp:CommandField ShowSelectButton="true" />
                    <asp:BoundField DataField="ID" HeaderText="ID" />
                    <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_AuxCategory_Name %>" />
                    <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_AuxCategory_SortOrder %>" />
                    <asp:CommandField ShowDeleteButton="true" />
                </Columns>
            </asp:GridView>
            <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
            <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateRows="false" Visible="false">
                <Fields>
                    <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_AuxCategory_Name %>" />
                    <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_AuxCategory_SortOrder %>" />
                    <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_HeadCmdTemplates %>">
                        <EditItemTemplate>
                            <asp:DropDownList ID="DropDownList1" runat="server" DataSourceID="SqlDataSource3" DataTextField="PageName" DataValueField="AuxPageID" />
                            <asp:Button ID="btnTemplate" runat="server" OnClick="onTemplateClick" Text="<%$ Resources:Resource, Admin_HeadCmdTemplates %>" /><br />
                            <fck:FCKeditor ID="FCKeditor1" runat="server" />
                        </EditItemTemplate>
                        <InsertItemTemplate>
                            <asp:DropDownList ID="DropDownList1" runat="server" DataSourceID="SqlDataSource3" DataTextField="PageName" DataValueField="AuxPageID" />
                            <asp:Button ID="btnTemplate" runat="server" OnClick="onTemplateClick" Text="<%$ Resources:Resource, Admin_HeadCmdTemplates %>" /><br />
                            <fck:FCKeditor ID="FCKeditor1" runat="server" />
                        </InsertItemTemplate>
                    </asp:TemplateField>
                    <asp:CommandField ShowEditButton="true" ShowInsertButton="true" ShowDeleteButton="true" />
                </Fields>
            </asp:DetailsView>
        </ContentTemplate>
    </asp:UpdatePanel>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1"><ProgressTemplate>...</ProgressTemplate></asp:UpdateProgress>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server"
        SelectCommand="SELECT [ID], [Name], [SortOrder] FROM [Settings].[AuxCategory] ORDER BY [SortOrder], [Name]"
        DeleteCommand="DELETE FROM [Settings].[AuxCategory] WHERE [ID] = @ID" />
    <asp:SqlDataSource ID="SqlDataSource2" runat="server"
        SelectCommand="SELECT [ID], [Name], [SortOrder] FROM [Settings].[AuxCategory] WHERE [ID] = @ID"
        InsertCommand="INSERT INTO [Settings].[AuxCategory] ([Name], [SortOrder]) VALUES (@Name, @SortOrder)"
        UpdateCommand="UPDATE [Settings].[AuxCategory] SET [Name] = @Name, [SortOrder] = @SortOrder WHERE [ID] = @ID"
        DeleteCommand="DELETE FROM [Settings].[AuxCategory] WHERE [ID] = @ID">
        <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    </asp:SqlDataSource>
    <asp:SqlDataSource ID="SqlDataSource3" runat="server" SelectCommand="SELECT [AuxPageID], [PageName] FROM [Settings].[AuxPage] ORDER BY [PageName]" />
</asp:Content>
