<%@ Page Language="C#" AutoEventWireup="false" Inherits="PaymentPaper, Part006" %>
<% var m = new LanvoLin.Modules.Payment.Bill2_PaymentModule { Param_PriceInBaseCurrency = (double)Order.Sum }; %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>Счёт на оплату</title></head>
<body>
    <table border="1" cellpadding="4" cellspacing="0">
        <tr><td>Банк получателя</td><td><%: m.BankName %>, БИК <%: m.BIK %>, корр. счёт <%: m.NostroAccount %></td></tr>
        <tr><td>Получатель</td><td><%: m.CompanyName %>, ИНН <%: m.INN %>, КПП <%: m.KPP %>, счёт <%: m.PayBill %></td></tr>
    </table>
    <h2>Счёт на оплату № <%= OrderId %> от <%= Order.OrderDate.ToString("dd.MM.yyyy") %></h2>
    <p>Поставщик: <%: m.CompanyName %>, <%: m.CompanyAddress %>, тел. <%: m.Phone %></p>
    <p>Покупатель: <%: Request["bill_CompanyName"] %>, ИНН <%: Request["bill_INN"] %></p>
    <p>Оплата заказа № <%= OrderId %></p>
    <p><b>Итого к оплате: <%= m.Total.ToString("N2") %> руб.</b><br />
        <%= m.IsNDSIncluded ? "В том числе НДС " + m.NDSRate + "%: " + m.NDS.ToString("N2") + " руб." : "Без НДС" %></p>
    <p>Руководитель ____________ <%: m.Director %> &nbsp; Бухгалтер ____________ <%: m.Accountant %> &nbsp; Менеджер ____________ <%: m.Manager %></p>
</body>
</html>
