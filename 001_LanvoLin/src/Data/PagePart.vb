' Holds one stored page fragment: a numeric Id, a Key, an InnerName, its text Content and two
' timestamps. Every value except Id can be changed through properties, while Id is fixed when the
' object is built.
Namespace Data
Public Class PagePart

#Region "Private Fields"
    Private _Id As Integer
    Private _Key As String
    Private _InnerName As String
    Private _Content As String
    Private _Added As DateTime
    Private _Modified As DateTime
#End Region

#Region "Public Fields"
    ''' <summary>
    ''' A new part starts with Id 0, empty Key and InnerName, the placeholder text "Empty page", and
    ''' both timestamps taken from the local clock at construction.
    ''' </summary>
    Public Sub New()
        _Id = 0
        _Key = ""
        _InnerName = ""
        _Content = "Empty page"
        _Added = Now
        _Modified = Now
    End Sub
    ''' <summary>
    ''' Uses the same defaults as the parameterless constructor, and is the only way to give Id a
    ''' non-zero value because the Id property has no setter.
    ''' </summary>
    Public Sub New(ByVal id As Integer)
        _Id = id
        _Key = ""
        _InnerName = ""
        _Content = "Empty page"
        _Added = Now
        _Modified = Now
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property Id() As Int32
        Get
            Return _Id
        End Get
    End Property
    Public Property Key() As String
        Get
            Return _Key
        End Get
        Set(ByVal Value As String)
            _Key = Value
        End Set
    End Property
    Public Property InnerName() As String
        Get
            Return _InnerName
        End Get
        Set(ByVal Value As String)
            _InnerName = Value
        End Set
    End Property
    Public Property Content() As String
        Get
            Return _Content
        End Get
        Set(ByVal Value As String)
            _Content = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing here updates Modified when Content or other values change, so callers that edit a
    ''' part must set it themselves.
    ''' </summary>
    Public Property Added() As DateTime
        Get
            Return _Added
        End Get
        Set(ByVal Value As DateTime)
            _Added = Value
        End Set
    End Property
    Public Property Modified() As DateTime
        Get
            Return _Modified
        End Get
        Set(ByVal Value As DateTime)
            _Modified = Value
        End Set
    End Property
#End Region

End Class
End Namespace
