Public Class UserControls_MainPageBottomMenu
    Inherits System.Web.UI.UserControl

    Protected WithEvents hlSiteMap As HyperLink
    Protected WithEvents hlLinksExchange As HyperLink

    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        hlSiteMap.Visible = LanvoLin.Settings.GetFootMenuSiteMapVisibility()
        hlLinksExchange.Visible = LanvoLin.Settings.GetFootMenuLinkExchangeVisibility()
    End Sub

End Class
