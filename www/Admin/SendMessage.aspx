<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_SendMessage, Part007" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<%@ Register TagPrefix="fck" Namespace="FredCK.FCKeditorV2" Assembly="FredCK.FCKeditorV2" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_Header %>" />: <asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_SubHeader %>" /></h1>
    <p>
        <asp:LinkButton ID="lnkDeleteFirst" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdCleanAll %>" />
        <ajax:ConfirmButtonExtender ID="messg1" runat="server" TargetControlID="lnkDeleteFirst" ConfirmText="<%$ Resources:Resource, Admin_SendMessage_QRemoveAllRecords %>" />
        <asp:Label ID="lblSplit3" runat="server" Text="|" />
        <asp:LinkButton ID="LinkGoToTemplates" runat="server" PostBackUrl="MailFormat.aspx" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_MailFormat %>" />
    </p>
    <asp:Label ID="lblInfo" runat="server" />
    <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
    <asp:Panel ID="pnlAdd" runat="server">
        <asp:Panel ID="Panel1" runat="server">
            <asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_Title %>" />
            <asp:TextBox ID="txtTitle" runat="server" MaxLength="100" Columns="60" />
            <asp:Label ID="Label5" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_TitleAnnotation %>" />
        </asp:Panel>
        <asp:Panel ID="Panel4" runat="server">
            <asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_Text1 %>" /><br />
            <fck:FCKeditor ID="FCKeditor1" runat="server" />
        </asp:Panel>
        <asp:Panel ID="Panel2" runat="server">
            <asp:RadioButton ID="rbToAll" runat="server" GroupName="To" Checked="true" Text="<%$ Resources:Resource, Admin_SendMessage_All %>" /><br />
            <asp:RadioButton ID="rbToREG" runat="server" GroupName="To" Text="<%$ Resources:Resource, Admin_SendMessage_RegUsers %>" /><br />
            <asp:RadioButton ID="rbToUnReg" runat="server" GroupName="To" Text="<%$ Resources:Resource, Admin_SendMessage_UnRegUsers %>" />
        </asp:Panel>
        <asp:Button ID="btnSend" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_Send %>" />
    </asp:Panel>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
        <Columns>
            <asp:BoundField DataField="AddDate" HeaderText="<%$ Resources:Resource, Admin_SendMessage_Date %>" />
            <asp:BoundField DataField="Title" HeaderText="<%$ Resources:Resource, Admin_SendMessage_Title %>" />
            <asp:BoundField DataField="MessageText" HeaderText="<%$ Resources:Resource, Admin_SendMessage_Text %>" HtmlEncode="false" />
        </Columns>
    </asp:GridView>
    <asp:LinkButton ID="lnkDeleteSecond" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdCleanAll %>" />
    <ajax:ConfirmButtonExtender ID="ConfirmButtonExtender1" runat="server" TargetControlID="lnkDeleteSecond" ConfirmText="<%$ Resources:Resource, Admin_SendMessage_QRemoveAllRecords %>" />
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" SelectCommand="SELECT [AddDate], [Title], [MessageText] FROM [dbo].[MessageLog] ORDER BY [AddDate] DESC, [ID] DESC" />
</asp:Content>
