<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_Voting, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Admin_Voting_aspx %></h1>
    <p>
        <asp:Label ID="lblSplit1" runat="server" Text="" />
        <asp:LinkButton ID="lnkAddTheme" runat="server" Text="<%$ Resources:Resource, Admin_Voting_AddSubject %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" | " Visible="false" />
        <asp:LinkButton ID="lnkEditTheme" runat="server" Text="<%$ Resources:Resource, Admin_Voting_EditSubject %>" Visible="false" />
        <asp:Label ID="lblSplit3" runat="server" Text=" | " Visible="false" />
        <asp:LinkButton ID="lnkAddAnswer" runat="server" Text="<%$ Resources:Resource, Admin_Voting_AddAnswer %>" Visible="false" />
        <asp:Label ID="lblSplit4" runat="server" Text="" />
    </p>
    <asp:Label ID="lblMessageErrorViewTheme" runat="server" CssClass="err" Visible="false" />
    <asp:Panel ID="Panel1" runat="server">
        <h2><%= Resources.Resource.Admin_Voting_SubjectsList %></h2>
        <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false">
            <Columns>
                <asp:CommandField ShowSelectButton="true" />
                <asp:BoundField DataField="PSYID" HeaderText="ID" />
                <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Voting_Name %>" />
                <asp:CheckBoxField DataField="IsDefault" HeaderText="<%$ Resources:Resource, Admin_Voting_Current %>" />
                <asp:CheckBoxField DataField="IsClose" HeaderText="<%$ Resources:Resource, Admin_Voting_Closed %>" />
                <asp:BoundField DataField="DateAdded" HeaderText="<%$ Resources:Resource, Admin_Voting_CreationDate %>" />
                <asp:TemplateField>
                    <ItemTemplate>
                        <asp:LinkButton ID="lbSetDefault" runat="server" CommandName="ThemeSetDefault" CommandArgument='<%# Eval("ID") %>' Visible='<%# !Convert.ToBoolean(Eval("IsDefault")) %>' Text="<%$ Resources:Resource, Admin_Voting_MakeCurrent %>" />
                        <asp:LinkButton ID="lbUnSetDefault" runat="server" CommandName="ThemeUnSetDefault" CommandArgument='<%# Eval("ID") %>' Visible='<%# Convert.ToBoolean(Eval("IsDefault")) %>' Text="<%$ Resources:Resource, Admin_Voting_CancelCurrent %>" />
                        <asp:LinkButton ID="lbDelete" runat="server" CommandName="DeleteTheme" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Admin_Voting_Delete %>" />
                    </ItemTemplate>
                </asp:TemplateField>
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" SelectCommand="SELECT [ID], [PSYID], [Name], [IsDefault], [IsClose], [DateAdded] FROM [Voice].[VoiceTheme] ORDER BY [PSYID]" />
    </asp:Panel>
    <asp:Panel ID="pnlEditTheme" runat="server" Visible="false">
        <h2><asp:Label ID="lblHead" runat="server" /></h2>
        <asp:Label ID="lblMessageErrorEditTheme" runat="server" CssClass="err" Visible="false" />
        <asp:Panel ID="Panel2" runat="server">
            <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateRows="false">
                <Fields>
                    <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Voting_SubjectIdStar %>">
                        <EditItemTemplate><asp:TextBox ID="txtEditPSYID" runat="server" Text='<%# Eval("PSYID") %>' /></EditItemTemplate>
                        <InsertItemTemplate><asp:TextBox ID="txtInsertPSYID" runat="server" /></InsertItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Voting_NameStar %>">
                        <EditItemTemplate><asp:TextBox ID="txtEditName" runat="server" Text='<%# Eval("Name") %>' /></EditItemTemplate>
                        <InsertItemTemplate><asp:TextBox ID="txtInsertName" runat="server" /></InsertItemTemplate>
                    </asp:TemplateField>
                    <asp:CheckBoxField DataField="IsHaveNullVoice" HeaderText="<%$ Resources:Resource, Admin_Voting_HaveEmptyVoice %>" />
                    <asp:CheckBoxField DataField="IsDefault" HeaderText="<%$ Resources:Resource, Admin_Voting_Current %>" />
                    <asp:CheckBoxField DataField="IsClose" HeaderText="<%$ Resources:Resource, Admin_Voting_Closed %>" />
                    <asp:CommandField ShowEditButton="true" ShowInsertButton="true" />
                </Fields>
            </asp:DetailsView>
            <asp:SqlDataSource ID="SqlDataSource2" runat="server" SelectCommand="SELECT [ID], [PSYID], [Name], [IsHaveNullVoice], [IsDefault], [IsClose] FROM [Voice].[VoiceTheme] WHERE [ID] = @ID">
                <SelectParameters><asp:Parameter Name="ID" Type="Int32" /></SelectParameters>
            </asp:SqlDataSource>
        </asp:Panel>
    </asp:Panel>
    <asp:Panel ID="ListAnswer" runat="server" Visible="false">
        <h2><%= Resources.Resource.Admin_Voting_AnswersList %></h2>
        <asp:Label ID="lblMessageErrorViewAnswer" runat="server" CssClass="err" Visible="false" />
        <asp:Panel ID="Panel3" runat="server">
            <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource3" DataKeyNames="ID" AutoGenerateColumns="false">
                <Columns>
                    <asp:CommandField ShowSelectButton="true" />
                    <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Voting_Name %>" />
                    <asp:BoundField DataField="Sort" HeaderText="<%$ Resources:Resource, Admin_Voting_Sorting %>" />
                    <asp:BoundField DataField="CountVoice" HeaderText="<%$ Resources:Resource, Admin_Voting_VoiceCount %>" />
                    <asp:CheckBoxField DataField="IsVisible" HeaderText="<%$ Resources:Resource, Admin_Voting_Visible %>" />
                    <asp:TemplateField>
                        <ItemTemplate>
                            <asp:LinkButton ID="lbSetVisible" runat="server" CommandName="AnswerSetVisible" CommandArgument='<%# Eval("ID") %>' Visible='<%# !Convert.ToBoolean(Eval("IsVisible")) %>' Text="<%$ Resources:Resource, Admin_Voting_Show %>" />
                            <asp:LinkButton ID="lbSetVisibleFalse" runat="server" CommandName="AnswerSetVisibleFalse" CommandArgument='<%# Eval("ID") %>' Visible='<%# Convert.ToBoolean(Eval("IsVisible")) %>' Text="<%$ Resources:Resource, Admin_Voting_Hide %>" />
                            <asp:LinkButton ID="lbDelete" runat="server" CommandName="DeleteAnswer" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Admin_Voting_Delete %>" />
                        </ItemTemplate>
                    </asp:TemplateField>
                </Columns>
            </asp:GridView>
            <asp:SqlDataSource ID="SqlDataSource3" runat="server" SelectCommand="SELECT [ID], [Name], [Sort], [CountVoice], [IsVisible] FROM [Voice].[Answer] WHERE [FKIDTheme] = @FKIDTheme ORDER BY [Sort], [ID]">
                <SelectParameters><asp:Parameter Name="FKIDTheme" Type="Int32" /></SelectParameters>
            </asp:SqlDataSource>
        </asp:Panel>
    </asp:Panel>
    <asp:Panel ID="pnlEditAnswer" runat="server" Visible="false">
        <asp:Panel ID="pnlHeadEditAnswer" runat="server">
            <h2><asp:Label ID="lblHeadEditAnswer" runat="server" /></h2>
            <asp:Label ID="lblMessageErrorEditAnswer" runat="server" CssClass="err" Visible="false" />
        </asp:Panel>
        <asp:DetailsView ID="DetailsView2" runat="server" DataSourceID="SqlDataSource4" DataKeyNames="ID" AutoGenerateRows="false">
            <Fields>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Voting_Parent %>">
                    <InsertItemTemplate><asp:Label ID="lblInsertParent" runat="server" /></InsertItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Voting_NameStar %>">
                    <EditItemTemplate><asp:TextBox ID="txtEditName" runat="server" Text='<%# Eval("Name") %>' /></EditItemTemplate>
                    <InsertItemTemplate><asp:TextBox ID="txtInsertName" runat="server" /></InsertItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Voting_SortingStar %>">
                    <EditItemTemplate><asp:TextBox ID="txtEditSort" runat="server" Text='<%# Eval("Sort") %>' /></EditItemTemplate>
                    <InsertItemTemplate><asp:TextBox ID="txtInsertSort" runat="server" Text="0" /></InsertItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Voting_VoiceCountStar %>">
                    <EditItemTemplate><asp:TextBox ID="txtEditCountVoice" runat="server" Text='<%# Eval("CountVoice") %>' /></EditItemTemplate>
                    <InsertItemTemplate><asp:TextBox ID="txtInsertCountVoice" runat="server" Text="0" /></InsertItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Voting_Visible %>">
                    <EditItemTemplate><asp:CheckBox ID="ckbEditVisible" runat="server" Checked='<%# Convert.ToBoolean(Eval("IsVisible")) %>' /></EditItemTemplate>
                    <InsertItemTemplate><asp:CheckBox ID="ckbInsertVisible" runat="server" Checked="true" /></InsertItemTemplate>
                </asp:TemplateField>
                <asp:CommandField ShowEditButton="true" ShowInsertButton="true" />
            </Fields>
        </asp:DetailsView>
        <asp:SqlDataSource ID="SqlDataSource4" runat="server" SelectCommand="SELECT [ID], [Name], [Sort], [CountVoice], [IsVisible] FROM [Voice].[Answer] WHERE [ID] = @ID">
            <SelectParameters><asp:Parameter Name="ID" Type="Int32" /></SelectParameters>
        </asp:SqlDataSource>
    </asp:Panel>
</asp:Content>
