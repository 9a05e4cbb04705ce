<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_SpecialOffers, Part007" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<%@ Register TagPrefix="lv" Namespace="LanvoLin.Controls" Assembly="LanvoLin" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <script type="text/javascript">
        function CreateHistory(n) { location.hash = 'page' + n; }
        function Tip(text) { var e = window.event; if (e) e.target.title = text; }
        function SelectRow() {
            var ids = [], c = document.querySelectorAll('input[data-id]');
            for (var i = 0; i < c.length; i++) if (c[i].checked) ids.push(c[i].getAttribute('data-id'));
            document.getElementById('SelectedIds').value = ids.join(' ');
        }
        Sys.Application.add_load(SelectRow);
    </script>
    <h1><%= Resources.Resource.Admin_SpecialOffers_SpecialOffers %></h1>
    <input type="hidden" id="SelectedIds" name="SelectedIds" value="" />
    <table><tr><td style="vertical-align:top; width:200px">
        <b><asp:Localize ID="Localize_Catalog" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Catalog %>" /></b>
        <asp:ImageButton ID="ibRecalculate" runat="server" ImageUrl="images/roundarrow.gif" onmouseout="this.src='images/roundarrow.gif';" />
        <lv:CommandTreeView ID="tree" runat="server" />
        <h3><asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_SpecialOffers_SpecialOffers %>" /></h3>
        <asp:Repeater ID="rSpecialOffers" runat="server">
            <HeaderTemplate><ul></HeaderTemplate>
            <ItemTemplate><li><a href='../Details.aspx?ProductID=<%# Eval("ID") %>'><%# Eval("Name") %></a></li></ItemTemplate>
            <FooterTemplate></ul></FooterTemplate>
        </asp:Repeater>
        <h3><asp:Localize ID="Localize2" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_BestSellers %>" /></h3>
        <asp:Repeater ID="rBestSellers" runat="server">
            <HeaderTemplate><ul></HeaderTemplate>
            <ItemTemplate><li><%# Eval("Name") %></li></ItemTemplate>
            <FooterTemplate></ul></FooterTemplate>
        </asp:Repeater>
    </td><td style="vertical-align:top">
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <p><asp:Label ID="lblCategoryName" runat="server" /> <asp:Label ID="lblCustomerName" runat="server" /></p>
            <asp:UpdatePanel ID="upCounts" runat="server" UpdateMode="Conditional">
                <ContentTemplate>
                    <asp:LinkButton ID="lbDeleteSelected" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_DeleteSelected %>" />
                    <ajax:ConfirmButtonExtender ID="ConfirmButtonExtender1" runat="server" TargetControlID="lbDeleteSelected" ConfirmText="<%$ Resources:Resource, Admin_Catalog_DeleteProductsFromSpecConfirm %>" />
                    | <%= Resources.Resource.Admin_Catalog_RecordsFound %> <asp:Label ID="lblFound" runat="server" />
                </ContentTemplate>
            </asp:UpdatePanel>
            <asp:UpdateProgress runat="server"><ProgressTemplate><asp:Localize ID="Localize_Admin_Catalog_PleaseWait" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_PleaseWait %>" /></ProgressTemplate></asp:UpdateProgress>
            <asp:Panel ID="filterPanel" runat="server" DefaultButton="btnFilter">
                <table>
                    <tr>
                        <td><%= Resources.Resource.Admin_Catalog_ItemsSelected %><br /><asp:DropDownList ID="ddSelect" runat="server">
                            <asp:ListItem Text="<%$ Resources:Resource, Admin_Catalog_Any %>" Value="0" />
                            <asp:ListItem Text="<%$ Resources:Resource, Admin_Catalog_Yes %>" Value="1" />
                            <asp:ListItem Text="<%$ Resources:Resource, Admin_Catalog_No %>" Value="2" />
                        </asp:DropDownList></td>
                        <td><%= Resources.Resource.Admin_Catalog_StockNumber %><br /><asp:TextBox ID="txtArtNo" runat="server" Columns="8" /></td>
                        <td><%= Resources.Resource.Admin_Catalog_Name %><br /><asp:TextBox ID="txtName" runat="server" /></td>
                        <td><%= Resources.Resource.Admin_Catalog_Price %><br /><asp:TextBox ID="txtPriceFrom" runat="server" Columns="5" /> - <asp:TextBox ID="txtPriceTo" runat="server" Columns="5" /></td>
                        <td><%= Resources.Resource.Admin_Catalog_Qty %><br /><asp:TextBox ID="txtQtyFrom" runat="server" Columns="4" /> - <asp:TextBox ID="txtQtyTo" runat="server" Columns="4" /></td>
                        <td><%= Resources.Resource.Admin_Catalog_Availability %><br /><asp:DropDownList ID="ddlEnabled" runat="server">
                            <asp:ListItem Text="<%$ Resources:Resource, Admin_Catalog_Any %>" Value="" />
                            <asp:ListItem Text="<%$ Resources:Resource, Admin_Catalog_Yes %>" Value="1" />
                            <asp:ListItem Text="<%$ Resources:Resource, Admin_Catalog_No %>" Value="0" />
                        </asp:DropDownList></td>
                        <td><%= Resources.Resource.Admin_Catalog_SortOrder %><br /><asp:TextBox ID="txtSortOrderFrom" runat="server" Columns="4" /> - <asp:TextBox ID="txtSortOrderTo" runat="server" Columns="4" /></td>
                        <td><%= Resources.Resource.Admin_Catalog_Modified %><br />
                            <asp:TextBox ID="txtDateFrom" runat="server" Columns="10" /><asp:Image ID="popupDateFrom" runat="server" ImageUrl="images/calendar.gif" />
                            <ajax:MaskedEditExtender ID="MaskedEditExtender1" runat="server" TargetControlID="txtDateFrom" Mask="99/99/9999" MaskType="Date" />
                            <ajax:CalendarExtender ID="CalendarExtender1" runat="server" TargetControlID="txtDateFrom" PopupButtonID="popupDateFrom" Format="dd.MM.yyyy" /> -
                            <asp:TextBox ID="txtDateTo" runat="server" Columns="10" /><asp:Image ID="popupDateTo" runat="server" ImageUrl="images/calendar.gif" />
                            <ajax:MaskedEditExtender ID="MaskedEditExtender2" runat="server" TargetControlID="txtDateTo" Mask="99/99/9999" MaskType="Date" />
                            <ajax:CalendarExtender ID="CalendarExtender2" runat="server" TargetControlID="txtDateTo" PopupButtonID="popupDateTo" Format="dd.MM.yyyy" /></td>
                        <td><asp:Button ID="btnFilter" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_Filter %>" />
                            <asp:Button ID="btnReset" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_Reset %>" /></td>
                    </tr>
                </table>
            </asp:Panel>
            <lv:SelnoviaGridView ID="grid" runat="server" AutoGenerateColumns="false" DataKeyNames="ID" AllowSorting="true">
                <Columns>
                    <asp:TemplateField>
                        <ItemTemplate><input type="checkbox" data-id='<%# Eval("ID") %>' onclick="SelectRow()" <%# (bool)Eval("IsSelected") ? "checked=\"checked\"" : "" %> /></ItemTemplate>
                    </asp:TemplateField>
                    <asp:BoundField DataField="Id" HeaderText="ID" ReadOnly="true" SortExpression="[Product].[ID]" />
                    <asp:TemplateField>
                        <HeaderTemplate><asp:LinkButton ID="lbSortArtNo" runat="server" CommandName="Sort" CommandArgument="ArtNo" Text="<%$ Resources:Resource, Admin_Catalog_StockNumber %>" /><asp:Image ID="arrowArtNo" runat="server" /></HeaderTemplate>
                        <ItemTemplate><%# Eval("ArtNo") %></ItemTemplate>
                        <EditItemTemplate><asp:TextBox ID="txtArtNo" runat="server" Columns="8" Text='<%# Bind("ArtNo") %>' /></EditItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField>
                        <HeaderTemplate><asp:LinkButton ID="lbSortName" runat="server" CommandName="Sort" CommandArgument="Name" Text="<%$ Resources:Resource, Admin_Catalog_Name %>" /><asp:Image ID="arrowName" runat="server" /></HeaderTemplate>
                        <ItemTemplate><%# Eval("Name") %></ItemTemplate>
                        <EditItemTemplate><asp:TextBox ID="txtName" runat="server" Text='<%# Bind("Name") %>' /></EditItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField>
                        <HeaderTemplate><asp:LinkButton ID="lbSortPrice" runat="server" CommandName="Sort" CommandArgument="Price" Text="<%$ Resources:Resource, Admin_Catalog_Price %>" /><asp:Image ID="arrowPrice" runat="server" /></HeaderTemplate>
                        <ItemTemplate><%# Eval("Price", "{0:0.00}") %></ItemTemplate>
                        <EditItemTemplate><asp:TextBox ID="txtPrice" runat="server" Columns="8" Text='<%# Bind("Price", "{0:0.00}") %>' /></EditItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField>
                        <HeaderTemplate><asp:LinkButton ID="lbSortAmount" runat="server" CommandName="Sort" CommandArgument="Amount" Text="<%$ Resources:Resource, Admin_Catalog_Qty %>" /><asp:Image ID="arrowAmount" runat="server" /></HeaderTemplate>
                        <ItemTemplate><%# Eval("Amount") %></ItemTemplate>
                        <EditItemTemplate><asp:TextBox ID="txtAmount" runat="server" Columns="5" Text='<%# Bind("Amount") %>' /></EditItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField>
                        <HeaderTemplate><asp:LinkButton ID="lbSortEnabled" runat="server" CommandName="Sort" CommandArgument="Enabled" Text="<%$ Resources:Resource, Admin_Catalog_Availability %>" /><asp:Image ID="arrowEnabled" runat="server" /></HeaderTemplate>
                        <ItemTemplate><asp:CheckBox ID="cbEnabled" runat="server" Enabled="false" Checked='<%# Eval("Enabled") %>' /></ItemTemplate>
                        <EditItemTemplate><asp:CheckBox ID="cbEnabled" runat="server" Checked='<%# Bind("Enabled") %>' /></EditItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField>
                        <HeaderTemplate><asp:LinkButton ID="lbSortSortOrder" runat="server" CommandName="Sort" CommandArgument="[Product].[SortOrder]" Text="<%$ Resources:Resource, Admin_Catalog_SortOrder %>" /><asp:Image ID="arrowSortOrder" runat="server" /></HeaderTemplate>
                        <ItemTemplate><%# Eval("SortOrder") %></ItemTemplate>
                        <EditItemTemplate><asp:TextBox ID="txtSortOrder" runat="server" Columns="4" Text='<%# Bind("SortOrder") %>' /></EditItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField>
                        <HeaderTemplate><asp:LinkButton ID="lbSortDateModified" runat="server" CommandName="Sort" CommandArgument="DateModified" Text="<%$ Resources:Resource, Admin_Catalog_Modified %>" /><asp:Image ID="arrowDateModified" runat="server" /></HeaderTemplate>
                        <ItemTemplate><%# Eval("DateModified", "{0:dd.MM.yyyy HH:mm}") %></ItemTemplate>
                    </asp:TemplateField>
                    <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" />
                </Columns>
                <EmptyDataTemplate><%= Resources.Resource.Admin_Catalog_NoRecords %></EmptyDataTemplate>
            </lv:SelnoviaGridView>
            <p>
                <%= Resources.Resource.Admin_Catalog_ResultPerPage %>
                <asp:DropDownList ID="ddRowsPerPage" runat="server" AutoPostBack="true">
                    <asp:ListItem Text="10" Value="10" /><asp:ListItem Text="20" Value="20" /><asp:ListItem Text="50" Value="50" /><asp:ListItem Text="100" Value="100" />
                </asp:DropDownList>
                <lv:PageNumberer ID="pageNumberer" runat="server" OnSelectedPageChanged="pn_SelectedPageChanged" />
                <asp:Panel ID="goToPage" runat="server" DefaultButton="btnGo">
                    <%= Resources.Resource.Admin_Catalog_PageNum %> <asp:TextBox ID="txtPageNum" runat="server" Columns="3" />
                    <asp:Button ID="btnGo" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_GO %>" />
                </asp:Panel>
            </p>
            <asp:Label ID="lblError" runat="server" CssClass="err" />
        </ContentTemplate>
    </asp:UpdatePanel>
    </td></tr></table>
</asp:Content>
