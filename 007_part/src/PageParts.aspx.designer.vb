Option Strict On
Option Explicit On

Partial Public Class Admin_PageParts

    Protected WithEvents lblCustomer As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCustomerName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbAddPagePart As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents grid As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents dView As Global.System.Web.UI.WebControls.DetailsView
    Protected WithEvents sdsPageParts As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents sdsPagePart As Global.System.Web.UI.WebControls.SqlDataSource

End Class
