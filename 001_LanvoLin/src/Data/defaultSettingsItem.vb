' Holds one string key and string value, each starting as "" rather than Nothing, exposed through
' read/write properties that store values without any validation.
Namespace Data

    Public Class defaultSettingsItem
        Private _key As String = ""
        Private _value As String = ""

        Public Property Key() As String
            Get
                Return Me._key
            End Get
            Set(ByVal value As String)
                Me._key = value
            End Set
        End Property


        Public Property Value() As String
            Get
                Return Me._value
            End Get
            Set(ByVal value As String)
                Me._value = value
            End Set
        End Property

    End Class

End Namespace
