' Exposes invoice details (company, bank, tax identifiers, signatories, VAT options, currency
' rate) read from payment settings, and computes payable amounts from order values the caller
' supplies. Each settings-backed property calls Settings.ReadPaymentSettings through GetSettings
' on every access, so nothing is cached. Callers must set Param_PriceInBaseCurrency,
' Param_ShippingPrice and Param_OrderDiscount before reading PaymentPrice, Total or
' OrderDiscountInBaseCurrency, which derive from them. Conversion divides the base-currency price
' by the stored rate and rounds to two decimals.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.HttpContext
Imports System.Globalization
Imports System.Math

Namespace Modules.Payment
Public Class Bill3_PaymentModule

    ''' <summary>
    ''' Passed as the first argument of every settings lookup, so all properties read from this one
    ''' settings group.
    ''' </summary>
    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            ModuleDBKey = "payment_order2"
        End Get
    End Property


    Public ReadOnly Property CompanyName() As String
        Get
            CompanyName = GetSettings("company_name")
        End Get
    End Property

    Public ReadOnly Property CompanyAddress() As String
        Get
            CompanyAddress = GetSettings("company_address")
        End Get
    End Property
    Public ReadOnly Property PayBill() As String
        Get
            PayBill = GetSettings("pay_bill")
            Return PayBill
        End Get
    End Property

    Public ReadOnly Property BankName() As String
        Get
            BankName = GetSettings("bank_name")
            Return BankName
        End Get
    End Property
    Public ReadOnly Property INN() As String
        Get
            INN = GetSettings("inn")
        End Get
    End Property
    Public ReadOnly Property KPP() As String
        Get
            KPP = GetSettings("kpp")
        End Get
    End Property
    Public ReadOnly Property BIK() As String
        Get
            BIK = GetSettings("bik")
        End Get
    End Property
    Public ReadOnly Property NostroAccount() As String
        Get
            NostroAccount = GetSettings("nostro_account")
        End Get
    End Property
    Public ReadOnly Property Phone() As String
        Get
            Phone = GetSettings("phone")
        End Get
    End Property
    Public ReadOnly Property IsNDSIncluded() As Boolean
        Get
            ' CBool accepts boolean or numeric text; any other stored value throws
            ' InvalidCastException.
            IsNDSIncluded = CBool(GetSettings("is_nds_included"))
        End Get
    End Property


    Public ReadOnly Property NDSRate() As String
        Get
            NDSRate = GetSettings("nds_rate")
        End Get
    End Property
    Public ReadOnly Property CurRate() As Double
        Get
            ' CDbl parses with the current culture, unlike CurrencyRate, so the two can return
            ' different numbers for the same stored text.
            CurRate = CDbl(GetSettings("rate"))
        End Get
    End Property


    Public ReadOnly Property Manager() As String
        Get
            Manager = GetSettings("rucovoditel_name")
        End Get
    End Property
    Public ReadOnly Property Accountant() As String
        Get
            Accountant = GetSettings("buhgalter_name")
        End Get
    End Property
    ''' <summary>
    ''' Used by both conversion properties; the comma-to-period normalisation makes "75,5" and
    ''' "75.5" both give 75.5.
    ''' </summary>
    Private ReadOnly Property CurrencyRate As Double
        Get
            CurrencyRate = ParseStrToDouble(GetSettings("rate"))
        End Get
    End Property


    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            Dim Sum As Double
            ' Example: price 1500 at rate 75 gives 20. A rate of 0 gives Infinity rather than an
            ' exception, because this is Double division.
            Sum = Param_PriceInBaseCurrency / CurrencyRate
            Sum = Round(Sum, 2)
            ' Yields the same value as PaymentPrice, but as text.
            FinalPaymentPrice = PrepareFinalStringPaymentSum(Sum)
        End Get
    End Property
    Public ReadOnly Property PaymentPrice() As Decimal
        Get
            Dim Sum As Double
            Sum = Param_PriceInBaseCurrency / CurrencyRate
            Sum = Round(Sum, 2)
            Return CDec(Sum)
        End Get
    End Property
    Private Function ParseStrToDouble(ByVal strNum As String) As Double

        Dim cultureInfo As New System.Globalization.CultureInfo("en-us")
        Dim DblNum As Double
        ' Empty or non-numeric text throws FormatException here.
        DblNum = Double.Parse(strNum.Replace(",", "."), cultureInfo.NumberFormat)

        Return DblNum

    End Function

    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
        ' CStr formats with the current culture; replacing a comma decimal separator keeps the
        ' result period-based, e.g. "20,5" becomes "20.5".
        Return CStr(sum).Replace(",", ".")
    End Function

    Public ReadOnly Property OrderDiscountInBaseCurrency() As Double
        Get
            ' Example: Total 1100 and price 1000 give a discount of 100.
            OrderDiscountInBaseCurrency = Total - Param_PriceInBaseCurrency
        End Get
    End Property

    Public ReadOnly Property Total() As Double
        Get
            Dim val1, val2 As Double
            ' Undoes a percentage discount applied to goods only: shipping is removed, the rest is
            ' scaled back up, then shipping is re-added. Example: price 1000, shipping 100,
            ' discount 10 gives 900*100/90 = 1000, so Total is 1100. A discount of 100 divides by
            ' zero and yields Infinity or NaN.
            val1 = ((Param_PriceInBaseCurrency - Param_ShippingPrice) * 100 / (100 - Param_OrderDiscount))
            val2 = val1 + Param_ShippingPrice
            Total = Math.Round(val2, 2)
        End Get
    End Property

    ''' <summary>
    ''' Total treats this as the discounted goods price plus shipping.
    ''' </summary>
    Private _PriceInBaseCurrency As Double
    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Param_PriceInBaseCurrency = _PriceInBaseCurrency
        End Get
        Set(ByVal value As Double)
            _PriceInBaseCurrency = value
        End Set
    End Property

    Private _PaymentDescription As String

    Private _Param_ShippingPrice As Double
    Public Property Param_ShippingPrice() As Double
        Get
            Param_ShippingPrice = _Param_ShippingPrice
        End Get
        Set(ByVal value As Double)
            _Param_ShippingPrice = value
        End Set
    End Property

    Private _Param_OrderDiscount As Double
    ''' <summary>
    ''' A percentage, so 10 means 10 percent.
    ''' </summary>
    Public Property Param_OrderDiscount() As Double
        Get
            Param_OrderDiscount = _Param_OrderDiscount
        End Get
        Set(ByVal value As Double)
            _Param_OrderDiscount = value
        End Set
    End Property


    ''' <summary>
    ''' Every settings-backed property reads through here, always under ModuleDBKey.
    ''' </summary>
    Private Function GetSettings(ByVal keyStr As String) As String
        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
    End Function


End Class
End Namespace
