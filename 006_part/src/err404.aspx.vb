' Page whose only custom step is running the shared culture setup before initialization.
Imports System.Web.UI


Partial Public Class err404
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

End Class
