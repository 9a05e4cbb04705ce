' Builds an HTML form that posts a payment to the WebMoney merchant endpoint. The form carries the
' amount, the payee purse, a test or live mode flag, the payment number and an encoded
' description. Settings come from Settings.ReadPaymentSettings under "web_money". The price,
' number and description come from the Param_ properties, which must be set before calling
' GetPaymentForm. The amount is the base-currency price divided by a configured rate, where a rate
' of zero counts as 1.
Imports System.Text
Imports System.Security.Cryptography

Namespace Modules.Payment

Public Class WebMoney_PaymentModule

#Region " Fields & Properties "
    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            Return "web_money"
        End Get
    End Property
#End Region

#Region " Methods "
    Public Function GetPaymentForm() As String
        Dim sN As New StringBuilder()
        With sN
            .Append("<form name='pay' method='post' action='https://merchant.webmoney.ru/lmi/payment.asp'>")

            .AppendFormat("<input type='hidden' name='LMI_PAYMENT_AMOUNT' value='{0}' />", Me.FinalPaymentPrice)

            .AppendFormat("<input type='hidden' name='LMI_PAYEE_PURSE' value='{0}' />", Me.PayeePurse)

            ' LMI_MODE is 1 when the is_test_mode setting converts to True and 0 otherwise; CBool
            ' throws on text that is neither a boolean word nor a number.
            .AppendFormat("<input type='hidden' name='LMI_MODE' value='{0}' />", If(Me.IsTestMode, 1, 0))

            ' The payment number is posted as a plain integer, and an unset value posts 0.
            .AppendFormat("<input type='hidden' name='LMI_PAYMENT_NO' value='{0}' />", Me.Param_PaymentNumber)

            .AppendFormat("<input type='hidden' name='LMI_PAYMENT_DESC' value='{0}' />", EncodeAttribute(Me.Param_PaymentDescription))

            .Append("</form>")
        End With
        Return sN.ToString
    End Function
    ''' <summary>
    ''' Same attribute escaping as the Authorize.Net module: HTML-encode, then force apostrophes to
    ''' &amp;#39;. Nothing yields an empty string.
    ''' </summary>
    Private Shared Function EncodeAttribute(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Return System.Web.HttpUtility.HtmlEncode(value).Replace("'", "&#39;")
    End Function
#End Region

#Region " Additional "
    Private ReadOnly Property CurrencyRate() As Double
        Get
            ' A rate that parses to 0 falls back to 1, so the price is sent unconverted; for
            ' example, a price of 150 gives "150" with rate 0 and "60" with rate 2.5. The setting
            ' is parsed twice, and an empty or missing value throws in ParseStrToDouble before the
            ' fallback is reached.
            Return If(ParseStrToDouble(GetSettings("payment_amount_rate")) = 0, 1, ParseStrToDouble(GetSettings("payment_amount_rate")))
        End Get
    End Property

    Private ReadOnly Property PayeePurse() As String
        Get
            Return GetSettings("wallet_number")
        End Get
    End Property

    Private ReadOnly Property IsTestMode() As Boolean
        Get
            Return CBool(GetSettings("is_test_mode"))
        End Get
    End Property

    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            Return PrepareFinalStringPaymentSum(Math.Round(Me.Param_PriceInBaseCurrency / Me.CurrencyRate, 2))
        End Get
    End Property

    Private Function ParseStrToDouble(ByVal strNum As String) As Double
        Dim cultureInfo As New System.Globalization.CultureInfo("en-us")
        Dim resultSum As Double = Double.Parse(strNum.Replace(",", "."), cultureInfo.NumberFormat)
        Return resultSum
    End Function
    ''' <summary>
    ''' Replaces a culture-specific comma so that, for example, "60,5" is posted as "60.5".
    ''' </summary>
    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String

        Dim result As String = CStr(sum).Replace(",", ".")
        Return result
    End Function

#End Region

#Region " Params "
    Private _PaymentNumber As Integer
    Public Property Param_PaymentNumber() As Integer
        Get
            Return _PaymentNumber
        End Get
        Set(ByVal Value As Integer)
            _PaymentNumber = Value
        End Set
    End Property
    Private _PaymentDescription As String
    Public Property Param_PaymentDescription() As String
        Get
            Return _PaymentDescription
        End Get
        Set(ByVal Value As String)
            _PaymentDescription = Value
        End Set
    End Property

    Private _PriceInBaseCurrency As Double
    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Return _PriceInBaseCurrency
        End Get
        Set(ByVal Value As Double)
            _PriceInBaseCurrency = Value
        End Set
    End Property

#End Region

#Region " Settings "
    Private Function GetSettings(ByVal keyStr As String) As String
        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
    End Function
#End Region


End Class

End Namespace
