Public Class UserControls_ProductView
    Inherits System.Web.UI.UserControl

    ' The home page names the views TilesView/ListView/TableView, the search page Tiles/List/Table.
    Public Enum ProductViewMode
        TilesView = 0
        ListView = 1
        TableView = 2
        Tiles = 0
        List = 1
        Table = 2
    End Enum

    ' The list's ItemCommand (CommandName "AddProduct", CommandArgument the product ID, amount in txtProductAmount).
    Public Event ItemCommand As DataListCommandEventHandler

    Protected WithEvents dlProducts As DataList

    Public Property ViewMode As ProductViewMode
    Public Property DataSource As Object

    ' The add-to-cart box is shown only where the page handles ItemCommand.
    Protected ReadOnly Property CanAddToCart As Boolean
        Get
            Return ItemCommandEvent IsNot Nothing
        End Get
    End Property

    Public Overrides Sub DataBind()
        dlProducts.RepeatColumns = If(ViewMode = ProductViewMode.ListView OrElse ViewMode = ProductViewMode.TableView, 1, 3)
        dlProducts.ShowHeader = ViewMode = ProductViewMode.TableView
        dlProducts.DataSource = DataSource
        MyBase.DataBind()
    End Sub

    Protected Function RenderItem(ByVal dataItem As Object) As String
        Dim row As DataRowView = dataItem
        Dim link As String = "Details.aspx?ProductID=" & row("ID")
        Dim name As String = String.Format("<a href=""{0}"">{1}</a>", link, row("Name"))
        Dim photo As String = row("Photo").ToString()
        Dim picture As String = ""
        If photo <> "" Then picture = String.Format("<a href=""{0}""><img border=""0"" src=""{1}"" alt=""{2}"" /></a><br />", link, If(photo.Contains("http"), photo, Core.FilePath.Images.GetImageProductPath() & photo & "_small.jpg"), row("Name"))

        Dim rate As Double = Session("CurrentCurrencyRate")
        Dim code As String = Session("CurrentCurrencyCode")
        Dim discount As Double = row("Discount")
        Dim price As String = String.Format("<span class=""price"">{0}</span>", Catalog.GetStringPrice(row("Price"), rate, code))
        If discount <> 0 Then price = String.Format("<span class=""OldPrice"">{0}</span><br /><span class=""PriceWithDiscount"">{1}</span><br /><span class=""Discount"">{2} {3}%</span>", Catalog.GetStringPrice(row("Price"), rate, code), Catalog.GetStringPrice(row("Price"), rate, code, discount), Resources.Resource.Client_Catalog_Discount, discount)

        Select Case ViewMode
            Case ProductViewMode.ListView
                Return String.Format("<div class=""pvList"">{0}</div>{1}<br />{2} {3}<br />{4}<br />{5}<br />", picture, name, Resources.Resource.Client_UserControls_ProductView_SKU, row("ArtNo"), row("BriefDescription"), price)
            Case ProductViewMode.TableView
                Return String.Format("<span class=""pvCell pvSku"">{0}</span><span class=""pvCell pvName"">{1}</span><span class=""pvCell pvPrice"">{2}</span>", row("ArtNo"), name, price)
            Case Else
                Return String.Format("{0}{1}<br />{2}<br />", picture, name, price)
        End Select
    End Function

    Protected Sub dlProducts_ItemCommand(ByVal source As Object, ByVal e As DataListCommandEventArgs) Handles dlProducts.ItemCommand
        RaiseEvent ItemCommand(source, e)
    End Sub

End Class
