' Stands in for the outside visitor counter (an external statistics service): shows a 1x1 placeholder image while Session("UseLiveCounter") is set.
Public Class UserControls_LiveinternetCounter_WebUserControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Visible = CBool(Session("UseLiveCounter"))
    End Sub

End Class
