Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>Currencies, feed export, product properties and special offers on the started site.</summary>
Public Class CatalogAdminTests
    Inherits SiteTest

    Private Shared Function CurrencyList() As String
        Return Regex.Match(New Browser().Open(""), "<select name=""ctl00\$cboCurrency"".*?</select>", RegexOptions.Singleline).Value
    End Function

    Private Shared Function SpecialOffersBlock() As String
        Return Regex.Match(New Browser().Open(""), "id=""ctl00_cphMain_pnlSpecOffer"".*?</table>", RegexOptions.Singleline).Value
    End Function

    <Fact>
    Public Sub CurrencyIsAddedEditedAndDeletedAndTheStorefrontListFollows()
        Dim browser = AdminBrowser()
        Dim name = "Тенге " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Const Details As String = Main & "DetailsView1$"
        Try
            browser.Open("Admin/Currencies.aspx")
            browser.PostBack(Main & "LinkButton1")
            browser.Submit(Details & "ctl07", Details & "ctl01", name, Details & "ctl02", "тг", Details & "ctl03", "0,2", Details & "ctl04", "KZT", Details & "ctl05", "#,##0.00")
            Dim id = CInt(Scalar("SELECT CurrencyID FROM [Catalog].[Currency] WHERE CurrencyISO3 = 'KZT' AND Name = @p0", name))
            Assert.Contains("<option value=""KZT"">" & name, CurrencyList())

            Dim index = CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Currency] WHERE CurrencyID < @p0", id))
            browser.PostBack(Main & "GridView2", "__EVENTARGUMENT", "Select$" & index)
            browser.PostBack(Main & "DetailsView1", "__EVENTARGUMENT", "Edit$0")
            browser.Submit(Details & "ctl07", Details & "ctl01", name & " (KZ)", Details & "ctl03", "0,25")
            Assert.Equal(0.25D, CDec(Scalar("SELECT CurrencyValue FROM [Catalog].[Currency] WHERE CurrencyID = @p0", id)))
            Assert.Contains("<option value=""KZT"">" & name & " (KZ)", CurrencyList())

            browser.PostBack(Main & "DetailsView1", "__EVENTARGUMENT", "Delete$0")
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Currency] WHERE CurrencyID = @p0", id)))
            Assert.DoesNotContain("KZT", CurrencyList())
        Finally
            Scalar("DELETE FROM [Catalog].[Currency] WHERE CurrencyISO3 = 'KZT'")
        End Try
    End Sub

    <Fact>
    Public Sub EachFeedFormatHoldsTheSelectedProductsAndIsListedDownloadedAndDeleted()
        Dim browser = AdminBrowser()
        Try
            For Each m In {"YandexMarket", "GoogleBase", "PriceGrabber", "ShoppingCom", "YahooShopping", "Amazon", "Shopzilla"}
                Dim html = browser.Open("Admin/ExportFeed.aspx?ModuleId=" & m)
                Dim box = Function(text As String) Regex.Match(html, "name=""([^""]*_cs_[\d_]+)"" type=""checkbox""[^>]*/><(?:a|span)[^>]*>" & text & "<").Groups(1).Value
                html = browser.Submit("", Main & "FileNameTextBox", "test_feed", Main & "CurrencyListBox", "RUB", Main & "DescriptionSelectListBox", "short",
                                      box("Книга рецептов"), "on", box("Электроника"), "on", Main & "SaveSelectionsAndExportButton", "x")
                Dim link = WebUtility.HtmlDecode(Regex.Match(html, "id=""ctl00_cphMain_FileLink"" href=""\.\./([^""]*)""").Groups(1).Value)
                Assert.StartsWith("Export/", link)
                Dim file = browser.Open(link)
                For Each part In {"Книга рецептов", "560.50", "Наушники", "Details.aspx?ProductID=1"}
                    Assert.Contains(part, file)
                Next

                ' The saved currency shows as chosen when the settings open again.
                Assert.Contains("<option selected=""selected"" value=""RUB"">", browser.Open("Admin/ExportFeed.aspx?ModuleId=" & m))
                html = browser.PostBack(Main & "HistoryLink")
                Assert.Contains(">" & link & "</a>", html)
                Assert.Equal(file, browser.PostBack(Main & "HistoryDataGrid", "__EVENTARGUMENT", "download$0"))

                browser.Open("Admin/ExportFeed.aspx?ModuleId=" & m)
                browser.PostBack(Main & "HistoryLink")
                html = browser.PostBack(Main & "HistoryDataGrid$ctl02$DeleteLink")
                Assert.Contains("id=""ctl00_cphMain_FilesNotFound""", html)
                Assert.False(IO.File.Exists(Path.Combine(Root, "www", link)))
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Settings].[ExportFeedHistory] WHERE moduleName = @p0", m)))
            Next
        Finally
            For Each table In {"ExportFeedHistory", "ExportFeedSettings", "ExportFeedSelectedProducts", "ExportFeedSelectedCategories"}
                Scalar("DELETE FROM [Settings].[" & table & "] WHERE moduleName LIKE 'YandexMarket%' OR moduleName LIKE 'GoogleBase%' OR moduleName LIKE 'PriceGrabber%' OR moduleName LIKE 'ShoppingCom%' OR moduleName LIKE 'YahooShopping%' OR moduleName LIKE 'Amazon%' OR moduleName LIKE 'Shopzilla%'")
            Next
        End Try
    End Sub

    <Fact>
    Public Sub PropertyIsAddedRenamedAndRemovedFromProducts()
        Dim browser = AdminBrowser()
        Dim name = "Цвет " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Const Details As String = Main & "DetailsView2$"
        Try
            browser.Open("Admin/Properties.aspx")
            browser.PostBack(Main & "LinkButton1")
            browser.Submit(Details & "ctl02", Details & "ctl01", name)
            Dim id = CInt(Scalar("SELECT ID FROM [Catalog].[Property] WHERE Name = @p0", name))
            For Each product In {"1", "2"}
                Scalar("INSERT INTO [Catalog].[ProductProperty] (ProductID, PropertyID, Value, SortIndex) VALUES (@p0, @p1, 'чёрный', 99)", product, id)
            Next
            Assert.Contains(name, New Browser().Open("Details.aspx?ProductID=1"))

            Dim html = browser.Open("Admin/Properties.aspx")
            browser.PostBack(Main & "GridView1", "__EVENTARGUMENT", "Select$" & Regex.Match(html, "Select\$(\d+)&#39;\)"">[^<]*</a></td><td>" & id & "</td>").Groups(1).Value)
            html = browser.Submit(Details & "ctl02", Details & "ctl01", name & " (корпус)")
            Assert.Equal(name & " (корпус)", Scalar("SELECT Name FROM [Catalog].[Property] WHERE ID = @p0", id))
            Assert.Contains(name & " (корпус)", New Browser().Open("Details.aspx?ProductID=2"))

            browser.PostBack(Regex.Match(html, "<td>" & id & "</td><td>[^<]*</td><td><a id=""[^""]*"" href=""javascript:__doPostBack\(&#39;([^&]*)&#39;").Groups(1).Value)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Property] WHERE ID = @p0", id)))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[ProductProperty] WHERE PropertyID = @p0", id)))
            Assert.DoesNotContain(name, New Browser().Open("Details.aspx?ProductID=1"))
        Finally
            Scalar("DELETE FROM [Catalog].[ProductProperty] WHERE PropertyID IN (SELECT ID FROM [Catalog].[Property] WHERE Name LIKE @p0)", name & "%")
            Scalar("DELETE FROM [Catalog].[Property] WHERE Name LIKE @p0", name & "%")
        End Try
    End Sub

    <Fact>
    Public Sub SpecialOffersAreFilteredEditedInlineAndRemovedAndTheHomePageFollows()
        Dim browser = AdminBrowser()
        Const Row As String = Main & "grid$ctl02$"
        Scalar("INSERT INTO [Catalog].[SpecialOffer] (ProductID, SortOrder) VALUES ('2', 20)")
        Try
            Dim html = browser.Open("Admin/SpecialOffers.aspx")
            Assert.Contains("id=""ctl00_cphMain_lblFound"">2<", html)
            ' With no row ticked, "not selected" finds every offer, "selected" none, and deleting the selection deletes nothing.
            Assert.Contains("id=""ctl00_cphMain_lblFound"">2<", browser.Submit("", Main & "ddSelect", "2", Main & "btnFilter", "Фильтр"))
            Assert.Contains("id=""ctl00_cphMain_lblFound"">0<", browser.Submit("", Main & "ddSelect", "1", Main & "btnFilter", "Фильтр"))
            browser.PostBack(Main & "lbDeleteSelected")
            Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[SpecialOffer]")))
            browser.Open("Admin/SpecialOffers.aspx")
            html = browser.Submit("", Main & "txtName", "Книга", Main & "btnFilter", "Фильтр")
            Assert.Contains("id=""ctl00_cphMain_lblFound"">1<", html)
            Assert.Contains("<td>BK-001</td>", html)
            Assert.DoesNotContain("<td>EL-001</td>", html)

            browser.PostBack(Main & "grid", "__EVENTARGUMENT", "Edit$0")
            browser.Submit(Row & "ctl00", Row & "txtName", "Книга рецептов (акция)", Row & "txtPrice", "555,00", Row & "txtAmount", "40", Row & "txtSortOrder", "25")
            Assert.Equal("Книга рецептов (акция)", Scalar("SELECT Name FROM [Catalog].[Product] WHERE ID = '2'"))
            Assert.Equal(555D, CDec(Scalar("SELECT Price FROM [Catalog].[Offer] WHERE ProductID = '2' AND OfferListID = 6")))
            Assert.Equal(40, CInt(Scalar("SELECT Amount FROM [Catalog].[Offer] WHERE ProductID = '2' AND OfferListID = 6")))
            Assert.Equal(25, CInt(Scalar("SELECT SortOrder FROM [Catalog].[Product] WHERE ID = '2'")))
            Assert.Contains("Книга рецептов (акция)", SpecialOffersBlock())

            html = browser.PostBack(Main & "grid", "__EVENTARGUMENT", "Delete$0")
            Assert.Contains("id=""ctl00_cphMain_lblFound"">0<", html)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[SpecialOffer] WHERE ProductID = '2'")))
            Dim block = SpecialOffersBlock()
            Assert.DoesNotContain("ProductID=2", block)
            Assert.Contains("ProductID=1", block)
        Finally
            Scalar("DELETE FROM [Catalog].[SpecialOffer] WHERE ProductID = '2'")
            Scalar("UPDATE [Catalog].[Product] SET Name = 'Книга рецептов', SortOrder = 20, Enabled = 1, DateModified = '2026-12-01 10:05:00' WHERE ID = '2'")
            Scalar("UPDATE [Catalog].[Offer] SET Price = 590, Amount = 50 WHERE ProductID = '2' AND OfferListID = 6")
        End Try
    End Sub
End Class
