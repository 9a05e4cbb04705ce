Imports System.Text

Imports System.Security.Cryptography
Imports System.Web.HttpContext


Namespace Modules.Payment
''' <summary>
''' Produces an HTML form that posts an order to the Assist card gateway. Callers set the Param_
''' properties first, then call GetPaymentForm. Module settings are fetched through GetSettings
''' under the "assist" key on every property access.
''' </summary>
Public Class Assist_PaymentModule

    Public Sub New()
    End Sub


    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            ' Key passed to Settings.ReadPaymentSettings, so every setting of this module is
            ' looked up under "assist".
            Return "assist"
        End Get
    End Property


    Public Function GetPaymentForm() As String
        Dim sb As New StringBuilder

        With sb
            ' test_mode selects the test host, and the same flag also adds the DemoResult field
            ' near the end of the form.
            If IsTestMode Then
                .Append("<FORM name='pay' ACTION=""https://test.assist.ru/shops/cardpayment.cfm"" METHOD=""POST"" >")
            Else
                .Append("<FORM name='pay' ACTION=""https://secure.assist.ru/shops/cardpayment.cfm"" METHOD=""POST"" >")
            End If
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Shop_IDP"" VALUE=""{0}"">", ShopIDP)
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Order_IDP"" VALUE=""{0}"">", Param_OrderIDP)
            ' Comes from FinalPaymentPrice: the price converted by the configured rate and written
            ' with a dot as the decimal mark.
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Subtotal_P"" VALUE=""{0}"">", FinalPaymentPrice)
            ' The Boolean delay setting is sent as 1 or 0.
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Delay"" VALUE=""{0}"">", If(Delay, 1, 0))
            .Append("<INPUT TYPE=""HIDDEN"" NAME=""Language"" VALUE=""0"">")
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""URL_RETURN_OK"" VALUE=""{0}"">", SuccessURL)
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""URL_RETURN_NO"" VALUE=""{0}"">", FailedURL)
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Currency"" VALUE=""{0}"">", Currency)
            ' Customer fields are HTML-encoded, so a quote or angle bracket in a name or address
            ' cannot end the VALUE attribute early.
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""LastName"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_LastName))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""FirstName"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_FirstName))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Email"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_Email))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Comment"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_Comment))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Address"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_Address))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Phone"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_Phone))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Country"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_Country))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""State"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_State))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""City"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_City))
            .AppendFormat("<INPUT TYPE=""HIDDEN"" NAME=""Zip"" VALUE=""{0}"">", System.Web.HttpUtility.HtmlEncode(Param_Zip))

            ' Fixed payment-method flags: card, EPort and AssistIDCC are set to 1, and WebMoney,
            ' PayCash and Beeline are set to 0.
            .Append("<INPUT TYPE=""HIDDEN"" NAME=""CardPayment"" VALUE=""1"">")
            .Append("<INPUT TYPE=""HIDDEN"" NAME=""WebMoneyPayment"" VALUE=""0"">")
            .Append("<INPUT TYPE=""HIDDEN"" NAME=""PayCashPayment"" VALUE=""0"">")
            .Append("<INPUT TYPE=""HIDDEN"" NAME=""EPortPayment"" VALUE=""1"">")
            .Append("<INPUT TYPE=""HIDDEN"" NAME=""EPBeelinePayment"" VALUE=""0"">")
            .Append("<INPUT TYPE=""HIDDEN"" NAME=""AssistIDCCPayment"" VALUE=""1"">")
            If IsTestMode Then
                ' Emitted only in test mode, always with the same fixed value.
                .Append("<INPUT TYPE=""HIDDEN"" NAME=""DemoResult"" VALUE=""AS000"">")
            End If
            ' The markup contains no submit button; the form carries the name 'pay' so that it can
            ' be referenced.
            .Append("</form>")
        End With


        Return sb.ToString()

    End Function

    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            ' Divides the base-currency price by the rate and rounds to two places. For example,
            ' 1000 / 30 = 33.333… rounds to 33.33 and is sent as "33.33". A missing rate parses to
            ' 0, so the division yields Infinity rather than throwing.
            Return PrepareFinalStringPaymentSum(Math.Round(Param_PriceInBaseCurrency / CurrencyRate, 2))
        End Get
    End Property

    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
        ' Convert.ToString uses the current culture, so under a comma-decimal culture 34.02
        ' becomes "34,02" and the Replace turns it back into "34.02". Trailing zeros are not
        ' padded, so 34.1 stays "34.1".
        Dim s As String = Convert.ToString(sum)

        'string must be formatted as "34.02", so lest change delimiter


        s = s.Replace(",", ".")

        Return s
    End Function
    ''' <summary>
    ''' Accepts either decimal mark: commas become dots, then the text is parsed with en-US rules.
    ''' "30,5" and "30.5" both give 30.5, Nothing or an empty string gives 0, and unparsable text
    ''' such as "1,000.5" (which becomes "1.000.5") throws FormatException.
    ''' </summary>
    Private Function ParseStrToDouble(ByVal strNum As String) As Double
        Dim result As Double = 0
        If Not String.IsNullOrEmpty(strNum) Then

            Dim culture As System.Globalization.CultureInfo
            culture = New System.Globalization.CultureInfo("en-us")
            result = Double.Parse(strNum.Replace(",", "."), culture.NumberFormat)
        Else
            result = 0

        End If
        Return result
    End Function


#Region "Settings"

    Private ReadOnly Property ShopIDP() As String
        Get
            Return GetSettings("shop_idp")
        End Get
    End Property

    ''' <summary>
    ''' The setting text is converted implicitly to Boolean. "True", "False" and numeric text work;
    ''' other text throws InvalidCastException.
    ''' </summary>
    Private ReadOnly Property Delay() As Boolean
        Get
            Return GetSettings("delay")
        End Get
    End Property

    ''' <summary>
    ''' Uses the same implicit String-to-Boolean conversion as Delay. It is read twice per
    ''' GetPaymentForm call.
    ''' </summary>
    Private ReadOnly Property IsTestMode() As Boolean
        Get
            Return GetSettings("test_mode")
        End Get
    End Property

    ''' <summary>
    ''' Sent unchanged as the Currency field. Note that the amount itself is converted only by rate,
    ''' not by this code.
    ''' </summary>
    Public ReadOnly Property Currency() As String
        Get
            Return GetSettings("currency")
        End Get
    End Property


    Private ReadOnly Property CurrencyRate() As Double
        Get
            ' The rate is stored as text and parsed with either decimal mark; an empty value gives
            ' 0.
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
#End Region

#Region "Params"
    ''' <summary>
    ''' These backing fields are filled by the caller before GetPaymentForm and are read only while
    ''' the form is built.
    ''' </summary>
    Private _FirstName As String
    Private _LastName As String
    Private _Address As String
    Private _City As String
    Private _State As String
    Private _Zip As String
    Private _Country As String
    Private _Phone As String
    Private _Email As String
    Private _Param_OrderIDP As String
    Private _Param_Comment As String
    ''' <summary>
    ''' Price in the shop's base currency. FinalPaymentPrice divides it by CurrencyRate to get the
    ''' submitted amount.
    ''' </summary>
    Private _Param_PriceInBaseCurrency As Double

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

    Public Property Param_City() As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            _City = value
        End Set
    End Property

    Public Property Param_State() As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            _State = value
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

    Public Property Param_Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            _Country = value
        End Set
    End Property

    Public Property Param_Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal value As String)
            _Phone = value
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

    Public Property Param_OrderIDP() As String
        Get
            Return _Param_OrderIDP
        End Get
        Set(ByVal value As String)
            _Param_OrderIDP = value
        End Set
    End Property

    Public Property Param_Comment() As String
        Get
            Return _Param_Comment
        End Get
        Set(ByVal value As String)
            _Param_Comment = value
        End Set
    End Property


    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Return _Param_PriceInBaseCurrency
        End Get
        Set(ByVal value As Double)
            _Param_PriceInBaseCurrency = value
        End Set
    End Property


#End Region

#Region "Functions"


    Private Function GetSettings(ByVal keyStr As String) As String
        ' Each call reads the stored value again; nothing is cached in this class.
        Dim result As String = Settings.ReadPaymentSettings(ModuleDBKey, keyStr)


        Return result

    End Function

#End Region

End Class
End Namespace
