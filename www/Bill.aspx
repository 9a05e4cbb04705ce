<%@ Page Language="C#" AutoEventWireup="false" Inherits="PaymentPaper, Part006" %>
<% var m = new LanvoLin.Modules.Payment.Bill_PaymentModule { Param_PriceInBaseCurrency = (double)Order.Sum }; %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>Квитанция</title></head>
<body>
    <h2>Квитанция на оплату заказа № <%= OrderId %></h2>
    <table border="1" cellpadding="4" cellspacing="0">
        <tr><td>Получатель платежа</td><td><%: m.CompanyName %>, <%: m.CompanyAddress %></td></tr>
        <tr><td>ИНН / КПП получателя</td><td><%: m.INN %> / <%: m.KPP %></td></tr>
        <tr><td>Расчётный счёт</td><td><%: m.PayBill %></td></tr>
        <tr><td>Банк получателя</td><td><%: m.BankName %>, БИК <%: m.BIK %>, корр. счёт <%: m.NostroAccount %></td></tr>
        <tr><td>Плательщик</td><td><%: Order.BillingName %> <%: Request["bill_CompanyName"] %> <%: Request["bill_INN"] %></td></tr>
        <tr><td>Назначение платежа</td><td>Оплата заказа № <%= OrderId %></td></tr>
        <tr><td>Сумма</td><td><%= m.PaymentPrice.ToString("N2") %> руб.</td></tr>
    </table>
</body>
</html>
