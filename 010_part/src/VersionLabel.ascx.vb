Public Class UserControls_VersionLabel
    Inherits System.Web.UI.UserControl

    Protected WithEvents lblVersion As Label

    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        lblVersion.Text = Resources.Resource.Client_MasterPage_Version & " " & LanvoLin.Settings.GetSiteVersion()
    End Sub

End Class
