<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_MailFormat, Part007" %>
<%@ Register TagPrefix="fck" Namespace="FredCK.FCKeditorV2" Assembly="FredCK.FCKeditorV2" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblAdminHead" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_MailFormat %>" /></h1>
    <p><asp:Label ID="lblAdminSubHead" runat="server" Text="<%$ Resources:Resource, Admin_MailFormat_SubHeader %>" /><asp:Label ID="lblSplit3" runat="server" Text=": " />
        <asp:LinkButton ID="lnkAdd" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdInsertNew %>" /><asp:Label ID="lblSplit2" runat="server" Text=" | " />
        <asp:Label ID="lblSplit1" runat="server" Text=" | " Visible="false" /><asp:LinkButton ID="lnkHide" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" Visible="false" /></p>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="MailFormatID" AutoGenerateColumns="false">
        <Columns>
            <asp:CommandField ShowSelectButton="true" ShowDeleteButton="true" />
            <asp:BoundField DataField="FormatName" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Name %>" />
            <asp:BoundField DataField="TypeName" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Type %>" />
            <asp:CheckBoxField DataField="Enable" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Active %>" />
            <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Sort %>" />
            <asp:BoundField DataField="AddDate" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Added %>" />
            <asp:BoundField DataField="ModifyDate" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Modified %>" />
        </Columns>
    </asp:GridView>
    <asp:Label ID="Message" runat="server" CssClass="err" Visible="false" />
    <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="MailFormatID" AutoGenerateRows="false" Visible="false">
        <Fields>
            <asp:BoundField DataField="FormatName" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Name %>" />
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_MailFormat_Type %>">
                <EditItemTemplate>
                    <asp:DropDownList ID="DropDownList2" runat="server" DataSourceID="SqlDataSource3" DataValueField="ID" DataTextField="TypeName" SelectedValue='<%# Bind("FormatType") %>' AutoPostBack="true" OnSelectedIndexChanged="DropDownList1_SelectedIndexChanged" /><br />
                    <%= Resources.Resource.Admin_MailFormat_Description %>: <asp:TextBox ID="txtIncludedTEG" runat="server" TextMode="MultiLine" Rows="2" Columns="60" ReadOnly="true" />
                </EditItemTemplate>
                <InsertItemTemplate>
                    <asp:DropDownList ID="DropDownList2" runat="server" DataSourceID="SqlDataSource3" DataValueField="ID" DataTextField="TypeName" SelectedValue='<%# Bind("FormatType") %>' AutoPostBack="true" OnSelectedIndexChanged="DropDownList1_SelectedIndexChanged" /><br />
                    <%= Resources.Resource.Admin_MailFormat_Description %>: <asp:TextBox ID="txtIncludedTEG" runat="server" TextMode="MultiLine" Rows="2" Columns="60" ReadOnly="true" />
                </InsertItemTemplate>
            </asp:TemplateField>
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_SendMessage_Text %>">
                <EditItemTemplate><fck:FCKeditor ID="FCKeditor1" runat="server" Value='<%# Bind("FormatText") %>' /></EditItemTemplate>
                <InsertItemTemplate><fck:FCKeditor ID="FCKeditor1" runat="server" Value='<%# Bind("FormatText") %>' /></InsertItemTemplate>
            </asp:TemplateField>
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_MailFormat_Sort %>">
                <EditItemTemplate><asp:TextBox ID="txtSortOrderItemTemplate" runat="server" Columns="4" Text='<%# Bind("SortOrder") %>' /></EditItemTemplate>
                <InsertItemTemplate><asp:TextBox ID="txtSortOrderItemTemplate" runat="server" Columns="4" Text='<%# Bind("SortOrder") %>' /></InsertItemTemplate>
            </asp:TemplateField>
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_MailFormat_Active %>">
                <EditItemTemplate><asp:CheckBox ID="chkEnable" runat="server" Checked='<%# Bind("Enable") %>' /></EditItemTemplate>
                <InsertItemTemplate><asp:CheckBox ID="chkEnable" runat="server" Checked='<%# Bind("Enable") %>' /></InsertItemTemplate>
            </asp:TemplateField>
            <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
        </Fields>
    </asp:DetailsView>
    <pre><%= Session["DescriptionTypeInfo"] %></pre>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server"
        SelectCommand="SELECT f.[MailFormatID], f.[FormatName], t.[TypeName], f.[Enable], f.[SortOrder], f.[AddDate], f.[ModifyDate] FROM [Settings].[MailFormat] f INNER JOIN [Settings].[MailFormatType] t ON t.[ID] = f.[FormatType] ORDER BY t.[SortOrder], f.[SortOrder]"
        DeleteCommand="DELETE FROM [Settings].[MailFormat] WHERE [MailFormatID] = @MailFormatID">
        <DeleteParameters><asp:Parameter Name="MailFormatID" Type="Int32" /></DeleteParameters>
    </asp:SqlDataSource>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server"
        SelectCommand="SELECT [MailFormatID], [FormatName], [FormatText], [FormatType], [SortOrder], [Enable] FROM [Settings].[MailFormat] WHERE [MailFormatID] = @MailFormatID"
        InsertCommand="INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatText], [FormatType], [SortOrder], [Enable], [AddDate], [ModifyDate]) VALUES (@FormatName, @FormatText, @FormatType, @SortOrder, @Enable, GETDATE(), GETDATE())"
        UpdateCommand="UPDATE [Settings].[MailFormat] SET [FormatName] = @FormatName, [FormatText] = @FormatText, [FormatType] = @FormatType, [SortOrder] = @SortOrder, [Enable] = @Enable, [ModifyDate] = GETDATE() WHERE [MailFormatID] = @MailFormatID"
        DeleteCommand="DELETE FROM [Settings].[MailFormat] WHERE [MailFormatID] = @MailFormatID">
        <SelectParameters><asp:ControlParameter Name="MailFormatID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
        <InsertParameters><asp:Parameter Name="FormatName" /><asp:Parameter Name="FormatText" /><asp:Parameter Name="FormatType" Type="Int32" /><asp:Parameter Name="SortOrder" Type="Int32" /><asp:Parameter Name="Enable" Type="Boolean" /></InsertParameters>
        <UpdateParameters><asp:Parameter Name="FormatName" /><asp:Parameter Name="FormatText" /><asp:Parameter Name="FormatType" Type="Int32" /><asp:Parameter Name="SortOrder" Type="Int32" /><asp:Parameter Name="Enable" Type="Boolean" /><asp:Parameter Name="MailFormatID" Type="Int32" /></UpdateParameters>
        <DeleteParameters><asp:Parameter Name="MailFormatID" Type="Int32" /></DeleteParameters>
    </asp:SqlDataSource>
    <asp:SqlDataSource ID="SqlDataSource3" runat="server" SelectCommand="SELECT [ID], [TypeName] FROM [Settings].[MailFormatType] ORDER BY [SortOrder]" />
</asp:Content>
