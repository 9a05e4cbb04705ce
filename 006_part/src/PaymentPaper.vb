''' <summary>
''' The printable payment papers Bill.aspx, Bill2.aspx, Bill3.aspx and Check.aspx: the order that
''' ?orderid= names (its id Xor 8367); each paper's markup shows it with its payment module.
''' </summary>
Public Class PaymentPaper
    Inherits System.Web.UI.Page

    Protected OrderId As Integer
    Protected Order As LanvoLin.Data.Order

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        OrderId = CInt(Request("orderid")) Xor 8367
        Order = LanvoLin.Core.ProductService.GetOrderById(OrderId)
        If Order Is Nothing Then Response.Redirect("default.aspx")
    End Sub
End Class
