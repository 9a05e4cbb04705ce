' Admin page for subscription unregistrations. It uses the same culture, title and connection
' setup as the deactivation page, and adds a helper that formats activation timestamps for
' data-bound display.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports LanvoLin.Catalog
Imports LanvoLin.Security
Imports LanvoLin.Saas

Partial Class Admin_SubscriptionUnreg
    Inherits Page

    Public Sub New()
    End Sub

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Page.Title = [String].Format("{0} - {1}", Settings.GetShopName(), Resources.Resource.Admin_Subscription_Unreg_SubHeader)
    End Sub

    ''' <summary>
    ''' Returns an empty string when value is Nothing or DBNull. Otherwise it formats the current
    ''' row's ActivateDate through Eval, which works only while data binding.
    ''' </summary>
    Protected Friend Function ConvertDateFromObj(value As Object) As String
        Dim res As String = ""
        If Not (value Is Nothing) And Not (value Is DBNull.Value) Then
            ' Year-first with 24-hour time and seconds, so the text sorts in time order.
            res = (Convert.ToDateTime(Eval("ActivateDate"))).ToString("yyyy-MM-dd HH:mm:ss")
        Else
            res = ""
        End If
        Return res
    End Function

    Protected Sub SqlDataSource2_Init(sender As Object, e As EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = Connection.GetConnectionString
    End Sub
End Class
