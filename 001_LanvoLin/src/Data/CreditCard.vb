' Holds one payment card's details as plain get/set properties, each backed by a private field. No
' property validates, trims or formats its value, so whatever a caller sets is returned unchanged.
Imports Microsoft.VisualBasic

Namespace Data
Public Class CreditCard

    Private _CardNumber As String
    ''' <summary>
    ''' Stored as an Integer, so a code with leading zeros such as 012 is kept as 12. Anything that
    ''' needs the digits as typed must pad them again.
    ''' </summary>
    Private _CSC As Integer
    Private _ExpirationMonth As Integer
    ''' <summary>
    ''' Neither month nor year is range-checked; for example, month 13 is stored as given.
    ''' </summary>
    Private _ExpirationYear As Integer
    Private _CardholderName As String
    Private _IdentityCardNumber As String

    Public Property IdentityCardNumber() As String
        Get
            Return _IdentityCardNumber
        End Get
        Set(ByVal value As String)
            _IdentityCardNumber = value
        End Set
    End Property

    Public Property CardNumber() As String
        Get
            Return _CardNumber
        End Get
        Set(ByVal value As String)
            _CardNumber = value
        End Set
    End Property

    Public Property CSC() As Integer
        Get
            Return _CSC
        End Get
        Set(ByVal value As Integer)
            _CSC = value
        End Set
    End Property

    Public Property ExpirationMonth() As Integer
        Get
            Return _ExpirationMonth
        End Get
        Set(ByVal value As Integer)
            _ExpirationMonth = value
        End Set
    End Property

    Public Property ExpirationYear() As Integer
        Get
            Return _ExpirationYear
        End Get
        Set(ByVal value As Integer)
            _ExpirationYear = value
        End Set
    End Property

    Public Property CardholderName() As String
        Get
            Return _CardholderName
        End Get
        Set(ByVal value As String)
            _CardholderName = value
        End Set
    End Property

End Class
End Namespace
