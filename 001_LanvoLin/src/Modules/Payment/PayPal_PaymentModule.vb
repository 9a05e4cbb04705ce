Imports Microsoft.VisualBasic
Imports System.Globalization
Imports System.Text

Namespace Modules.Payment
Public Class PayPal_PaymentModule

    Public Shared ReadOnly Property ModuleName() As String
        Get
            Return "PaymentModule_PayPal"
        End Get
    End Property

    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            Return "pay_pal"
        End Get
    End Property

    Public Shared ReadOnly Property GetFaildUrl() As String
        Get
            Return "~/Default.aspx"
        End Get
    End Property


    Public Function GetPaymentForm() As String
        Dim builder As New StringBuilder
        With builder
            .Append("<form method='POST' name='pay' action='https://www.paypal.com/cgi-bin/webscr'>")
            .AppendFormat("<input type='hidden' name='cmd' value='{0}'>", Param_Command)
            .AppendFormat("<input type='hidden' name='business' value='{0}'>", Param_EmailID)
            .AppendFormat("<input type='hidden' name='currency_code' value='{0}'>", Param_CurrencyCode)
            .AppendFormat("<input type='hidden' name='item_name' value='Order #{0}'>", Param_OrderID)
            .AppendFormat("<input type='hidden' name='amount' value='{0}'>", FinalPaymentPrice)
            .AppendFormat("<input type='hidden' name='return' value='{0}'>", Param_PaymentSuccessURL)
            .Append("</form>")
        End With
        Return builder.ToString()
    End Function

#Region "Parameters"
    Private ReadOnly Property Param_EmailID() As String
        Get
            Return GetSettings("paypal_email_id")
        End Get
    End Property

    Private ReadOnly Property Param_PaymentSuccessURL() As String
        Get
            Return GetSettings("payment_success_url")
        End Get
    End Property

    Private ReadOnly Property Param_CurrencyRate() As Double
        Get
            Return ParseStrToDouble(GetSettings("payment_cur_rate"))
        End Get
    End Property

    Private ReadOnly Property Param_CurrencyCode() As String
        Get
            Return "USD"
        End Get
    End Property

    Private ReadOnly Property Param_Command() As String
        Get
            Return "_xclick"
        End Get
    End Property

    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            Return PrepareFinalStringPaymentSum(Math.Round(Param_PriceInBaseCurrency / Param_CurrencyRate, 2))
        End Get
    End Property
#End Region

    Private Function ParseStrToDouble(ByVal strNum As String) As Double
        Dim provider As CultureInfo = New CultureInfo("en-us")
        Dim resultFloat As Double = Double.Parse(strNum.Replace(",", "."), provider.NumberFormat)
        Return resultFloat
    End Function

    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
        Return CStr(sum).Replace(",", ".")
    End Function

    Private _Param_OrderID As String
    Public Property Param_OrderID() As String
        Get
            Return _Param_OrderID
        End Get
        Set(ByVal value As String)
            _Param_OrderID = value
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

#Region "Help Methods"
    Private Function GetSettings(ByVal keyStr As String) As String
        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
    End Function
#End Region

End Class

End Namespace
