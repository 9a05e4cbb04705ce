<%@ Page Language="C#" AutoEventWireup="false" Inherits="err" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Ошибка</title></head>
<body>
    <form id="form1" runat="server">
        <h1>Магазин временно недоступен</h1>
        <div id="dvErr" runat="server"></div>
    </form>
</body>
</html>
