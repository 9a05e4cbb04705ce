Partial Public Class News

    '''<summary>
    '''lblPageName control.
    '''</summary>
    Protected WithEvents lblPageName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''repeaterNews control.
    '''</summary>
    Protected WithEvents repeaterNews As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''pageNumberer control.
    '''</summary>
    Protected WithEvents pageNumberer As Global.LanvoLin.Controls.PageNumberer

    '''<summary>
    '''lblError control.
    '''</summary>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
End Class
