' Reports whether online trial mode is on, from the IsOnlineTrial configuration setting.
Imports System.Web


Public Class OnLineTrial

    Public Shared Function isTrialEnabled() As Boolean
        Return CBool(Core.SettingProvider.GetConfigSettingValue("IsOnlineTrial"))
    End Function

End Class
