Public Class UserControls_TrialPopupExtender
    Inherits System.Web.UI.UserControl

    Protected WithEvents pnlTrial As Panel

    Public Sub Show()
        pnlTrial.Visible = True
    End Sub

End Class
