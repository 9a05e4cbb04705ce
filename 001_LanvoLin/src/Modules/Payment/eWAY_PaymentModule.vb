' Builds an HTML form that posts an order to the eWAY hosted payment page. The hidden fields come
' from the Param_* properties the caller sets and from module settings stored under the "eway"
' key. A caller assigns the customer, invoice and price properties first, then calls
' GetPaymentForm. Settings are re-read through GetSettings every time a property needs them. The
' total is converted from the base currency with the configured rate and sent as whole cents.
Imports Microsoft.VisualBasic
Imports System.Text
Imports LanvoLin.Modules
Imports System.Globalization
Imports System.Web

Namespace Modules.Payment

Public Class eWAY_PaymentModule
    'Const
    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            ' Every GetSettings lookup passes this key, so all of this module's settings are read
            ' under it.
            Return "eway"
        End Get
    End Property
    'Public
    Public Function GetPaymentForm() As String
        ' The form holds only hidden inputs and no submit control, so the page that embeds this
        ' markup has to submit it. Each string value is attribute-encoded so that quotes or
        ' ampersands in customer data cannot break the markup.
        Dim sb As New StringBuilder()
        With sb
            .Append("<form name=""pay"" method=""post"" action=""https://www.eway.com.au/gateway/payment.asp"">")
            .AppendFormat("<input type=""hidden"" name=""ewayCustomerID"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(CustomerID))
            ' The amount is the integer cents string from FinalPaymentPrice, for example "12500"
            ' for 125.00.
            .AppendFormat("<input type=""hidden"" name=""ewayTotalAmount"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(FinalPaymentPrice))
            .AppendFormat("<input type=""hidden"" name=""ewayCustomerFirstName"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(Param_FirstName))
            .AppendFormat("<input type=""hidden"" name=""ewayCustomerLastName"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(Param_LastName))
            .AppendFormat("<input type=""hidden"" name=""ewayCustomerEmail"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(Param_Email))
            .AppendFormat("<input type=""hidden"" name=""ewayCustomerAddress"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(Param_Address))
            .AppendFormat("<input type=""hidden"" name=""ewayCustomerPostcode"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(Param_Zip))
            .AppendFormat("<input type=""hidden"" name=""ewayCustomerInvoiceDescription"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(Param_Description))
            .AppendFormat("<input type=""hidden"" name=""ewayCustomerInvoiceRef"" value=""{0}"" />", Param_Number)
            .AppendFormat("<input type=""hidden"" name=""ewayURL"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(ReturnURL))
            .AppendFormat("<input type=""hidden"" name=""ewaySiteTitle"" value=""{0}"" />", HttpUtility.HtmlAttributeEncode(Param_SiteTitle))
            .Append("</form>")

        End With
        Return sb.ToString
    End Function

    'Module settings
    'Defines
    Private ReadOnly Property CustomerID() As String
        Get
            Return GetSettings("customer_id")
        End Get
    End Property
    ''' <summary>
    ''' The "rate" setting is read and parsed on every access, so a missing or malformed value
    ''' raises from ParseStrToDouble while the amount is being computed.
    ''' </summary>
    Private ReadOnly Property CurrencyRate() As Double
        Get
            Return ParseStrToDouble(GetSettings("rate"))
        End Get
    End Property

    Private ReadOnly Property ReturnURL() As String
        Get
            Return GetSettings("return_url")
        End Get
    End Property

    ''' <summary>
    ''' Divides the base-currency price by the rate, rounds to two decimals, then scales to cents:
    ''' price 150 with rate "1.2" gives 125, then 12500, then "12500". CInt rounds to the nearest
    ''' integer rather than truncating, so a product such as 3.33 * 100 that lands a hair off 333
    ''' still yields 333. A rate of 0 makes the quotient infinite, and CInt then throws
    ''' OverflowException.
    ''' </summary>
    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            Return CStr(CInt(Math.Round(Param_PriceInBaseCurrency / CurrencyRate, 2) * 100))
        End Get
    End Property

    ''' <summary>
    ''' Accepts either a comma or a dot as the decimal mark by turning commas into dots before
    ''' parsing with en-US rules. "1,25" and "1.25" both give 1.25, while "1,000.50" becomes
    ''' "1.000.50" and throws FormatException. A null setting throws on Replace.
    ''' </summary>
    Private Function ParseStrToDouble(ByVal strNum As String) As Double
        Dim CurrentCulture As New CultureInfo("en-us")
        Dim OutNum As Double = Double.Parse(strNum.Replace(",", "."), CurrentCulture.NumberFormat)
        Return OutNum
    End Function

    'Params
    Private _FirstName As String, _LastName As String, _Address As String, _Zip As String, _Description As String, _Email As String, _PriceInBaseCurrency As Double
    Private _param_Number As Integer, _param_SiteTitle As String
    ''' <summary>
    ''' The Param_* properties are plain stores with no validation. Nothing reads them until
    ''' GetPaymentForm runs, so they must all be set before that call.
    ''' </summary>
    Public Property Param_Number() As Integer
        Get
            Return _param_Number
        End Get
        Set(ByVal value As Integer)
            _param_Number = value
        End Set
    End Property

    Public Property Param_SiteTitle() As String
        Get
            Return _param_SiteTitle
        End Get
        Set(ByVal value As String)
            _param_SiteTitle = value
        End Set
    End Property

    Public Property Param_FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal value As String)
            _FirstName = value
        End Set
    End Property

    Public Property Param_LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal value As String)
            _LastName = value
        End Set
    End Property

    Public Property Param_Address() As String
        Get
            Return _Address
        End Get
        Set(ByVal value As String)
            _Address = value
        End Set
    End Property

    Public Property Param_Zip() As String
        Get
            Return _Zip
        End Get
        Set(ByVal value As String)
            _Zip = value
        End Set
    End Property

    Public Property Param_Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property Param_Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property

    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Return _PriceInBaseCurrency
        End Get
        Set(ByVal value As Double)
            _PriceInBaseCurrency = value
        End Set
    End Property


    'Assistant functions
    Private Function GetSettings(ByVal keyStr As String) As String
        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
    End Function
End Class

End Namespace
