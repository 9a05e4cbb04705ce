Public Class UserControls_CatalogView
    Inherits System.Web.UI.UserControl

    Protected WithEvents rptCategories As Repeater

    ''' <summary>
    ''' The current category, marked in the list.
    ''' </summary>
    Public Property categoryId As String

    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        ' Only the top categories with products: the search page (SelnoviaSearch.aspx) offers no others.
        rptCategories.DataSource = LanvoLin.Core.CategoryService.GetChildCategories("0").Where(Function(c) c.ProductsCount > 0)
        rptCategories.DataBind()
    End Sub

End Class
