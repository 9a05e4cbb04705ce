' Builds an HTML form that posts a single-item order to the Google Checkout merchant form
' endpoint. The caller sets Param_Name, Param_Description and Param_PriceInBaseCurrency, then
' calls GetPaymentForm. The merchant id and exchange rate are read from the payment settings
' stored under ModuleDBKey each time those properties are evaluated. The price is divided by the
' configured rate, rounded, and sent in USD, with shipping and tax fixed at zero.
Imports Microsoft.VisualBasic
Imports System.Text
Imports System.Globalization
Imports System.Web

Namespace Modules.Payment
    Public Class GoogleCheckout_PaymentModule
        Public Shared ReadOnly Property ModuleDBKey() As String
            Get
                Return "google_checkout"
            End Get
        End Property

        ''' <summary>
        ''' Get GoogleCheckout payment form
        ''' </summary>
        ''' <remarks>base currency (RUR, UAH, USD, EUR) is always USD</remarks>
        Public Function GetPaymentForm() As String
            Dim sb As New System.Text.StringBuilder()
            With sb
                ' Name and description go through HtmlEncode, so quotes or angle brackets in them
                ' cannot break out of the value attribute.
                .AppendFormat("<form name=""pay"" method=""POST"" action = ""https://checkout.google.com/api/checkout/v2/checkoutForm/Merchant/{0}"" accept-charset=""utf-8"">", MerchantID)
                .AppendFormat("<input type=""hidden"" name=""item_name_1"" value=""{0}""/>", HttpUtility.HtmlEncode(Param_Name))
                .AppendFormat("<input type=""hidden"" name=""item_description_1"" value=""{0}""/>", HttpUtility.HtmlEncode(Param_Description))
                .AppendFormat("<input type=""hidden"" name=""item_quantity_1"" value=""1""/>")
                ' Evaluating FinalPaymentPrice reads the rate setting; for example, a base price
                ' of 3000 with rate 30 gives "100".
                .AppendFormat("<input type=""hidden"" name=""item_price_1"" value=""{0}""/>", FinalPaymentPrice)
                .AppendFormat("<input type=""hidden"" name=""item_currency_1"" value=""USD""/>")
                .AppendFormat("<input type=""hidden"" name=""ship_method_name_1"" value=""Shipping""/>")
                .AppendFormat("<input type=""hidden"" name=""ship_method_price_1"" value=""0""/>")
                .AppendFormat("<input type=""hidden"" name=""ship_method_currency_1"" value=""USD""/>")
                .AppendFormat("<input type=""hidden"" name=""tax_rate"" value=""0""/>")
                .AppendFormat("<input type=""hidden"" name=""tax_us_state"" value=""NY""/>")
                ' The empty _charset_ field is filled in by the browser with the encoding it used
                ' to submit the form.
                .AppendFormat("<input type=""hidden"" name=""_charset_""/>")
                .Append("</form>")
            End With
            Return sb.ToString()
        End Function

        Private ReadOnly Property MerchantID() As String
            Get
                Return GetSettings("merchant_id")
            End Get
        End Property

        Private ReadOnly Property CurrencyRate() As Double
            Get
                ' A comma in the stored setting is treated as a decimal point, so both "28,5" and
                ' "28.5" give 28.5. A non-numeric value makes Double.Parse throw.
                Return ParseStrToDouble(GetSettings("rate"))
            End Get
        End Property

        Private ReadOnly Property FinalPaymentPrice() As String
            Get
                ' Divides before rounding to two decimals; for example, 1000 at rate 3 gives
                ' 333.33.
                Return PrepareFinalStringPaymentSum(Math.Round(Param_PriceInBaseCurrency / CurrencyRate, 2))
            End Get
        End Property

        Private Function ParseStrToDouble(ByVal strNum As String) As Double
            Dim culture As New CultureInfo("en-us")
            ' Fixing the en-US culture makes parsing independent of the server's regional
            ' settings.
            Return Double.Parse(strNum.Replace(",", "."), culture.NumberFormat)
        End Function

        Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
            ' CStr uses the current culture, so a comma decimal separator is swapped for a point;
            ' for example, 12,5 becomes "12.5".
            Return CStr(sum).Replace(",", ".")
        End Function

        Private _PriceInBaseCurrency As Double
        Private _PaymentDescription As String
        Private _param_ItemName1 As String

        Public Property Param_Name() As String
            Get
                Return _param_ItemName1
            End Get
            Set(ByVal value As String)
                _param_ItemName1 = value
            End Set
        End Property

        Public Property Param_Description() As String
            Get
                Return _PaymentDescription
            End Get
            Set(ByVal value As String)
                _PaymentDescription = value
            End Set
        End Property

        ''' <summary>
        ''' Suppose we'll use RUR only
        ''' </summary>
        Public Property Param_PriceInBaseCurrency() As Double
            Get
                Return _PriceInBaseCurrency
            End Get
            Set(ByVal value As Double)
                _PriceInBaseCurrency = value
            End Set
        End Property

        Private Function GetSettings(ByVal keyStr As String) As String
            ' Settings are looked up by the pair of this module's key and the setting name.
            Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
        End Function


    End Class
End Namespace
