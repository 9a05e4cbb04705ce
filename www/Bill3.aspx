<%@ Page Language="C#" AutoEventWireup="false" Inherits="PaymentPaper, Part006" %>
<% var m = new LanvoLin.Modules.Payment.Bill3_PaymentModule { Param_PriceInBaseCurrency = (double)Order.Sum }; %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>Счёт</title></head>
<body>
    <table border="1" cellpadding="4" cellspacing="0">
        <tr><td>Банк получателя</td><td><%: m.BankName %>, БИК <%: m.BIK %>, корр. счёт <%: m.NostroAccount %></td></tr>
        <tr><td>Получатель</td><td><%: m.CompanyName %>, ИНН <%: m.INN %>, КПП <%: m.KPP %>, счёт <%: m.PayBill %></td></tr>
    </table>
    <h2>Счёт № <%= OrderId %> от <%= Order.OrderDate.ToString("dd.MM.yyyy") %></h2>
    <p>Поставщик: <%: m.CompanyName %>, <%: m.CompanyAddress %>, тел. <%: m.Phone %></p>
    <p>Покупатель: <%: Request["bill3_CompanyName"] %>, ИНН <%: Request["bill3_INN"] %></p>
    <p>Оплата заказа № <%= OrderId %></p>
    <p><b>Итого к оплате: <%= m.PaymentPrice.ToString("N2") %> руб.</b><br />
        <%= m.IsNDSIncluded ? "В том числе НДС " + m.NDSRate + "%" : "Без НДС" %></p>
    <p>Руководитель ____________ <%: m.Manager %> &nbsp; Бухгалтер ____________ <%: m.Accountant %></p>
</body>
</html>
