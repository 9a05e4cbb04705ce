Option Strict On
Option Explicit On

Partial Public Class Admin_AuxCategory

    Protected WithEvents lblAdminHead As Global.System.Web.UI.WebControls.Label

    Protected WithEvents lblAdminSubHead As Global.System.Web.UI.WebControls.Label

    Protected WithEvents lblSplit3 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents lnkAdd As Global.System.Web.UI.WebControls.LinkButton

    Protected WithEvents lblSplit2 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents lnkHide As Global.System.Web.UI.WebControls.LinkButton

    Protected WithEvents lblSplit1 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents lnkGotoAux As Global.System.Web.UI.WebControls.LinkButton

    Protected WithEvents lblSplit4 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents GridView1 As Global.System.Web.UI.WebControls.GridView

    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label

    Protected WithEvents DetailsView1 As Global.System.Web.UI.WebControls.DetailsView

    Protected WithEvents SqlDataSource2 As Global.System.Web.UI.WebControls.SqlDataSource

    Protected WithEvents SqlDataSource3 As Global.System.Web.UI.WebControls.SqlDataSource

    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource

    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress
End Class
