' Holds five string settings for a design entry. The constructor sets each one to an empty string,
' so none starts as Nothing.
Namespace Data
    Public Class DesignSettingsItem
        Public Property Key As String
        Public Property Name As String
        Public Property publicName As String
        Public Property style As String
        Public Property folder As String

        Public Sub New()
            Me.Key = ""
            Me.Name = ""
            Me.publicName = ""
            Me.style = ""
            Me.folder = ""
        End Sub
    End Class
End Namespace
