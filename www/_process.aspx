<%@ Page Language="C#" AutoEventWireup="false" Inherits="_process, Part003" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title></title></head>
<body onload="document.forms['pay'].submit();">
    <%= Session["SubmitPaymentForm"] %>
    <input type="button" value="<%: string.IsNullOrEmpty((string)Session["SubmitPaymentFormButtonName"]) ? Resources.Resource.Client_OrderConfirmation_GoToProcessing : (string)Session["SubmitPaymentFormButtonName"] %>" onclick="document.forms['pay'].submit();" />
</body>
</html>
