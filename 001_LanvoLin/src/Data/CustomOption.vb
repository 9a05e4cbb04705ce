Namespace Data
<Serializable> _
Public Class CustomOption
    Private _Id As Int32
    Private _Title As String
    Private _InputType As CustomOptionInputType
    Private _IsRequired As Boolean
    Private _SortOrder As Int32
    Private _ProductId As String
    Private _Options As List(Of OptionItem)
    Private _NullFields As Int32

    Public Sub New(ByVal nullFields As Boolean)
        If nullFields Then
            _NullFields = 3
        Else
            _NullFields = 0
        End If
    End Sub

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

    Public Property InputType() As CustomOptionInputType
        Get
            Return _InputType
        End Get
        Set(ByVal value As CustomOptionInputType)
            _InputType = value
        End Set
    End Property

    Public Property IsRequired() As Boolean
        Get
            Return _IsRequired
        End Get
        Set(ByVal value As Boolean)
            _IsRequired = value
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

    Public Property ProductId() As String
        Get
            Return _ProductId
        End Get
        Set(ByVal value As String)
            _ProductId = value
        End Set
    End Property

    Public Property Options() As List(Of OptionItem)
        Get
            Return _Options
        End Get
        Set(ByVal value As List(Of OptionItem))
            _Options = value
        End Set
    End Property

    Public Sub SetFieldToNull(ByVal field As CustomOptionField)
        _NullFields = _NullFields Or field
    End Sub

    Public Function IsNull(ByVal field As CustomOptionField) As Boolean
        Return (_NullFields And field) > 0
    End Function
End Class
End Namespace
