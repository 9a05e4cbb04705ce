Namespace Data
    Public Class CMSSettingsItem
        Public Property Key As String = ""
        Public Property Value As String = ""
    End Class
End Namespace
