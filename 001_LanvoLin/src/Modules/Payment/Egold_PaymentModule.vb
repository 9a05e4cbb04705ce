Imports System.Web
Imports System.Text
Imports System.Globalization

Namespace Modules.Payment
Public Class Egold_PaymentModule

#Region "Ctor"

#End Region

#Region "Methods"

        ''' <summary>
        ''' Each setting property makes its own database read, so building the form makes one query
        ''' per setting used. Values are inserted into the markup exactly as returned.
        ''' </summary>
        Public Function GetPaymentForm() As String
            Dim sb As New StringBuilder()

            With sb
                .Append("<form name=""pay"" action=""https://www.e-gold.com/sci_asp/payments.asp"" method=""POST"">")
                .AppendFormat("<input type=""hidden"" name=""PAYEE_ACCOUNT"" value=""{0}"">", PayeeAccount)
                .AppendFormat("<input type=""hidden"" name=""PAYEE_NAME"" value=""{0}"">", CompanyName)
                .AppendFormat("<input type=""hidden"" name=""PAYMENT_AMOUNT"" value=""{0}"">", FinalPaymentPrice)
                .AppendFormat("<input type=""hidden"" name=""PAYMENT_ID"" value=""{0}"">", Param_PaymentId)
                .Append("<input type=""hidden"" name=""PAYMENT_UNITS"" value=""1"">")
                .Append("<input type=""hidden"" name=""PAYMENT_METAL_ID"" value=""0"">")
                .Append("<input type=""hidden"" name=""NOPAYMENT_URL_METHOD"" value=""LINK"">")
                .Append("<input type=""hidden"" name=""PAYMENT_URL_METHOD"" value=""LINK"">")
                .Append("<input type=""hidden"" name=""BAGGAGE_FIELDS"" value=""CUSTOMERID"">")
                .Append("<input type=""hidden"" name=""CUSTOMERID"" value=""0"">")
                .Append("<input type=""hidden"" name=""SUGGESTED_MEMO"" value='Thanks for paying with e-gold!'>")
                .AppendFormat("<input type=""hidden"" name=""STATUS_URL"" value=""mailto:{0}"">", StatusEmail)
                .AppendFormat("<input type=""hidden"" name=""NOPAYMENT_URL"" value=""{0}"">", SuccessURL)
                .AppendFormat("<input type=""hidden"" name=""PAYMENT_URL"" value=""{0}"">", FailedURL)
            End With
            Return sb.ToString()
        End Function

#End Region

#Region "Properties"

        ''' <summary>
        ''' Every setting lookup for this module uses this key, so it has to match the module's
        ''' string ID in the settings tables.
        ''' </summary>
        Public Shared ReadOnly Property ModuleDBKey() As String
            Get
                Return "e_gold"
            End Get
        End Property

        Private ReadOnly Property FinalPaymentPrice() As String
            Get
                ' Converts the base-currency price at the stored rate and rounds to 2 places, e.g.
                ' 100 / 30 = 3.333… gives 3.33. An empty rate reads as 0, and dividing a Double by
                ' 0 gives Infinity or NaN instead of throwing.
                Return PrepareFinalStringPaymentSum(Math.Round(Param_PriceInBaseCurrency / CurrencyRate, 2))
            End Get
        End Property

        Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
            ' Convert.ToString uses the current culture, so 3.33 can come out as "3,33". Swapping
            ' the comma makes the amount always use a dot. The default format adds no grouping
            ' separators.
            Dim finalSumStr As String = Convert.ToString(sum)
            finalSumStr = finalSumStr.Replace(",", ".")
            Return finalSumStr
        End Function

        Private Function ParseStrToDouble(ByVal strNum As String) As Double
            ' ParseStrToDouble("0.95") ==> 0.95d
            '   --- OR -- -
            ' ParseStrToDouble("0,95") ==> 0.95d

            Dim _OutNumberDouble As Double = 0D

            If Not String.IsNullOrEmpty(strNum) Then
                Dim _enUSCulture As New CultureInfo("en-us")
                ' Commas become dots before parsing with en-US rules, so "0.95" and "0,95" both
                ' give 0.95. A value with a grouping comma, such as "1,000.5", becomes "1.000.5"
                ' and throws FormatException.
                _OutNumberDouble = Double.Parse(strNum.Replace(",", "."), _enUSCulture.NumberFormat)
            Else
                _OutNumberDouble = 0D
            End If

            Return _OutNumberDouble
        End Function

        Private ReadOnly Property PayeeAccount() As String
            Get
                Return GetSettings("payee_account")
            End Get
        End Property

        Private ReadOnly Property CompanyName()
            Get
                Return GetSettings("company_name")
            End Get
        End Property

        Private ReadOnly Property StatusEmail()
            Get
                Return GetSettings("status_email")
            End Get
        End Property

        Private ReadOnly Property CurrencyRate() As Double
            Get
                Return ParseStrToDouble(GetSettings("rate"))
            End Get
        End Property

        Private ReadOnly Property SuccessURL() As String
            Get
                Return GetSettings("success_url")
            End Get
        End Property

        Private ReadOnly Property FailedURL() As String
            Get
                Return GetSettings("failed_url")
            End Get
        End Property

        ''' <summary>
        ''' The backing field is Object, but the property reads and writes it as a String.
        ''' </summary>
        Private _param_PaymentId As Object
        Public Property Param_PaymentId() As String
            Get
                Return _param_PaymentId
            End Get
            Set(ByVal value As String)
                _param_PaymentId = value
            End Set
        End Property

        Private _Param_PriceInBaseCurrency As Double
        Public Property Param_PriceInBaseCurrency() As Double
            Get
                Return _Param_PriceInBaseCurrency
            End Get
            Set(ByVal value As Double)
                _Param_PriceInBaseCurrency = value
            End Set
        End Property

        ''' <summary>
        ''' This is not cached. It returns "" when the read fails, and Nothing when no row matches.
        ''' </summary>
        Private Function GetSettings(ByVal keyStr As String) As String
            Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
        End Function

#End Region

    End Class
End Namespace
