<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_SQLexec, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <h1>SQL</h1>
    <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
        <asp:View ID="View1" runat="server">
            <table>
                <tr><td><%= Resources.Resource.Client_MyAccount_Login %></td><td><asp:TextBox ID="txtlogin" runat="server" /></td></tr>
                <tr><td><%= Resources.Resource.Client_MasterPage_Password %></td><td><asp:TextBox ID="txtPWD" runat="server" TextMode="Password" /></td></tr>
            </table>
            <asp:Button ID="Button2" runat="server" Text="<%$ Resources:Resource, Client_MasterPage_SignIn %>" />
        </asp:View>
        <asp:View ID="View2" runat="server">
            <asp:TextBox ID="TextBox1" runat="server" TextMode="MultiLine" Rows="8" Columns="80" /><br />
            <asp:LinkButton ID="LinkButton1" runat="server" OnClick="LinkButton1_Click" Text="VAcurrent" /><br />
            <asp:CheckBox ID="CheckBox1" runat="server" Text="SELECT" />
            <asp:Button ID="Button1" runat="server" Text="OK" /><br />
            <asp:Label ID="lblError" runat="server" CssClass="err" Visible="false" />
            <asp:GridView ID="GridView1" runat="server" />
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" />
        </asp:View>
    </asp:MultiView>
</asp:Content>
