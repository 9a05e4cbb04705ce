' Plain data record for a product, with no behaviour of its own. It holds identifiers, display
' text, pricing and shipping values, flags, a sort position and the product's offers.
Imports System.Collections.Generic

Namespace Data

    Public Class Product

        Public Property ArtNo() As String
        Public Property PageMeta As MetaInfo

        Public Property IsSpecialOffer() As Boolean

        Public Property Id() As String
        Public Property ParentCategory() As String
        Public Property Name() As String
        Public Property Photo() As String
        Public Property Ratio() As Double
        Public Property Discount() As Double
        Public Property ShippingPrice() As Decimal
        Public Property Weight() As Double
        Public Property Size() As String
        Public Property IsFreeShipping() As Boolean
        Public Property ItemsSold() As Integer
        Public Property BriefDescription() As String
        Public Property Description() As String
        Public Property Enabled() As Boolean
        Public Property ShowRating() As Boolean
        Public Property EnabledRating() As Boolean
        Public Property SortOrder() As Integer
        ''' <summary>
        ''' This property has no initializer, so it stays Nothing until a caller assigns a list, and
        ''' code reading it must check for that first.
        ''' </summary>
        Public Property Offers() As List(Of Offer)

    End Class

End Namespace
