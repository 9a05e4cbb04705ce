' Holds one temporary cart line: a product id, a quantity and the chosen options packed into one
' string. All three are supplied together and can be changed later.
Namespace Data
Public Class CustomerTempShoppingCartItem
    ''' <summary>
    ''' There is no parameterless constructor, so every item must be created with all three values.
    ''' They are stored as given, with no check on quantity or on the options text.
    ''' </summary>
    Public Sub New(ByVal prodId As String, ByVal qty As Integer, ByVal selOpt As String)
        Me._ProductId = prodId
        Me._Quantity = qty
        Me._SelectedOptions = selOpt
    End Sub

    Private _ProductId As String
    Public Property ProductId() As String
        Get
            Return Me._ProductId
        End Get
        Set(ByVal Value As String)
            Me._ProductId = Value
        End Set
    End Property

    Private _Quantity As Integer
    Public Property Quantity() As Integer
        Get
            Return Me._Quantity
        End Get
        Set(ByVal Value As Integer)
            Me._Quantity = Value
        End Set
    End Property

    Private _SelectedOptions As String
    Public Property SelectedOptions() As String
        Get
            Return Me._SelectedOptions
        End Get
        Set(ByVal Value As String)
            Me._SelectedOptions = Value
        End Set
    End Property


End Class
End Namespace
