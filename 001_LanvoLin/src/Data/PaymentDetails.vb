' Holds a company name and an INN as two strings behind plain get/set properties with no checks,
' so either value may be Nothing or empty.
Namespace Data
    Public Class PaymentDetails

#Region " Private Fields "

        Private _CompanyName As String
        Private _INN As String

#End Region

#Region " Properties "

        Public Property CompanyName() As String
            Get
                Return _CompanyName
            End Get
            Set(value As String)
                _CompanyName = value
            End Set
        End Property

        Public Property INN() As String
            Get
                Return _INN
            End Get
            Set(value As String)
                _INN = value
            End Set
        End Property

#End Region

    End Class
End Namespace
