' Supplies bank-transfer payment details and converts a price from the base currency into the
' payment currency. The details include the company, bank, tax codes, account and exchange rate.
' Each property reads its value through GetSettings, which uses the fixed module key "bank_order",
' so every access reads the stored setting again. A caller sets Param_PriceInBaseCurrency first,
' then reads PaymentPrice or FinalPaymentPrice, which divide that price by the parsed rate and
' round to two places.
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Web.HttpContext
Namespace Modules.Payment
Public Class Bill_PaymentModule

#Region "Global Members"

    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            Return "bank_order"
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

    ''' <summary>
    ''' Unlike CurrencyRate, this property converts the setting string implicitly through Visual
    ''' Basic, which reads it using the current culture's number format.
    ''' </summary>
    Public ReadOnly Property CurRate() As Double
        Get
            Return GetSettings("rate")
        End Get
    End Property

    Private ReadOnly Property CurrencyRate() As Double
        Get
            Return ParseStrToDouble(GetSettings("rate"))
        End Get
    End Property

    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            ' With a price of 1000 and a stored rate of "75,5", the rate parses to 75.5. The
            ' division gives 13.2450…, which rounds to 13.25 and is returned as "13.25".
            Return PrepareFinalStringPaymentSum(Math.Round(Param_PriceInBaseCurrency / CurrencyRate, 2))
        End Get
    End Property

    Public ReadOnly Property PaymentPrice() As Decimal
        Get
            ' The math matches FinalPaymentPrice but returns a Decimal. A zero rate gives
            ' infinity, which fails on conversion to Decimal.
            Return Math.Round(Param_PriceInBaseCurrency / CurrencyRate, 2)
        End Get
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Конвертация строки в double число. В строке сепаратор должен быть точка!!!
    ''' </summary>
    ''' <param name="strNum"> Строка с числом</param>
    ''' <returns>Число в double формате</returns>
    Private Function ParseStrToDouble(ByVal strNum As String) As Double
        ' Commas become dots before an en-US parse, so both "75.5" and "75,5" read as 75.5. A
        ' value like "1,075.5" becomes "1.075.5" and throws a FormatException.
        Dim cultInfo As New CultureInfo("en-us")
        Return Double.Parse(strNum.Replace(",", "."), cultInfo.NumberFormat)
    End Function

    ''' <summary>
    ''' Конвертация double числа в строку для vsPayment. В строке сепаратор должен быть точка!!!
    ''' </summary>
    ''' <param name="sum">Числовое значение</param>
    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
        ' CStr formats with the current culture, so under a comma culture 13.25 becomes "13,25"
        ' and the Replace turns it back into "13.25".
        Return CStr(sum).Replace(",", ".")
    End Function

#End Region

#Region "URL Generation"

    ''' <summary>
    ''' Defaults to 0 until set, and a price of 0 converts to 0 at any nonzero rate.
    ''' </summary>
    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Return _PriceInBaseCurrency
        End Get
        Set(ByVal value As Double)
            _PriceInBaseCurrency = value
        End Set
    End Property

    Private _PriceInBaseCurrency As Double
    Private _PaymentDescription As String
#End Region
    

    ''' <summary>
    ''' Nothing is cached here; each property access triggers another call to
    ''' Settings.ReadPaymentSettings.
    ''' </summary>
    Private Function GetSettings(ByVal keyStr As String) As String
        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
    End Function

End Class
End Namespace
