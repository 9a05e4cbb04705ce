Public Class UserControls_MainPageTabNavigation
    Inherits System.Web.UI.UserControl

    Protected WithEvents hlMainMenu As HyperLink
    Protected WithEvents hlViewCart As HyperLink
    Protected WithEvents hlMyAccount As HyperLink
    Protected WithEvents hlSignOut As HyperLink
    Protected WithEvents hlAdministration As HyperLink

    ''' <summary>
    ''' The current tab as pages set Master.SelectedTabMenu: "MainMenu", "ViewCart" or "MyAccount".
    ''' </summary>
    Public Property SelectedItem As String

    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        hlMyAccount.Visible = Session("Customer") IsNot Nothing
        hlSignOut.Visible = hlMyAccount.Visible
        hlAdministration.Visible = Session("IsAdmin") = "True"

        Dim selected As HyperLink = TryCast(FindControl("hl" & SelectedItem), HyperLink)
        If selected IsNot Nothing Then selected.CssClass = "selected"
    End Sub

End Class
