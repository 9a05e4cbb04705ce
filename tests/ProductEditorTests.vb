Imports System.Text.RegularExpressions

''' <summary>The admin product editor (Admin/product.aspx, also served as catalog.aspx) on the started site.</summary>
Public Class ProductEditorTests
    Inherits SiteTest
    Private ReadOnly Pictures As String = Path.Combine(Root, "www", "products_pictures")

    ''' <summary>Saves a new product in category 2 through the editor; the page it lands on.</summary>
    Private Shared Function AddProduct(client As FormClient, name As String, artNo As String) As String
        Dim html = client.Open("Admin/Product.aspx?CategoryId=2")
        Return client.Post(client.Url.PathAndQuery, FormClient.Fields(html, Main & "fvMain$txtName", name, Main & "fvMain$txtStockNumber", artNo, Main & "txtPrice", "450", Main & "btnSave", "x"))
    End Function

    ''' <summary>Deletes the product through the delete link of category 2's content listing, chosen at the catalog root that the admin menu links first.</summary>
    Private Shared Sub DeleteProduct(client As FormClient, id As String)
        Dim html = client.Open("Admin/" & Regex.Match(client.Open("Admin/"), "href=""(catalog\.aspx[^""]*)""").Groups(1).Value)
        Assert.Matches("<a href=""javascript:__doPostBack\([^)]*\)"">Книги</a>", html)
        html = client.Post(client.Url.PathAndQuery, FormClient.Fields(html, "__EVENTTARGET", Main & "ddlCategory", Main & "ddlCategory", "2"))
        Dim target = Regex.Match(html, "href=""Product\.aspx\?ProductID=" & id & """>[^<]*</a>\s*<a[^>]*__doPostBack\(&#39;([^&]*)&#39;").Groups(1).Value
        client.Post(client.Url.PathAndQuery, FormClient.Fields(html, "__EVENTTARGET", target))
    End Sub

    <Fact>
    Public Sub AProductBuiltInTheEditorShowsInTheStoreAndTheTrialStopsTheSixth()
        Dim client = FormClient.Admin()
        Dim added As New List(Of String)
        Dim photo As String = Nothing, extra As String = Nothing
        Try
            Dim html = AddProduct(client, "Тестовая кружка", "TST-1")
            Dim id = Regex.Match(client.Url.Query, "ProductID=(\w+)").Groups(1).Value
            added.Add(id)
            Dim page = client.Url.PathAndQuery
            ' The path's first link leads to the catalog root, where the top categories are chosen.
            Assert.Matches("<a href=""javascript:__doPostBack\([^)]*\)"">Электроника</a>", client.Open("Admin/" & Regex.Match(html, "class=""navigation""><a href=""([^""]*)""").Groups(1).Value))
            html = client.Post(page, FormClient.Fields(html, Main & "btnUploadPhoto", "x", Main & "txtPhotoDescription", "Кружка"),
                               Main & "fuPhoto", File.ReadAllBytes(Path.Combine(Pictures, "1_big.jpg")))
            photo = CStr(Scalar("SELECT Path FROM [Catalog].[ProductPhoto] WHERE ProductID = @p0", id))
            For Each size In {"big", "middle", "small", "xsmall"}
                Assert.True(File.Exists(Path.Combine(Pictures, photo & "_" & size & ".jpg")), size)
            Next
            html = client.Post(page, FormClient.Fields(html, Main & "txtNewPropertyName", "Объём", Main & "txtNewPropertyValue", "300 мл",
                                                       Main & "txtSortIndexAdd", "10", Main & "btnAddNewProductPropertyWithValue", "x"))
            html = client.Post(page, FormClient.Fields(html, Main & "btnAddCustomOption", "x"))
            Dim opt = Main & "rCustomOptions$ctl00$"
            html = client.Post(page, FormClient.Fields(html, opt & "txtTitle", "Надпись", opt & "grid$ctl02$txtTitle", "Золотом",
                                                       opt & "grid$ctl02$txtPriceBC", "100", Main & "btnSave", "x"))
            html = client.Post(page, FormClient.Fields(html, "__EVENTTARGET", Main & "lbAddRelatedProduct"))
            client.Post(page, FormClient.Fields(html, "TreeView_SelectedValue", "1", Main & "btnOkParent", "x"))

            Dim store = New FormClient().Open("Details.aspx?ProductID=" & id)
            Assert.Contains("Тестовая кружка", store)
            Assert.Contains(photo & "_small.jpg", store)
            Assert.Contains("Объём: 300 мл", store)
            Assert.Contains(">Золотом (+100", store)
            Assert.Contains("href=""Details.aspx?ProductID=1"">Наушники", store)

            ' A second photo deleted in the editor takes each of its sizes with it.
            html = client.Post(page, FormClient.Fields(client.Open(page), Main & "btnUploadPhoto", "x", Main & "txtPhotoDescription", "Лишнее фото"),
                               Main & "fuPhoto", File.ReadAllBytes(Path.Combine(Pictures, "1_big.jpg")))
            extra = CStr(Scalar("SELECT Path FROM [Catalog].[ProductPhoto] WHERE ProductID = @p0 AND Description = 'Лишнее фото'", id))
            client.Post(page, FormClient.Fields(html, "__EVENTTARGET", Regex.Match(html, "Лишнее фото</td>.*?__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">Удалить<", RegexOptions.Singleline).Groups(1).Value))
            Assert.Empty(Directory.GetFiles(Pictures, extra & "_*.jpg"))

            ' The seed holds two products added since the trial start: three more fit, the sixth is refused.
            For Each n In {2, 3}
                AddProduct(client, "Тестовая кружка " & n, "TST-" & n)
                added.Add(Regex.Match(client.Url.Query, "ProductID=(\w+)").Groups(1).Value)
            Next
            Assert.Contains("60 товаров", AddProduct(client, "Шестой товар", "TST-6"))
            Assert.Equal(5, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Product]")))

            For Each p In added
                DeleteProduct(client, p)
            Next
            Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Product]")))
            Assert.False(File.Exists(Path.Combine(Pictures, photo & "_big.jpg")))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[ProductPhoto] WHERE ProductID = @p0", id)))
        Finally
            For Each p In added
                Scalar("EXEC [Catalog].[sp_DeleteProduct] @ID = @p0", p)
            Next
            For Each f In {photo, extra}.Where(Function(p) p IsNot Nothing).SelectMany(Function(p) Directory.GetFiles(Pictures, p & "_*.jpg"))
                File.Delete(f)
            Next
            Scalar("DELETE FROM [Catalog].[Property] WHERE Name = @p0", "Объём")
        End Try
    End Sub

    <Fact>
    Public Sub AnArticleNumberInUseIsRefused()
        Dim html = AddProduct(FormClient.Admin(), "Другие наушники", "EL-001")
        Assert.Matches("id=""ctl00_cphMain_fvMain_lStockNumberError""", html)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Product] WHERE ArtNo = @p0", "EL-001")))
    End Sub
End Class
