' Builds an HTML form that posts a payment to the Authorize.Net gateway, choosing the test or live
' endpoint from settings. The amount is the base-currency price divided by a configured rate. A
' fingerprint over login, sequence, timestamp and amount is signed with the transaction key using
' HMAC-MD5. All gateway settings come from Settings.ReadPaymentSettings under the module key
' "authorize_net". Buyer data arrives through the Param_ properties, which callers must set before
' calling GetPaymentForm, and free-text buyer fields are HTML-encoded before they go into
' attribute values.
Imports System.Text
Imports System.Security.Cryptography

Namespace Modules.Payment


Public Class AuthorizeNet_PaymentModule

#Region " Fields & Properties "
    ''' <summary>
    ''' Settings key under which all of this module's values are stored; GetSettings passes it with
    ''' every lookup.
    ''' </summary>
    Public Shared ReadOnly Property ModuleDBKey() As String
        Get
            Return "authorize_net"
        End Get
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' Login and amount are read once into locals so that the values signed in the fingerprint and
    ''' the values posted in the hidden fields are identical.
    ''' </summary>
    Public Function GetPaymentForm() As String
        Dim LoginApi As String = Me.APILogin
        Dim Amount As String = Me.FinalPaymentPrice
        'Генерация уникального идентификатора платежа
        Dim rnd As New Random()
        ' The sequence is a random number from 0 to 999. The timestamp is Unix time in whole
        ' seconds. The fingerprint is HMAC-MD5 over login^sequence^timestamp^amount^ including the
        ' trailing caret, for example "mylogin^42^1000^33.33^", so the same sequence and timestamp
        ' must be posted below.
        Dim x_fp_sequence As Integer = rnd.Next(0, 1000)
        'Уникальный идентификатор транзакции
        Dim x_fp_timestamp As Integer = CInt((DateTime.UtcNow() - New DateTime(1970, 1, 1)).TotalSeconds)
        'Рассчет отпечатка
        Dim ftHash As String = Me.HMAC_MD5(Me.TransactionKey, LoginApi & "^" & x_fp_sequence & "^" & x_fp_timestamp & "^" & Amount & "^")

        Dim sN As New StringBuilder()
        With sN
            ' Test mode selects the test host instead of the secure host; CBool accepts
            ' "True"/"False" or numeric text and throws InvalidCastException on anything else.
            If Me.IsTestMode Then
                .Append("<form name='pay' action='https://test.authorize.net/gateway/transact.dll' method='post'>")
            Else
                .Append("<form name='pay' action='https://secure.authorize.net/gateway/transact.dll' method='post'>")
            End If
            ' Login and amount go in unencoded, exactly as they were signed into ftHash.
            .AppendFormat("<input type='hidden' name='x_login' value='{0}' />", LoginApi)
            .AppendFormat("<input type='hidden' name='x_amount' value='{0}' />", Amount)
            .AppendFormat("<input type='hidden' name='x_description' value='{0}' />", EncodeAttribute(Me.Param_Description))
            ' The invoice number is the local time formatted to the second, so two forms built
            ' within the same second share it.
            .AppendFormat("<input type='hidden' name='x_invoice_num' value='{0}' />", Date.Now.ToString("yyyyMMddHHmmss"))
            .AppendFormat("<input type='hidden' name='x_fp_sequence' value='{0}' />", x_fp_sequence)
            .AppendFormat("<input type='hidden' name='x_fp_timestamp' value='{0}' />", x_fp_timestamp)

            ' The fingerprint is always 32 lowercase hex characters, as produced by HMAC_MD5.
            .AppendFormat("<input type='hidden' name='x_fp_hash' value='{0}' />", ftHash)
            .Append("<input type='hidden' name='x_test_request' value='false' />") 'Для разработки
            .Append("<input type='hidden' name='x_show_form' value='PAYMENT_FORM' />")
            'Параметры покупателя
            .AppendFormat("<input type='hidden' name='x_first_name' value='{0}' />", EncodeAttribute(Me.Param_FirstName))
            .AppendFormat("<input type='hidden' name='x_last_name' value='{0}' />", EncodeAttribute(Me.Param_LastName))
            .AppendFormat("<input type='hidden' name='x_company' value='{0}' />", EncodeAttribute(Me.Param_Company))
            .AppendFormat("<input type='hidden' name='x_address' value='{0}' />", EncodeAttribute(Me.Param_Address))
            .AppendFormat("<input type='hidden' name='x_city' value='{0}' />", EncodeAttribute(Me.Param_City))
            .AppendFormat("<input type='hidden' name='x_zip' value='{0}' />", EncodeAttribute(Me.Param_Zip))
            .AppendFormat("<input type='hidden' name='x_country' value='{0}' />", EncodeAttribute(Me.Param_Country))
            .AppendFormat("<input type='hidden' name='x_phone' value='{0}' />", EncodeAttribute(Me.Param_Phone))
            .AppendFormat("<input type='hidden' name='x_fax' value='{0}' />", EncodeAttribute(Me.Param_Fax))
            .AppendFormat("<input type='hidden' name='x_email' value='{0}' />", EncodeAttribute(Me.Param_Email))
            .Append("</form>")
        End With
        Return sN.ToString
    End Function
    ''' <summary>
    ''' Escapes a value for the single-quoted attributes above: HtmlEncode handles &lt;, &gt;, &amp;
    ''' and double quotes, and the extra Replace makes sure apostrophes become &amp;#39; so a name
    ''' like O'Neil cannot close the attribute early. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function EncodeAttribute(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Return System.Web.HttpUtility.HtmlEncode(value).Replace("'", "&#39;")
    End Function
    ''' <summary>
    ''' Uses the ASCII bytes of Key as the HMAC-MD5 key and hashes the ASCII bytes of Value, so any
    ''' non-ASCII character turns into '?' before hashing. The 16-byte digest is written as
    ''' lowercase hex with each byte padded to two digits, for example 10 gives "a" and then "0a",
    ''' which always yields 32 characters.
    ''' </summary>
    Private Function HMAC_MD5(ByVal Key As String, ByVal Value As String) As String
        'Создаем объект шифрования HMAC и указываем ключ
        Dim TextKey() As Byte = (New System.Text.ASCIIEncoding).GetBytes(Key)
        Dim TextValue() As Byte = (New System.Text.ASCIIEncoding).GetBytes(Value)

        Dim encrObj As New System.Security.Cryptography.HMACMD5(TextKey)

        Dim hash() As Byte = encrObj.ComputeHash(TextValue)
        Dim sWord As String = ""

        'Отображаем результат в 16ом формате
        For Index As Integer = 0 To hash.Length - 1
            sWord &= hash(Index).ToString("x").PadLeft(2, "0"c)
        Next

        Return sWord
    End Function
#End Region


#Region " Additional "
    ''' <summary>
    ''' Converts the base-currency price with the configured rate and rounds to cents, for example
    ''' 1000 / 30 = 33.333... becomes 33.33 and is sent as "33.33".
    ''' </summary>
    Private ReadOnly Property FinalPaymentPrice() As String
        Get
            Return PrepareFinalStringPaymentSum(Math.Round(Me.Param_PriceInBaseCurrency / Me.CurrencyRate, 2))
        End Get
    End Property
    ''' <summary>
    ''' Convert.ToString follows the current culture, so under a comma-separator culture 33.33 comes
    ''' out as "33,33" and the Replace restores the dot. Whole amounts carry no decimals, for
    ''' example 50 gives "50".
    ''' </summary>
    Private Function PrepareFinalStringPaymentSum(ByVal sum As Double) As String
        Dim result As String = System.Convert.ToString(sum)
        result = result.Replace(",", ".")
        Return result
    End Function

    ''' <summary>
    ''' Parses a rate written with either a comma or a dot using US number rules, so "30,5" and
    ''' "30.5" both give 30.5. Null or empty text gives 0.
    ''' </summary>
    Private Function ParseStrToDouble(ByVal strNum As String) As Double
        Dim resultSum As Double = 0.0
        If Not String.IsNullOrEmpty(strNum) Then
            Dim cultureInfo As New System.Globalization.CultureInfo("en-us")
            resultSum = Double.Parse(strNum.Replace(",", "."), cultureInfo.NumberFormat)
        Else
            resultSum = 0.0
        End If
        Return resultSum
    End Function
#End Region

#Region " Readonly payment settings "
    Private ReadOnly Property APILogin() As String
        Get
            Return GetSettings("authorizenet_login")
        End Get
    End Property
    Private ReadOnly Property IsTestMode() As Boolean
        Get
            Return CBool(GetSettings("testmode"))
        End Get
    End Property
    Private ReadOnly Property TransactionKey() As String
        Get
            Return GetSettings("transaction_key")
        End Get
    End Property
    Private ReadOnly Property CurrencyRate() As Double
        Get
            ' This rate key is specific to this module; see ParseStrToDouble for the accepted
            ' formats.
            Return ParseStrToDouble(GetSettings("authorizenet_payment_cur_rate"))
        End Get
    End Property
#End Region

#Region " Params "
    Private _FirstName As String
    Public Property Param_FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal Value As String)
            _FirstName = Value
        End Set
    End Property

    Private _LastName As String
    Public Property Param_LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal Value As String)
            _LastName = Value
        End Set
    End Property

    Private _Company As String
    Public Property Param_Company() As String
        Get
            Return _Company
        End Get
        Set(ByVal Value As String)
            _Company = Value
        End Set
    End Property

    Private _Address As String
    Public Property Param_Address() As String
        Get
            Return _Address
        End Get
        Set(ByVal Value As String)
            _Address = Value
        End Set
    End Property

    Private _City As String
    Public Property Param_City() As String
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            _City = Value
        End Set
    End Property

    Private _State As String
    Public Property Param_State() As String
        Get
            Return _State
        End Get
        Set(ByVal Value As String)
            _State = Value
        End Set
    End Property

    Private _Zip As String
    Public Property Param_Zip() As String
        Get
            Return _Zip
        End Get
        Set(ByVal Value As String)
            _Zip = Value
        End Set
    End Property

    Private _Country As String
    Public Property Param_Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal Value As String)
            _Country = Value
        End Set
    End Property

    Private _Phone As String
    Public Property Param_Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal Value As String)
            _Phone = Value
        End Set
    End Property

    Private _Fax As String
    Public Property Param_Fax() As String
        Get
            Return _Fax
        End Get
        Set(ByVal Value As String)
            _Fax = Value
        End Set
    End Property

    Private _Description As String
    Public Property Param_Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Private _Email As String
    Public Property Param_Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal Value As String)
            _Email = Value
        End Set
    End Property

    Private _PriceInBaseCurrency As Double
    ''' <summary>
    ''' Price before conversion; FinalPaymentPrice divides it by CurrencyRate.
    ''' </summary>
    Public Property Param_PriceInBaseCurrency() As Double
        Get
            Return _PriceInBaseCurrency
        End Get
        Set(ByVal Value As Double)
            _PriceInBaseCurrency = Value
        End Set
    End Property

#End Region

#Region " Settings "
    ''' <summary>
    ''' Single point for reading settings: every private setting property passes ModuleDBKey
    ''' together with its own key name.
    ''' </summary>
    Private Function GetSettings(ByVal keyStr As String) As String
        Return Settings.ReadPaymentSettings(ModuleDBKey, keyStr)
    End Function
#End Region

End Class

End Namespace
