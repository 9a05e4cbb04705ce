<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_RelatedProducts, Part010" %>
<asp:Repeater ID="rRelatedProducts" runat="server">
    <ItemTemplate><div class="pvCell related"><%# RenderProduct(Container.DataItem) %></div></ItemTemplate>
</asp:Repeater>
