<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" MasterPageFile="~/MasterPage.master" Inherits="linksadd, Part006" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= Resources.Resource.Client_LinksAdd_LinksExchangeLinksAdding %></h1>
    <asp:Panel ID="pnlAddLink" runat="server">
        <p><%= Resources.Resource.Client_LinksAdd_UseFollowCode %></p>
        <asp:TextBox ID="txtSiteCode" runat="server" TextMode="MultiLine" Rows="3" Columns="60" ReadOnly="true" />
        <asp:Label ID="lblMessageErrorSiteCode" runat="server" CssClass="err" Visible="false" />
        <p><%= Resources.Resource.Client_LinksAdd_FillForm1 %></p>
        <table>
            <tr><td><%= Resources.Resource.Client_LinksAdd_SiteURL %></td>
                <td>http://<asp:TextBox ID="txtURLSite" runat="server" MaxLength="500" />
                <asp:Label ID="lblMessageErrorURLSite" runat="server" CssClass="err" Visible="false" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="txtURLSite" Display="Dynamic"
                    ValidationExpression="[\w\-]+(\.[\w\-]+)+(/\S*)?" ErrorMessage="<%$ Resources:Resource, Client_LinksAdd_WrongValue %>" /></td></tr>
            <tr><td><%= Resources.Resource.Client_LinksAdd_PageURL %></td>
                <td>http://<asp:TextBox ID="txtURLPage" runat="server" MaxLength="500" />
                <asp:Label ID="lblMessageErrorURLPage" runat="server" CssClass="err" Visible="false" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator3" runat="server" ControlToValidate="txtURLPage" Display="Dynamic"
                    ValidationExpression="[\w\-]+(\.[\w\-]+)+(/\S*)?" ErrorMessage="<%$ Resources:Resource, Client_LinksAdd_WrongValue %>" /></td></tr>
            <tr><td><%= Resources.Resource.Client_LinksAdd_YourEmail %></td>
                <td><asp:TextBox ID="txtEmail" runat="server" MaxLength="100" />
                <asp:Label ID="lblMessageErrorEmail" runat="server" CssClass="err" Visible="false" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" Display="Dynamic"
                    ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" ErrorMessage="<%$ Resources:Resource, Client_LinksAdd_WrongValue %>" /></td></tr>
            <tr><td><%= Resources.Resource.Client_LinksAdd_Section %></td>
                <td><asp:UpdatePanel ID="UpdatePanel1" runat="server">
                    <ContentTemplate>
                        <asp:DropDownList ID="DropDownList1" runat="server" />
                        <asp:LinkButton ID="lnkAddCategory" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_LinksAdd_YourSection %>" />
                        <asp:Label ID="lblMessageErrorSelectCategory" runat="server" CssClass="err" Visible="false" />
                        <asp:Panel ID="pnlAddCategory" runat="server" Visible="false">
                            <%= Resources.Resource.Client_LinksAdd_SectionName %> <asp:TextBox ID="txtNameNewCategory" runat="server" MaxLength="255" />
                            <asp:Label ID="lblMessageErrorNewCategory" runat="server" CssClass="err" Visible="false" /><br />
                            <asp:Label ID="lblInfoNewCategory" runat="server" Text="<%$ Resources:Resource, Client_LinksAdd_SectionWilBeAdded %>" />
                        </asp:Panel>
                    </ContentTemplate>
                </asp:UpdatePanel></td></tr>
            <tr><td><%= Resources.Resource.Client_LinksAdd_BannerURL %></td><td><asp:TextBox ID="txtURLBaner" runat="server" MaxLength="500" /></td></tr>
            <tr><td><%= Resources.Resource.Client_LinksAdd_BannerAlt %></td><td><asp:TextBox ID="txtAltBaner" runat="server" MaxLength="255" /></td></tr>
            <tr><td><%= Resources.Resource.Client_LinksAdd_LinkDescription %></td>
                <td><asp:TextBox ID="txtURLDescription" runat="server" TextMode="MultiLine" Rows="4" Columns="40" />
                <asp:Label ID="lblMessageErrorURLDescription" runat="server" CssClass="err" Visible="false" /></td></tr>
        </table>
        <asp:Label ID="lblMessageErrorAddLink" runat="server" CssClass="err" Visible="false" />
        <asp:Button ID="lnkAddLink" runat="server" Text="<%$ Resources:Resource, Client_LinksAdd_AddLink %>" />
    </asp:Panel>
    <asp:Panel ID="pnlLinkAdded" runat="server" Visible="false">
        <p><%= Resources.Resource.Client_LinksAdd_QuerySent %></p>
        <p><%= Resources.Resource.Client_LinksAdd_YourSiteURL %> <asp:Label ID="lblLinkURl" runat="server" /></p>
        <asp:LinkButton ID="lnkBack" runat="server" PostBackUrl="~/links.aspx" Text="<%$ Resources:Resource, Client_LinksAdd_BackToSections %>" />
    </asp:Panel>
</asp:Content>
