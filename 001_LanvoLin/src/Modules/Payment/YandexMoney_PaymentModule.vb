' Builds an HTML form that posts a payment to the Yandex.Money endpoint, filling hidden fields
' from settings stored under this module's key. Each private property reads one setting through
' GetSettings, which pairs the fixed module key with a setting name. The sum is computed on
' demand: the base-currency price is divided by the stored rate, rounded to two places and written
' with a dot. Param_PriceInBaseCurrency should be set before GetPaymentForm runs, as it otherwise
' stays at zero.
Imports LanvoLin.Modules.Payment
Imports System.Text

Namespace Modules.Payment
Public Class YandexMoney_PaymentModule
    #Region "Public properties"

    ''' <summary>
    ''' Fixed key that scopes every setting lookup in GetSettings to this module.
    ''' </summary>
    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            Return "yandex_money"
        End Get
    End Property

    Private _PriceInBaseCurrency As Double
    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Return _PriceInBaseCurrency
        End Get
        Set(ByVal value As Double)
            _PriceInBaseCurrency = value
        End Set
    End Property

    #End Region

    ''' <summary>
    ''' Reads every setting afresh on each call, and throws if the rate setting is empty or zero.
    ''' </summary>
    Public Function GetPaymentForm() As String

        Dim htmlCode As New StringBuilder()

        With htmlCode
            .Append("<form name='pay' action='http://money.yandex.ru/eshop.xml' method='post'>")
            .AppendFormat("<INPUT type='hidden' value='{0}' name='shopId' />", Me.ShopID)
            .AppendFormat("<INPUT type='hidden' value='{0}' name='scid' />", Me.SCID)
            .AppendFormat("<INPUT type='hidden' value='{0}' name='BankId' />", Me.BankId)
            .AppendFormat("<INPUT type='hidden' value='{0}' name='CustomerNumber' />", Me.CustomeNumber)
            .AppendFormat("<INPUT type='hidden' value='{0}' name='method_id' />", Me.MethodID)
            .AppendFormat("<INPUT type='hidden' value='{0}' name='Sum' />", Me.FinalPaymentPrice)
            .Append("</form>")
        End With

        Return htmlCode.ToString
    End Function

    Private ReadOnly Property FinalPaymentPrice As String
        Get
            Dim rate As Double = Me.CurrencyRate
            ' An empty or missing rate also arrives here as 0, because ParseStrToDouble returns 0
            ' for it, so this check stops a division by zero.
            If rate = 0 Then
                Throw New System.InvalidOperationException("The currency rate setting is empty or zero.")
            End If
            ' Example: price 1000 and rate 30 give 33.333…, rounded to 33.33.
            Return PrepareFinalStringPaymentSum(Math.Round(Param_PriceInBaseCurrency / rate, 2))
        End Get
    End Property

    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
        Dim paymentSumStr As String = Convert.ToString(sum)
        ' Convert.ToString follows the current culture, so "33,33" becomes "33.33" for the posted
        ' Sum.
        paymentSumStr = paymentSumStr.Replace(",", ".")

        Return paymentSumStr
    End Function

    Private Function ParseStrToDouble(ByVal strNum As String) As Double
        Dim result As Double = 0

        If Not String.IsNullOrEmpty(strNum) Then
            Dim f As New System.Globalization.CultureInfo("en-us")
            ' Commas become dots before parsing with en-US rules, so "30,5" and "30.5" both yield
            ' 30.5.
            result = Double.Parse(strNum.Replace(",", "."), f.NumberFormat)
        Else
            result = 0
        End If

        Return result
    End Function

    Private ReadOnly Property ShopID() As String
        Get
            Return Me.GetSettings("shop_id")
        End Get
    End Property

    Private ReadOnly Property SCID() As String
        Get
            Return Me.GetSettings("scid")
        End Get
    End Property

    Private ReadOnly Property BankId() As String
        Get
            Return Me.GetSettings("bank_id")
        End Get
    End Property

    Private ReadOnly Property CustomeNumber() As String
        Get
            Return Me.GetSettings("customer_number")
        End Get
    End Property

    Private ReadOnly Property MethodID() As String
        Get
            Return Me.GetSettings("method_id")
        End Get
    End Property

    Private ReadOnly Property CurrencyRate() As Double
        Get
            Return ParseStrToDouble(Me.GetSettings("rate"))
        End Get
    End Property

    Private Function GetSettings(ByVal keyStr As String) As String
        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
    End Function
End Class
End Namespace
