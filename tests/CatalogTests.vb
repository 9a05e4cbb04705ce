Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

''' <summary>Search, the product page, rating, reviews, question, link to a friend, options in the cart, currency, trial.</summary>
Public Class CatalogTests
    Inherits SiteTest

    ''' <summary>The page's own content, without the master's blocks.</summary>
    Private Shared Function Center(html As String) As String
        Return Regex.Match(html, "id=""center"">(.*?)<div id=""right"">", RegexOptions.Singleline).Groups(1).Value
    End Function

    ''' <summary>Stores a review as the details page does once its code is right.</summary>
    Private Shared Sub InsertReview(productId As String, name As String, text As String, code As String)
        Using cn As New SqlConnection(Connection.GetConnectionString())
            cn.Open()
            Dim cmd As New SqlCommand("[Catalog].[sp_InsertProductDiscussion]", cn) With {.CommandType = CommandType.StoredProcedure}
            cmd.Parameters.AddWithValue("@ProductID", productId)
            cmd.Parameters.AddWithValue("@UserName", name)
            cmd.Parameters.AddWithValue("@Subject", "")
            cmd.Parameters.AddWithValue("@Text", text)
            cmd.Parameters.AddWithValue("@IDCode", code)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub SearchFindsByNameCategorySkuAndPriceAndPages()
        Dim browser As New Browser()
        browser.Open("")
        Dim html = Center(browser.PostBack("", "ctl00$txtSearch", "рецепт", "ctl00$ddlCategory", "2", "ctl00$bntGoSearch", "Найти"))
        Assert.EndsWith("/SelnoviaSearch.aspx", browser.Url.AbsolutePath)
        Assert.EndsWith("&CategoryID=2", browser.Url.Query)
        Assert.Contains("ProductID=2"">Книга рецептов", html)
        Assert.DoesNotContain("Наушники", html)
        html = Center(browser.Open("Advanced_search.aspx?CategoryID=1"))
        Assert.Contains("ProductID=1"">Наушники", html)
        Assert.DoesNotContain("Книга рецептов", html)
        html = Center(browser.Open("Advanced_search.aspx?StockNum=BK-001"))
        Assert.Contains("Книга рецептов", html)
        Assert.DoesNotContain("Сто рецептов домашней кухни", html)
        Assert.Contains("Сто рецептов домашней кухни", Center(browser.Open("Advanced_search.aspx?StockNum=BK-001&v=1")))
        html = Center(browser.Open("Advanced_search.aspx?PriceFrom=500&PriceTo=1000"))
        Assert.Contains("Книга рецептов", html)
        Assert.DoesNotContain("Наушники", html)
        Assert.Contains("Ничего не найдено", Center(browser.Open("Advanced_search.aspx?Name=нет-такого")))
        Assert.Contains("ProductID=1"">Наушники", Center(browser.Open("Advanced_search.aspx?Name=Наушники&Page=x")))
        browser.Open("Advanced_search.aspx")
        html = Center(browser.Submit("", "ctl00$cphMain$ddlCategory", "All", "ctl00$cphMain$txtPriceFrom", "500", "ctl00$cphMain$txtPriceTo", "1 000,50", "ctl00$cphMain$btnFind", "x"))
        Assert.Contains("Книга рецептов", html)
        Assert.DoesNotContain("Наушники", html)

        Scalar("UPDATE [Settings].[Settings] SET Value = '1' WHERE Name = 'ProductsPerPage'")
        Try
            browser = New Browser()
            html = Center(browser.Open("SelnoviaSearch.aspx?Name=&CategoryID=All"))
            Assert.Contains("Наушники", html)
            Assert.DoesNotContain("Книга рецептов", html)
            html = Center(browser.Open(Regex.Match(html, "href=""/(SelnoviaSearch\.aspx\?[^""]*Page=2)""").Groups(1).Value.Replace("&amp;", "&")))
            Assert.Contains("Книга рецептов", html)
            Assert.DoesNotContain("Наушники", html)
        Finally
            Scalar("UPDATE [Settings].[Settings] SET Value = '10' WHERE Name = 'ProductsPerPage'")
        End Try
    End Sub

    <Fact>
    Public Sub DetailsShowPhotosPropertiesPriceStockOptionsAndRelatedProducts()
        Dim browser As New Browser()
        Dim html = Center(browser.Open("Details.aspx?ProductID=1"))
        For Each shown As String In {"Электроника", "Наушники", "EL-001", "990,00руб.", "есть на складе", "Закрытые наушники, кабель 1,5 м",
                           "Тип: закрытые", "Длина кабеля: 1,5 м", "products_pictures/1_small.jpg", "products_pictures/2_xsmall.jpg", "Книга рецептов"}
            Assert.Contains(shown, html)
        Next
        html = Center(browser.Open("Details.aspx?ProductID=2"))
        For Each shown As String In {"590,00руб.", "560,50руб.", "Скидка 5%", "Переплёт", "Подарочный (+300,00руб.)", "Надпись на форзаце", "Наушники"}
            Assert.Contains(shown, html)
        Next
        browser.Open("Details.aspx?ProductID=no-such")
        Assert.EndsWith("/Default.aspx", browser.Url.AbsolutePath, StringComparison.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub RatingIsStoredOncePerRegisteredCustomer()
        Dim browser As New Browser()
        Assert.DoesNotContain("__doPostBack('ctl00$cphMain$ThaiRating'", browser.Open("Details.aspx?ProductID=2"))
        browser.PostBack("ctl00$lbLoginAsAdmin")
        Scalar("DELETE FROM [Catalog].[Ratio] WHERE ProductID = '2'")
        Try
            Assert.Contains("__doPostBack('ctl00$cphMain$ThaiRating','4')", browser.Open("Details.aspx?ProductID=2"))
            Assert.Contains("Ваш голос учтён", browser.PostBack("ctl00$cphMain$ThaiRating", "__EVENTARGUMENT", "4"))
            browser.PostBack("ctl00$cphMain$ThaiRating", "__EVENTARGUMENT", "1")
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Ratio] WHERE ProductID = '2' AND ClientName = 'admin'")))
            Assert.Equal(4.0, CDbl(Scalar("SELECT Ratio FROM [Catalog].[Product] WHERE ID = '2'")))
            Assert.Contains("(1 голосов)", browser.Open("Details.aspx?ProductID=2"))
        Finally
            Scalar("DELETE FROM [Catalog].[Ratio] WHERE ProductID = '2'")
            Scalar("UPDATE [Catalog].[Product] SET Ratio = 0 WHERE ID = '2'")
        End Try
    End Sub

    <Fact>
    Public Sub ReviewNeedsTheCodeAndIsDeletedFromTheListOrFromTheMailedLink()
        Dim name = "Отзыв " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Try
            ' The whole form goes back, with the review as the rich-text editor posts it: HTML.
            Dim client As New FormClient()
            Dim html = client.Post("Details.aspx?ProductID=1", FormClient.Fields(client.Open("Details.aspx?ProductID=1"), "ctl00$cphMain$txtPOSTName", name,
                "ctl00$cphMain$fckPOSTText", "<b>Хороший</b> звук", "ctl00$cphMain$txtValid1", "000000", "ctl00$cphMain$btnPOSTSend", "Отправить"))
            Assert.Contains("Неверный код", html)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[ProductDiscussion] WHERE UserName = @p0", name)))

            ' Past the code: the review the page stores and the mail it sends to the shop.
            Dim code = Guid.NewGuid().ToString("N")
            InsertReview("1", name, "Хороший звук", code)
            Dim body = SendMail.BuildMail(New clsMailParam_OnProductDiscuss With {.Author = name, .DateString = Now.ToString(), .Text = "Хороший звук", .SKU = "EL-001", .ProductName = "Наушники",
                .DeleteLink = Settings.GetSiteUrl() & "/DeleteMessage.aspx?MessID=" & code, .ProductLink = Settings.GetSiteUrl() & "/Details.aspx?ProductID=1"})
            EndSession()
            SendMail.SendMail(CStr(Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'Email_4_ProductDiscuss'")), Resources.Resource.Client_Details_CommentAdded, body, True)
            Dim mail = WaitForMail("To: admin@shop.example", name)
            Assert.NotNull(mail)
            Dim link = Regex.Match(mail, "href=""[^""]*/(DeleteMessage\.aspx\?MessID=\w+)""").Groups(1).Value
            Assert.Contains("Отзыв удалён", Center(New Browser().Open(link)))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[ProductDiscussion] WHERE UserName = @p0", name)))

            InsertReview("1", name, "Тихий звук", Guid.NewGuid().ToString("N"))
            Dim browser As New Browser()
            Assert.DoesNotContain("lbDeletePost", browser.Open("Details.aspx?ProductID=1"))
            Assert.Contains("Отзывы <span style='font-size: 11px;'>(1)</span>", browser.Html)
            browser.PostBack("ctl00$lbLoginAsAdmin")
            html = browser.Open("Details.aspx?ProductID=1")
            html = Center(browser.PostBack(Regex.Match(html, "<b>" & name & "</b>.*?__doPostBack\(&#39;([^&]+)&#39;", RegexOptions.Singleline).Groups(1).Value))
            Assert.DoesNotContain("Тихий звук", html)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[ProductDiscussion] WHERE UserName = @p0", name)))
        Finally
            Scalar("DELETE FROM [Catalog].[ProductDiscussion] WHERE UserName = @p0", name)
        End Try
    End Sub

    <Fact>
    Public Sub QuestionNeedsTheCodeAndIsMailedToTheShop()
        Dim text = "Есть ли белые? " & Guid.NewGuid().ToString("N")
        Dim browser As New Browser()
        browser.Open("Details.aspx?ProductID=1")
        Dim html = browser.PostBack("", "ctl00$cphMain$txtQuesName", "Иван", "ctl00$cphMain$txtQuesEmail", "ivan@shop.example", "ctl00$cphMain$txtQuesText", text,
                                    "ctl00$cphMain$txtValid_question", "000000", "ctl00$cphMain$btnSendQuestion", "Отправить")
        Assert.Contains("Неверный код", html)
        Assert.DoesNotContain("Спасибо!", html)

        ' Past the code: the mail the page builds and sends to the shop.
        Dim body = SendMail.BuildMail(New clsMailParam_OnQuestionAboutProduct With {.Author = "Иван", .DateString = Now.ToString(), .Text = text, .UserMain = "ivan@shop.example"})
        EndSession()
        SendMail.SendMail(CStr(Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'Email_4_ProductQuestion'")), Resources.Resource.Client_Details_QuestionAboutProduct & " " & Now.ToString(), body, True)
        Assert.NotNull(WaitForMail("To: admin@shop.example", "Иван (ivan@shop.example)", text))
    End Sub

    <Fact>
    Public Sub LinkToAFriendNeedsTheCodeAndIsMailed()
        Dim friendName = "Маша " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim browser As New Browser()
        browser.Open("Details.aspx?ProductID=1")
        Dim html = browser.PostBack("", "ctl00$cphMain$txtTo", friendName, "ctl00$cphMain$txtEmail", "masha@shop.example", "ctl00$cphMain$txtFrom", "Иван",
                                    "ctl00$cphMain$txtValidFriend", "000000", "ctl00$cphMain$btnSend", "Отправить")
        Assert.Contains("Неверный код", html)
        Assert.DoesNotContain("Письмо отправлено", html)

        ' Past the code: the mail the page builds and sends to the friend.
        Dim body = SendMail.BuildMail(New clsMailParam_OnSendFriend With {.To = friendName, .Url = browser.Url.ToString(), .From = "Иван"})
        EndSession()
        SendMail.SendMail("masha@shop.example", Resources.Resource.Client_Details_MailSubject, body, True)
        Assert.NotNull(WaitForMail("To: masha@shop.example", friendName, "Иван советует вам посмотреть", "Details.aspx?ProductID=1"))
    End Sub

    <Fact>
    Public Sub CartHoldsTheProductWithItsOptionsAndTheLineCanBeChanged()
        Dim browser As New Browser()
        browser.Open("Details.aspx?ProductID=2")
        Dim cart = Center(browser.PostBack("", "ctl00$cphMain$customOpt$opt0", "2", "ctl00$cphMain$customOpt$opt1", "Маше", "ctl00$cphMain$txtAmount", "2",
                                           "ctl00$cphMain$btnAddToBasket", "В корзину"))
        Assert.EndsWith("/ShoppingCart.aspx", browser.Url.AbsolutePath)
        For Each shown As String In {"Книга рецептов", "Подарочный", "Маше", "010,50руб."}
            Assert.Contains(shown, cart)
        Next
        browser.Open(Regex.Match(cart, "href=""(Details\.aspx\?ProductID=2&amp;EditItem=0)""").Groups(1).Value.Replace("&amp;", "&"))
        cart = Center(browser.PostBack("", "ctl00$cphMain$customOpt$opt0", "1", "ctl00$cphMain$txtAmount", "1", "ctl00$cphMain$btnAddToBasket", "Обновить страницу"))
        Assert.Contains("Твёрдый", cart)
        Assert.DoesNotContain("Подарочный", cart)
        Assert.DoesNotContain("Маше", cart)
        Assert.Contains("560,50руб.", cart)
    End Sub

    <Fact>
    Public Sub PricesFollowTheChosenCurrency()
        Dim browser As New Browser()
        Assert.Contains("990,00руб.", Center(browser.Open("Details.aspx?ProductID=1")))
        Dim html = Center(browser.PostBack("ctl00$cboCurrency", "ctl00$cboCurrency", "USD"))
        Assert.Contains("$33,22", html)
        Assert.DoesNotContain("руб.", html)
        html = Center(browser.Open("Advanced_search.aspx?PriceFrom=30&PriceTo=40"))
        Assert.Contains("$33,22", html)
        Assert.DoesNotContain("Книга рецептов", html)
    End Sub

    <Fact>
    Public Sub TrialPopupComesEveryThirdPageAndItsLinkLogsInAsAdmin()
        Dim browser As New Browser()
        Assert.DoesNotContain("Ограниченный функционал", browser.Open(""))
        Assert.DoesNotContain("Ограниченный функционал", browser.Open("Details.aspx?ProductID=1"))
        Dim html = browser.Open("SelnoviaSearch.aspx?Name=&CategoryID=All")
        Assert.Contains("Ограниченный функционал", html)
        Assert.DoesNotContain("hlAdministration", html)
        browser.PostBack("ctl00$lbLoginAsAdmin")
        Assert.StartsWith("/Admin/", browser.Url.AbsolutePath)
        Assert.Contains("hlAdministration", browser.Open(""))
    End Sub
End Class
