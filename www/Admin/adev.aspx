<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Admin/MasterPageAdmin.master" Inherits="Admin_adev, Part007" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server" />
