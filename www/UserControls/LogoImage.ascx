<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_LogoImage, Part010" %>
<img src="<%= ImgSource %>" alt="<%= LanvoLin.Settings.GetLogoImageAlt %>" />
