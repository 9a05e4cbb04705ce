' Holds one viewed product's display data as a value type, so assigning or passing a record copies
' every field, and changing the copy leaves the original unchanged.
Imports Microsoft.VisualBasic

''' <summary>
''' A new record starts with Nothing strings, zero numbers and a ViewTime of DateTime.MinValue until
''' each is set.
''' </summary>
Public Structure RecentlyViewRecord
    ''' <summary>
    ''' Each backing field is Public and shares storage with its property, which adds no checks.
    ''' </summary>
    Public _productId As String
    Public Property ProductID As String
        Get
            Return _productId
        End Get
        Set(value As String)
            _productId = value
        End Set
    End Property

    Public _viewTime As DateTime
    Public Property ViewTime As DateTime
        Get
            Return _viewTime
        End Get
        Set(value As DateTime)
            _viewTime = value
        End Set
    End Property

    Public _imgPath As String
    Public Property ImgPath As String
        Get
            Return _imgPath
        End Get
        Set(value As String)
            _imgPath = value
        End Set
    End Property

    ''' <summary>
    ''' Price is Double, so arithmetic mixing it with the Single Discount widens Discount to Double.
    ''' </summary>
    Public _price As Double
    Public Property Price As Double
        Get
            Return _price
        End Get
        Set(value As Double)
            _price = value
        End Set
    End Property

    Public _name As String
    Public Property Name As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    Public _desc As String
    Public Property Desc As String
        Get
            Return _desc
        End Get
        Set(value As String)
            _desc = value
        End Set
    End Property

    ''' <summary>
    ''' No range check applies, so any Single, including negatives, is stored as given.
    ''' </summary>
    Public _discount As Single
    Public Property Discount As Single
        Get
            Return _discount
        End Get
        Set(value As Single)
            _discount = value
        End Set
    End Property

End Structure
