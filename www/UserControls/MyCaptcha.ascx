<%@ Control Language="C#" AutoEventWireup="false" Inherits="MyCaptcha, Part010" %>
<asp:Image ID="imgCode" runat="server" AlternateText="" Width="130" Height="40" />
