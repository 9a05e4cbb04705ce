''' <summary>
''' Picker of catalog items for the feed export: the categories under RootCategories with their
''' subcategories and products, each with a check box. Values are "c:" or "p:" plus the ID. The
''' ticked items come back as SelectedCategories and SelectedProducts; a selection given to them
''' is ticked when the control is bound, otherwise the ticks posted stay, unless ClearSelections.
''' </summary>
Public Class UserControls_CatalogDataTreeView
    Inherits System.Web.UI.UserControl

    Protected WithEvents tree As TreeView

    Private _products As LanvoLin.Catalog.Product()
    Private _categories As LanvoLin.Catalog.Category()

    Public Property ClearSelections As Boolean

    Public Property RootCategories As LanvoLin.Catalog.Category()

    Public Property SelectedProducts As LanvoLin.Catalog.Product()
        Get
            Return (From n In Checked("p:") Select New LanvoLin.Catalog.Product(n.Value.Substring(2), n.Parent.Value.Substring(2)) With {.Name = n.Text}).ToArray()
        End Get
        Set(ByVal value As LanvoLin.Catalog.Product())
            _products = value
        End Set
    End Property

    Public Property SelectedCategories As LanvoLin.Catalog.Category()
        Get
            Return (From n In Checked("c:") Select New LanvoLin.Catalog.Category(n.Value.Substring(2), If(n.Parent Is Nothing, "0", n.Parent.Value.Substring(2))) With {.Name = n.Text}).ToArray()
        End Get
        Set(ByVal value As LanvoLin.Catalog.Category())
            _categories = value
        End Set
    End Property

    Private Function Checked(ByVal prefix As String) As IEnumerable(Of TreeNode)
        Return From n As TreeNode In tree.CheckedNodes Where n.Value.StartsWith(prefix)
    End Function

    Private Sub UserControls_CatalogDataTreeView_DataBinding(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DataBinding
        Dim ticked As New HashSet(Of String)(If(ClearSelections, New String() {}, From n As TreeNode In tree.CheckedNodes Select n.Value))
        If _products IsNot Nothing Then ticked.RemoveWhere(Function(v) v.StartsWith("p:")) : ticked.UnionWith(From p In _products Where p IsNot Nothing Select "p:" & p.ID)
        If _categories IsNot Nothing Then ticked.RemoveWhere(Function(v) v.StartsWith("c:")) : ticked.UnionWith(From c In _categories Where c IsNot Nothing Select "c:" & c.ID)
        tree.Nodes.Clear()
        If RootCategories IsNot Nothing Then AddCategories(tree.Nodes, RootCategories, ticked)
    End Sub

    Private Sub AddCategories(ByVal nodes As TreeNodeCollection, ByVal categories As LanvoLin.Catalog.Category(), ByVal ticked As HashSet(Of String))
        For Each category In categories
            Dim node As New TreeNode(category.Name, "c:" & category.ID) With {.SelectAction = TreeNodeSelectAction.Expand, .ToolTip = Resources.Resource.Client_UserControls_CatalogDataTreeView_ExpandCategory}
            node.Checked = ticked.Contains(node.Value)
            nodes.Add(node)
            AddCategories(node.ChildNodes, LanvoLin.Catalog.GetSubCategories(category.ID), ticked)
            For Each product In LanvoLin.Catalog.GetSubProducts(category.ID)
                node.ChildNodes.Add(New TreeNode(product.Name, "p:" & product.ID) With {.SelectAction = TreeNodeSelectAction.None, .Checked = ticked.Contains("p:" & product.ID)})
            Next
        Next
    End Sub

End Class
