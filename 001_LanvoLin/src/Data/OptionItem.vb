Namespace Data
''' <summary>
''' Marked serializable, so the null-field mask is serialized along with the other fields.
''' </summary>
<Serializable> _
Public Class OptionItem
    Private _Id As Int32
    Private _Title As String
    Private _PriceBC As Decimal
    Private _PriceType As OptionPriceType
    Private _SortOrder As Int32
    ''' <summary>
    ''' Bit mask of fields flagged as null. SetFieldToNull ORs OptionField values into it and IsNull
    ''' tests them; the property setters never touch it.
    ''' </summary>
    Private _NullFields As Int32

    Public Sub New(ByVal nullFields As Boolean)
        If nullFields Then
            ' Sets the lowest three bits (1, 2 and 4) at once.
            _NullFields = 7
        Else
            _NullFields = 0
        End If
    End Sub

    ''' <summary>
    ''' Leaves the mask at zero, so IsNull returns False for every field until SetFieldToNull is
    ''' called.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Property Id() As Int32
        Get
            Return _Id
        End Get
        Set(ByVal value As Int32)
            _Id = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    Public Property PriceBC() As Decimal
        Get
            Return _PriceBC
        End Get
        Set(ByVal value As Decimal)
            _PriceBC = value
        End Set
    End Property

    Public Property PriceType() As OptionPriceType
        Get
            Return _PriceType
        End Get
        Set(ByVal value As OptionPriceType)
            _PriceType = value
        End Set
    End Property

    Public Property SortOrder() As Int32
        Get
            Return _SortOrder
        End Get
        Set(ByVal value As Int32)
            _SortOrder = value
        End Set
    End Property

    ''' <summary>
    ''' Bits can only be added, so a repeated call changes nothing. Nothing here clears a flag, and
    ''' assigning the property does not clear it either.
    ''' </summary>
    Public Sub SetFieldToNull(ByVal field As OptionField)
        _NullFields = _NullFields Or field
    End Sub

    ''' <summary>
    ''' True when any bit of field is set in the mask. With a mask of 5, field 4 gives 4 &gt; 0
    ''' (True) and field 2 gives 0 (False).
    ''' </summary>
    Public Function IsNull(ByVal field As OptionField) As Boolean
        Return (_NullFields And field) > 0
    End Function
End Class
End Namespace
