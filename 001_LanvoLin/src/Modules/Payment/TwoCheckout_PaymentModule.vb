Namespace Modules.Payment
    ''' <summary>
    ''' Builds the hidden form named 'pay' that posts an order to the 2Checkout purchase page; set
    ''' the Param_ properties before calling GetPaymentForm.
    ''' </summary>
    Public Class TwoCheckout_PaymentModule

        Public Shared ReadOnly Property ModuleDBKey() As String
            Get
                Return "2checkout"
            End Get
        End Property

        Public Function GetPaymentForm() As String
            Dim sb As New System.Text.StringBuilder()
            With sb
                .Append("<form name=""pay"" method=""post"" action=""https://www.2checkout.com/checkout/purchase"">")
                .AppendFormat("<input type=""hidden"" name=""sid"" value=""{0}"" />", Encode(SellerID))
                .AppendFormat("<input type=""hidden"" name=""total"" value=""{0}"" />", FinalPaymentPrice)
                .AppendFormat("<input type=""hidden"" name=""cart_order_id"" value=""{0}"" />", Encode(Param_OrderID))
                .AppendFormat("<input type=""hidden"" name=""card_holder_name"" value=""{0}"" />", Encode(Param_Card_holder_name))
                .AppendFormat("<input type=""hidden"" name=""street_address"" value=""{0}"" />", Encode(Param_Street_address))
                .AppendFormat("<input type=""hidden"" name=""city"" value=""{0}"" />", Encode(Param_City))
                .AppendFormat("<input type=""hidden"" name=""zip"" value=""{0}"" />", Encode(Param_Zip))
                .AppendFormat("<input type=""hidden"" name=""country"" value=""{0}"" />", Encode(Param_Country))
                .AppendFormat("<input type=""hidden"" name=""email"" value=""{0}"" />", Encode(Param_Email))
                .AppendFormat("<input type=""hidden"" name=""phone"" value=""{0}"" />", Encode(Param_Phone))
                ' The admin page stores the demo flag as "Y" or "N".
                If GetSettings("2co_demo") = "Y" Then .Append("<input type=""hidden"" name=""demo"" value=""Y"" />")
                .Append("</form>")
            End With
            Return sb.ToString()
        End Function

        Private Shared Function Encode(ByVal value As String) As String
            Return System.Web.HttpUtility.HtmlAttributeEncode(value)
        End Function

        Private ReadOnly Property SellerID() As String
            Get
                Return GetSettings("2co_sid")
            End Get
        End Property

        Private ReadOnly Property CurrencyRate() As Double
            Get
                Return ParseStrToDouble(GetSettings("2co_payment_cur_rate"))
            End Get
        End Property

        Private ReadOnly Property FinalPaymentPrice() As String
            Get
                Return PrepareFinalStringPaymentSum(Math.Round(Param_PriceInBaseCurrency / CurrencyRate, 2))
            End Get
        End Property

        Private Function ParseStrToDouble(ByVal strNum As String) As Double
            If String.IsNullOrEmpty(strNum) Then Return 0
            Return Double.Parse(strNum.Replace(",", "."), New System.Globalization.CultureInfo("en-us").NumberFormat)
        End Function

        Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
            Return CStr(sum).Replace(",", ".")
        End Function

        Public Property Param_Card_holder_name As String
        Public Property Param_Street_address As String
        Public Property Param_City As String
        Public Property Param_Zip As String
        Public Property Param_Country As String
        Public Property Param_Email As String
        Public Property Param_Phone As String
        Public Property Param_OrderID As String
        Public Property Param_PriceInBaseCurrency As Double

        Private Function GetSettings(ByVal keyStr As String) As String
            Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
        End Function

    End Class
End Namespace
