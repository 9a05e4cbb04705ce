' Admin about page that only applies the shared culture setup.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports LanvoLin.Catalog
Imports LanvoLin.Security

Partial Class Admin_about
    Inherits Page

    Public Sub New()
    End Sub

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

End Class
