''' <summary>The path to the product on the details page: the home page, then its category and the parents of it from the top.</summary>
Public Class UserControls_SiteNavigation
    Inherits System.Web.UI.UserControl

    Protected WithEvents ltNavigation As Literal

    Public Sub BuildNavigation(ByVal categoryId As String)
        Dim path As String = String.Format("<a href=""{0}"">{1}</a>", ResolveUrl("~/default.aspx"), Resources.Resource.Client_UserControls_SiteNavigation_Main)
        For Each category As LanvoLin.Data.Category In LanvoLin.Core.CategoryService.GetParentCategories(categoryId).Reverse()
            path &= String.Format(" &raquo; <a href=""{0}"">{1}</a>", ResolveUrl("~/SelnoviaSearch.aspx?CategoryID=" & category.Id), category.Name)
        Next
        ltNavigation.Text = path
    End Sub

    Public Sub BuildNavigation2(ByVal categoryId As String)
        Dim path As String = String.Format("<a href=""catalog.aspx?CategoryId="">{0}</a>", Resources.Resource.Admin_MasterPageAdmin_Catalog)
        For Each category As LanvoLin.Data.Category In LanvoLin.Core.CategoryService.GetParentCategories(categoryId).Reverse()
            path &= String.Format(" &raquo; <a href=""catalog.aspx?CategoryId={0}"">{1}</a>", category.Id, category.Name)
        Next
        ltNavigation.Text = path
    End Sub

End Class
