Imports System.Web

Namespace Data
''' <summary>
''' The constructor creates all three lists empty, so callers can add to them or iterate them
''' without null checks.
''' </summary>
<Serializable()> _
Public Class XMLSettingCollection
    Public Define As List(Of defaultSettingsItem)
    Public CMS As List(Of CMSSettingsItem)
    Public Design As List(Of DesignSettingsItem)
    Public Sub New()
        Define = New List(Of defaultSettingsItem)()
        CMS = New List(Of CMSSettingsItem)()
        Design = New List(Of DesignSettingsItem)()
    End Sub
End Class
End Namespace
