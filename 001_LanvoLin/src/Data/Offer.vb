' Plain data record for one offer, holding its amount, price, unit and list id.
Namespace Data

    Public Class Offer

        Public Property Amount() As Integer
        Public Property OfferListId() As Integer
        Public Property Price() As Decimal
        Public Property Unit() As String

    End Class


End Namespace
