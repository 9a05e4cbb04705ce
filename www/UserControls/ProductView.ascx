<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_ProductView, Part010" %>
<style type="text/css">
    .pvCell { display:inline-block; vertical-align:top; }
    .pvSku { width:100px; } .pvName { width:260px; } .pvPrice { width:160px; }
    .pvList { float:left; margin-right:10px; }
</style>
<asp:DataList ID="dlProducts" runat="server" RepeatDirection="Horizontal" ItemStyle-VerticalAlign="Top">
    <HeaderTemplate>
        <span class="pvCell pvSku"><%# Resources.Resource.Client_UserControls_ProductView_SKUCol %></span><span class="pvCell pvName"><%# Resources.Resource.Client_UserControls_ProductView_Name %></span><span class="pvCell pvPrice"><%# Resources.Resource.Client_UserControls_ProductView_Price %></span>
        <asp:PlaceHolder ID="phAmount" runat="server" Visible="<%# CanAddToCart %>"><span class="pvCell"><%# Resources.Resource.Client_UserControls_ProductView_Amount %></span></asp:PlaceHolder>
    </HeaderTemplate>
    <ItemTemplate>
        <%# RenderItem(Container.DataItem) %>
        <asp:PlaceHolder ID="phAdd" runat="server" Visible="<%# CanAddToCart %>">
            <span class="pvCell">
                <asp:TextBox ID="txtProductAmount" runat="server" Text="1" Columns="3" MaxLength="8" />
                <asp:LinkButton ID="lbAddProduct" runat="server" CausesValidation="false" CommandName="AddProduct" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Client_Catalog_PutIntoBasket %>" />
            </span>
        </asp:PlaceHolder>
    </ItemTemplate>
</asp:DataList>
