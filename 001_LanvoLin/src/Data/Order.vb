' Holds one customer order as plain properties: the ordered items, identifiers, shipping method
' and cost, status, payment data, currency, and separate shipping and billing contact fields. It
' has no behaviour of its own. Totals such as Sum are not derived from the items here, so whoever
' fills the object must set them.
Imports System.Web.Profile

Namespace Data
Public Class Order

    Public Property OrderedShoppingCartItems() As Generic.IList(Of OrderItem)
    Public Property CustomerID() As String
    Public Property ShippingMethodId() As Integer
    Public Property ShippingMethod() As String
    Public Property PaymentType() As String
    Public Property OrderStatusID() As Integer
    Public Property StatusName() As String
    Public Property AffiliateID() As Integer
    Public Property ShippingCost() As Decimal

    ''' <summary>
    ''' Held as Double while Sum and ShippingCost are Decimal, so combining them needs an explicit
    ''' conversion.
    ''' </summary>
    Public Property OrderDiscount() As Double

    Public Property CustomerIP() As String
    Public Property Sum() As Decimal
    Public Property OrderDate() As Date
    Public Property PaymentDate() As Date
    Public Property CustomerComment() As String
    Public Property CurrencyCode() As String
    Public Property CurrencyValue() As Double
    Public Property ShippingName() As String
    Public Property ShippingCountry() As String
    Public Property ShippingZone() As String
    Public Property ShippingCity() As String
    Public Property ShippingZip() As String
    Public Property ShippingAddress() As String
    Public Property ShippingEmail() As String
    Public Property ShippingTelephone() As String
    Public Property ShippingFax() As String
    Public Property BillingName() As String
    Public Property BillingCountry() As String
    Public Property BillingZone() As String
    Public Property BillingCity() As String
    Public Property BillingZip() As String
    Public Property BillingAddress() As String
    Public Property BillingEmail() As String
    Public Property BillingTelephone() As String
    Public Property BillingFax() As String
    Public Property PaymentDetails() As PaymentDetails
    Public Property OrderShoppingCart() As ShoppingCart
End Class
End Namespace
