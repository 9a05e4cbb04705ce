''' <summary>The path to the product on the details page: the home page, then its category and the parents of it from the top.</summary>
Public Class UserControls_SiteNavigation
    Inherits System.Web.UI.UserControl

    Protected WithEvents ltNavigation As Literal

    Public Sub BuildNavigation(ByVal categoryId As String)
        Build(ResolveUrl("~/default.aspx"), Resources.Resource.Client_UserControls_SiteNavigation_Main, ResolveUrl("~/SelnoviaSearch.aspx?CategoryID="), categoryId)
    End Sub

    ''' <summary>The same path in the admin area: the catalog root, then the category and its parents, each opening catalog.aspx.</summary>
    Public Sub BuildNavigation2(ByVal categoryId As String)
        Build("catalog.aspx?CategoryId=0", Resources.Resource.Admin_MasterPageAdmin_Catalog, "catalog.aspx?CategoryId=", categoryId)
    End Sub

    Private Sub Build(ByVal rootUrl As String, ByVal rootText As String, ByVal categoryUrl As String, ByVal categoryId As String)
        Dim path As String = String.Format("<a href=""{0}"">{1}</a>", rootUrl, rootText)
        For Each category As LanvoLin.Data.Category In LanvoLin.Core.CategoryService.GetParentCategories(categoryId).Reverse()
            path &= String.Format(" &raquo; <a href=""{0}{1}"">{2}</a>", categoryUrl, category.Id, category.Name)
        Next
        ltNavigation.Text = path
    End Sub

End Class
