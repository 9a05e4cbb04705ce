' Pairs a custom option with one of its options: both ids, both titles, the option's decimal price
' and that price's type.
Namespace Data
    Public Class EvaluatedCustomOptions
        Public Property CustomOptionId As Integer
        Public Property OptionId As Integer
        Public Property CustomOptionTitle As String
        Public Property OptionTitle As String
        Public Property OptionPriceBC As Decimal
        Public Property OptionPriceType As OptionPriceType

        Public Sub New()
        End Sub
    End Class
End Namespace
