Partial Public Class linksadd

    '''<summary>
    '''txtSiteCode control.
    '''</summary>
    Protected WithEvents txtSiteCode As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblMessageErrorSiteCode control.
    '''</summary>
    Protected WithEvents lblMessageErrorSiteCode As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtURLSite control.
    '''</summary>
    Protected WithEvents txtURLSite As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblMessageErrorURLSite control.
    '''</summary>
    Protected WithEvents lblMessageErrorURLSite As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''RegularExpressionValidator2 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator2 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''txtURLPage control.
    '''</summary>
    Protected WithEvents txtURLPage As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblMessageErrorURLPage control.
    '''</summary>
    Protected WithEvents lblMessageErrorURLPage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''RegularExpressionValidator3 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator3 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''txtEmail control.
    '''</summary>
    Protected WithEvents txtEmail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblMessageErrorEmail control.
    '''</summary>
    Protected WithEvents lblMessageErrorEmail As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''RegularExpressionValidator1 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator1 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''DropDownList1 control.
    '''</summary>
    Protected WithEvents DropDownList1 As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lblMessageErrorSelectCategory control.
    '''</summary>
    Protected WithEvents lblMessageErrorSelectCategory As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtNameNewCategory control.
    '''</summary>
    Protected WithEvents txtNameNewCategory As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblMessageErrorNewCategory control.
    '''</summary>
    Protected WithEvents lblMessageErrorNewCategory As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblInfoNewCategory control.
    '''</summary>
    Protected WithEvents lblInfoNewCategory As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''pnlAddCategory control.
    '''</summary>
    Protected WithEvents pnlAddCategory As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''lnkAddCategory control.
    '''</summary>
    Protected WithEvents lnkAddCategory As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''txtURLBaner control.
    '''</summary>
    Protected WithEvents txtURLBaner As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtAltBaner control.
    '''</summary>
    Protected WithEvents txtAltBaner As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblMessageErrorURLDescription control.
    '''</summary>
    Protected WithEvents lblMessageErrorURLDescription As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtURLDescription control.
    '''</summary>
    Protected WithEvents txtURLDescription As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblMessageErrorAddLink control.
    '''</summary>
    Protected WithEvents lblMessageErrorAddLink As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lnkAddLink control.
    '''</summary>
    Protected WithEvents lnkAddLink As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''pnlAddLink control.
    '''</summary>
    Protected WithEvents pnlAddLink As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''lblLinkURl control.
    '''</summary>
    Protected WithEvents lblLinkURl As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lnkBack control.
    '''</summary>
    Protected WithEvents lnkBack As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''pnlLinkAdded control.
    '''</summary>
    Protected WithEvents pnlLinkAdded As Global.System.Web.UI.WebControls.Panel

End Class
