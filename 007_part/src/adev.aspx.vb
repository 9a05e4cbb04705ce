' Admin page whose only code applies the shop's culture setting.
Partial Public Class Admin_adev
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

End Class
