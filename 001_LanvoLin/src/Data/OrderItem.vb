Namespace Data
''' <summary>
''' Plain holder for one order line. Every property stores and returns its value unchanged, with no
''' validation or defaults, and no totals are computed here.
''' </summary>
Public Class OrderItem
    Private _Id As Int32
    Private _Name As String
    ''' <summary>
    ''' ProductId is a String while Id is an Int32, so one cannot stand in for the other without
    ''' conversion.
    ''' </summary>
    Private _ProductId As String
    Private _Quantity As Int32
    Private _Price As Decimal
    Private _CurrencyCode As String
    ''' <summary>
    ''' Kept next to CurrencyCode as a separate value; nothing here converts Price with it.
    ''' </summary>
    Private _CurrencyValue As Decimal
    ''' <summary>
    ''' Discount is a Double, unlike the Decimal prices, so combining it with Price needs an
    ''' explicit conversion under Option Strict On.
    ''' </summary>
    Private _Discount As Double
    ''' <summary>
    ''' Nothing until assigned. The setter keeps the caller's list reference, so later changes to
    ''' that list show through this property.
    ''' </summary>
    Private _SelectedOptions As IList(Of EvaluatedCustomOptions)
    Private _ArtNo As String


    Public Property ArtNo() As String
        Get
            Return _ArtNo
        End Get
        Set(ByVal value As String)
            _ArtNo = value
        End Set
    End Property

    Public Property Id() As Int32
        Get
            Return _Id
        End Get
        Set(ByVal value As Int32)
            _Id = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property ProductId() As String
        Get
            Return _ProductId
        End Get
        Set(ByVal value As String)
            _ProductId = value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any Int32, including zero and negative values.
    ''' </summary>
    Public Property Quantity() As Int32
        Get
            Return _Quantity
        End Get
        Set(ByVal value As Int32)
            _Quantity = value
        End Set
    End Property

    Public Property Price() As Decimal
        Get
            Return _Price
        End Get
        Set(ByVal value As Decimal)
            _Price = value
        End Set
    End Property

    Public Property CurrencyCode() As String
        Get
            Return _CurrencyCode
        End Get
        Set(ByVal value As String)
            _CurrencyCode = value
        End Set
    End Property

    Public Property CurrencyValue() As Decimal
        Get
            Return _CurrencyValue
        End Get
        Set(ByVal value As Decimal)
            _CurrencyValue = value
        End Set
    End Property

    Public Property Discount() As Double
        Get
            Return _Discount
        End Get
        Set(value As Double)
            _Discount = value
        End Set
    End Property

    Public Property SelectedOptions() As IList(Of EvaluatedCustomOptions)
        Get
            Return _SelectedOptions
        End Get
        Set(ByVal value As IList(Of EvaluatedCustomOptions))
            _SelectedOptions = value
        End Set
    End Property

End Class
End Namespace
