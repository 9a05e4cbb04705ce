<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_LiveinternetCounter_WebUserControl, Part010" %>
<img src="<%= ResolveUrl("counter.gif") %>" width="1" height="1" alt="" />
