<%@ Page Language="C#" AutoEventWireup="false" Inherits="PaymentPaper, Part006" %>
<% var m = new LanvoLin.Modules.Payment.Check_PaymentModule { Param_PriceInBaseCurrency = (double)Order.Sum }; %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>Check</title></head>
<body>
    <h2>Оплата чеком: заказ № <%= OrderId %></h2>
    <p>Чек выписывается на имя: <b><%: m.CompanyName %></b></p>
    <p>Адрес: <%: m.CompanyAddress %>, <%: m.City %>, <%: m.State %>, <%: m.Country %><br />
        Тел. <%: m.CompanyPhone %>, <%: m.InternationalPhone %>, факс <%: m.CompanyFax %></p>
    <p>Банк: <%: m.BankName %>, БИК <%: m.BIK %>, корр. счёт <%: m.NostroAccount %>, счёт <%: m.PayBill %>, ИНН <%: m.INN %>, КПП <%: m.KPP %></p>
    <p>Плательщик: <%: Order.BillingName %></p>
    <p><b>Сумма: <%= m.PaymentPrice.ToString("N2") %></b></p>
</body>
</html>
