' Supplies the figures and requisites for a bank payment bill. Company and bank details, the tax
' rate and the currency rate are read from payment settings stored under "payment_order". They are
' read afresh through GetSettings on every property access. The caller must set
' Param_PriceInBaseCurrency, Param_ShippingPrice and Param_DiscountPercent before reading any
' amount. Each amount divides by the configured rate to convert into the bill currency.
' PaymentPrice and Total are rounded to two decimals and NDS is taken from that rounded price,
' while the discount figures rebuild the pre-discount sum without rounding.
Imports Microsoft.VisualBasic
Namespace Modules.Payment
Public Class Bill2_PaymentModule


    ''' <summary>
    ''' Shared key that scopes every settings lookup made by this class.
    ''' </summary>
    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            Return "payment_order"
        End Get
    End Property

    Public ReadOnly Property CompanyName() As String
        Get
            Return GetSettings("company_name")
        End Get
    End Property

    Public ReadOnly Property CompanyAddress() As String
        Get
            Return GetSettings("company_address")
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

    Public ReadOnly Property Phone() As String
        Get
            Return GetSettings("phone")
        End Get
    End Property

    ''' <summary>
    ''' CBool converts the stored text, so "True", "False" or numeric text work, and any other text
    ''' throws InvalidCastException.
    ''' </summary>
    Public ReadOnly Property IsNDSIncluded() As Boolean
        Get
            Return CBool(GetSettings("is_nds_included"))
        End Get
    End Property

    Public ReadOnly Property NDSRate() As String
        Get
            Return GetSettings("nds_rate")
        End Get
    End Property

    Public ReadOnly Property Director() As String
        Get
            Return GetSettings("director")
        End Get
    End Property

    Public ReadOnly Property Accountant() As String
        Get
            Return GetSettings("accountant")
        End Get
    End Property

    Public ReadOnly Property Manager() As String
        Get
            Return GetSettings("manager")
        End Get
    End Property

    Public ReadOnly Property PaymentPrice() As Decimal
        Get
            ' Example: price 1000 with rate setting "2" gives 500.00. A rate of 0 makes the Double
            ' division infinite, and CDec then throws OverflowException.
            Return CDec(Math.Round(Me.Param_PriceInBaseCurrency / Me.CurrencyRate, 2))
        End Get
    End Property

    Public ReadOnly Property NDS() As Decimal
        Get
            ' NDSRate is read as a percentage of the rounded PaymentPrice: 500.00 / 100 * 18 =
            ' 90.00. NDSRate goes through culture-dependent CDbl, not ParseStrToDouble, so its
            ' decimal separator must match the current culture.
            Return CDec(Math.Round(CDbl(PaymentPrice / 100) * CDbl(Me.NDSRate), 2))
        End Get
    End Property

    Public ReadOnly Property CurrencyRate() As Double
        Get
            ' Parsed through ParseStrToDouble, so both "1,5" and "1.5" in the settings give 1.5.
            Return ParseStrToDouble(GetSettings("rate"))
        End Get
    End Property

    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            ' Same rounded amount as PaymentPrice, but as text with a dot as the decimal
            ' separator.
            Return PrepareFinalStringPaymentSum(Math.Round(Me.Param_PriceInBaseCurrency / Me.CurrencyRate, 2))
        End Get
    End Property

    Private Function ParseStrToDouble(ByVal strNum As String) As Double

        Dim fi As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("en-us")
        ' Commas become dots, then en-US parsing applies, so a comma is only ever read as a
        ' decimal point. "1,000.5" turns into "1.000.5" and fails to parse.
        Return Double.Parse(strNum.Replace(",", "."), fi.NumberFormat)

    End Function

    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String

        ' CType uses the current culture, which may yield "500,5"; the replace makes it "500.5".
        ' Trailing zeros are not kept, so 500.00 gives "500".
        Return CType(sum, String).Replace(",", ".")

    End Function

    Public ReadOnly Property DiscountRUR() As Decimal
        Get
            ' Rebuilds the discount from the already discounted goods sum. With total 1000,
            ' shipping 100, discount 10 and rate 1, this gives 10 * 900 / 90 = 100. A discount of
            ' 100 divides by zero.
            Return CDec(Me.Param_DiscountPercent * (Me.Param_PriceInBaseCurrency - Me.Param_ShippingPrice) / (100 - Me.Param_DiscountPercent) / Me.CurrencyRate)
        End Get
    End Property

    Public ReadOnly Property TotalWithoutDiscount() As Decimal
        Get
            ' Same example: 900 * 100 / 90 + 100 = 1100, i.e. the goods before the cut plus the
            ' undiscounted shipping. Unlike PaymentPrice, this is not rounded.
            Return CDec(((Me.Param_PriceInBaseCurrency - Me.Param_ShippingPrice) * 100 / (100 - Me.Param_DiscountPercent) + Me.Param_ShippingPrice) / Me.CurrencyRate)
        End Get
    End Property

    ''' <summary>
    ''' Total is the rounded PaymentPrice, which already includes shipping and the discount.
    ''' </summary>
    Public ReadOnly Property Total() As Decimal
        Get
            Return PaymentPrice
        End Get
    End Property

    Private _PriceInBaseCurrency As Double
    ''' <summary>
    ''' The discount formulas treat this as the final order sum, with shipping included and the
    ''' discount already applied.
    ''' </summary>
    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Return Me._PriceInBaseCurrency
        End Get
        Set(ByVal Value As Double)
            Me._PriceInBaseCurrency = Value
        End Set
    End Property

    Private _PaymentDescription As String

    Private _Param_ShippingPrice As Double
    Public Property Param_ShippingPrice() As Double
        Get
            Return Me._Param_ShippingPrice
        End Get
        Set(ByVal Value As Double)
            Me._Param_ShippingPrice = Value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for Param_DiscountPercent despite its different name.
    ''' </summary>
    Private _Param_OrderDiscount As Double
    ''' <summary>
    ''' Процентная величина скидки по заказу.
    ''' </summary>
    ''' <remarks>Для получения суммы скидки в виде денег используйте
    ''' <c>DiscountRUR</c></remarks>
    Public Property Param_DiscountPercent() As Double
        Get
            Return Me._Param_OrderDiscount
        End Get
        Set(ByVal Value As Double)
            Me._Param_OrderDiscount = Value
        End Set
    End Property


    ''' <summary>
    ''' Each call goes straight to Settings.ReadPaymentSettings under ModuleDBKey, so every property
    ''' read performs a new lookup.
    ''' </summary>
    Private Function GetSettings(ByVal keyStr As String) As String

        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)

    End Function
End Class
End Namespace
