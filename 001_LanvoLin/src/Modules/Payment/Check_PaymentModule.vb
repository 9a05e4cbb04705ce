' Exposes company contact details, bank requisites and a converted payable amount for this payment
' method, all read from Settings.ReadPaymentSettings under the module key "check". It builds no
' form; callers read the properties and render them. The amount is Param_PriceInBaseCurrency
' divided by the "rate" setting and rounded to two places, and PaymentPrice returns it as a
' Decimal.
Namespace Modules.Payment

Public Class Check_PaymentModule

#Region " Fields & Properties "
    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            Return "check"
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Each of these properties calls GetSettings on every read and returns the stored string
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property CompanyName() As String
        Get
            Return GetSettings("company_name")
        End Get
    End Property

    Public ReadOnly Property CompanyAddress() As String
        Get
            Return GetSettings("address")
        End Get
    End Property
    Public ReadOnly Property Country() As String
        Get
            Return GetSettings("country")
        End Get
    End Property
    Public ReadOnly Property State() As String
        Get
            Return GetSettings("state")
        End Get
    End Property
    Public ReadOnly Property City() As String
        Get
            Return GetSettings("city")
        End Get
    End Property

    Public ReadOnly Property CompanyPhone() As String
        Get
            Return GetSettings("phone")
        End Get
    End Property

    Public ReadOnly Property InternationalPhone() As String
        Get
            Return GetSettings("international_phone")
        End Get
    End Property

    Public ReadOnly Property CompanyFax() As String
        Get
            Return GetSettings("fax")
        End Get
    End Property

    Public ReadOnly Property PayBill() As String
        Get
            Return GetSettings("pay_bill")
        End Get
    End Property

    Public ReadOnly Property BankName() As String
        Get
            Return GetSettings("bank_name")
        End Get
    End Property

    Public ReadOnly Property INN() As String
        Get
            Return GetSettings("inn")
        End Get
    End Property

    Public ReadOnly Property KPP() As String
        Get
            Return GetSettings("kpp")
        End Get
    End Property

    Public ReadOnly Property BIK() As String
        Get
            Return GetSettings("bik")
        End Get
    End Property

    Public ReadOnly Property NostroAccount() As String
        Get
            Return GetSettings("nostro_account")
        End Get
    End Property

#Region " Readonly payment settings "
    ''' <summary>
    ''' The "rate" setting must hold a number such as "30.5" or "30,5". This parser has no empty
    ''' check, so a missing value makes Replace throw and an empty one makes Parse throw.
    ''' </summary>
    Private ReadOnly Property CurrencyRate() As Double
        Get
            Return ParseStrToDouble(GetSettings("rate"))
        End Get
    End Property

    ''' <summary>
    ''' The string form of the converted amount, built with the same arithmetic as PaymentPrice.
    ''' </summary>
    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            Return PrepareFinalStringPaymentSum(Math.Round(Me.Param_PriceInBaseCurrency / Me.CurrencyRate, 2))
        End Get
    End Property

    ''' <summary>
    ''' The rounding happens on the Double before CDec converts it, for example a price of 1000 at
    ''' rate 40 gives 25 and at rate 30 gives 33.33.
    ''' </summary>
    Public ReadOnly Property PaymentPrice() As Decimal
        Get
            Return CDec(Math.Round(Me.Param_PriceInBaseCurrency / Me.CurrencyRate, 2))
        End Get
    End Property

    Private Function ParseStrToDouble(ByVal strNum As String) As Double
        Dim cultureInfo As New System.Globalization.CultureInfo("en-us")
        Dim resultSum As Double = Double.Parse(strNum.Replace(",", "."), cultureInfo.NumberFormat)
        Return resultSum
    End Function
    ''' <summary>
    ''' CStr follows the current culture, so a comma decimal separator is replaced with a dot, for
    ''' example "25,5" becomes "25.5".
    ''' </summary>
    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String

        Dim result As String = CStr(sum).Replace(",", ".")
        Return result
    End Function

#End Region

#Region " Params "

    Private _PriceInBaseCurrency As Double
    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Return _PriceInBaseCurrency
        End Get
        Set(ByVal Value As Double)
            _PriceInBaseCurrency = Value
        End Set
    End Property
    Private _PaymentDescription As String
#End Region

#Region " Settings "
    ''' <summary>
    ''' Every setting property goes through here with ModuleDBKey and its own key name.
    ''' </summary>
    Private Function GetSettings(ByVal keyStr As String) As String
        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
    End Function
#End Region

End Class

End Namespace
