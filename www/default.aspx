<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/MasterPage.master" Inherits="_Default, Part006" %>

<%@ Register Src="~/UserControls/ProductView.ascx" TagName="ProductView" TagPrefix="uc1" %>
<asp:Content ID="Content1" ContentPlaceHolderID="cphMain" runat="server">
    <h1><%= AuxHeader %></h1><%= Text %>
    <asp:Panel runat="server" ID="pnlSpecOffer">
        <h1 style="background:url('<%=GetTemplateResource("specialoffers.jpg") %>') no-repeat left top; height:112px; width:741px;">
            <img alt="" style="float:left" src="<%=ResolveUrl("~/images/picture.gif") %>" />
            <div style="padding-left:37px; padding-bottom:20px; text-align:right;">
                <p style="color:#ffffff; font-weight:bold; margin:20px 66px 0px 0px;">
                    <%=Resources.Resource.Client_SpecialOffers%>
                </p>
                <p style="color:#ffffff; font-weight:normal;">
                    <%=Resources.Resource.Client_Default_SpecialOffersDescription%>
                </p>
        </h1>
        <uc1:ProductView ID="vProducts" runat="server" />
    </asp:Panel>
    
    <asp:Panel ID="pnlChangeView" runat="server" CssClass="TemplatesDiv" Style="display:none">
            <div class="TemplatesDiv-Content">
                <asp:ImageButton ID="ibTiles" runat="server" name="ibTiles"
                    ToolTip="<%$ Resources:Resource, Admin_Product_TilesView%>"
                    AlternateText="<%$ Resources:Resource, Admin_Product_TilesView%>">                            
                </asp:ImageButton><br />
                <asp:ImageButton ID="ibList" runat="server" name="ibList"
                    ToolTip="<%$ Resources:Resource, Admin_Product_ListView%>"
                    AlternateText="<%$ Resources:Resource, Admin_Product_ListView%>">                            
                </asp:ImageButton><br />
                <asp:ImageButton ID="ibTable" runat="server" name="ibTable"
                    ToolTip="<%$ Resources:Resource, Admin_Product_TableView%>"
                    AlternateText="<%$ Resources:Resource, Admin_Product_TableView%>">                            
                </asp:ImageButton><br /> 
            </div>
    </asp:Panel>

    <div id="RightContent">
        <asp:Label ID="Message" runat="server" Visible="False"></asp:Label>
    </div>
</asp:Content>
