Option Strict On
Option Explicit On


Partial Public Class Admin_ShippingMethod_PerKG

    Protected WithEvents lblHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSubHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkModuleEnabled As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txt1kgPrice As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label

End Class
