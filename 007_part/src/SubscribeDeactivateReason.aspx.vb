' Admin page listing subscription deactivation reasons: culture is set before the page builds, the
' title joins the shop name and a localized subheader, and the data source gets its connection at
' init.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports LanvoLin.Catalog
Imports LanvoLin.Security
Imports LanvoLin.Saas

Partial Class Admin_SubscribeDeactivateReason
    Inherits Page

    Public Sub New()
    End Sub

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Page.Title = [String].Format("{0} - {1}", Settings.GetShopName(), Resources.Resource.Admin_Subscription_DeactivateReason_SubHeader)
    End Sub

    Protected Sub SqlDataSource2_Init(sender As Object, e As EventArgs) Handles SqlDataSource2.Init
        ' Set in Init so the data source has a connection before it queries.
        SqlDataSource2.ConnectionString = Connection.GetConnectionString
    End Sub
End Class
