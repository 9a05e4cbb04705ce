Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

''' <summary>News, information pages, unsubscribe, link exchange.</summary>
Public Class ContentTests
    Inherits SiteTest

    ''' <summary>The page's own content, without the master's blocks.</summary>
    Private Shared Function Center(html As String) As String
        Return Regex.Match(html, "id=""center"">(.*?)<div id=""right"">", RegexOptions.Singleline).Groups(1).Value
    End Function

    <Fact>
    Public Sub NewsListByCategoryIsPagedAndOneItemOpens()
        Dim name = "Архив " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Scalar("INSERT INTO [Settings].[NewsCategory] (Name) VALUES (@p0)", name)
        Dim category = CInt(Scalar("SELECT ID FROM [Settings].[NewsCategory] WHERE Name = @p0", name))
        Try
            For i = 1 To 12
                Scalar("INSERT INTO [Settings].[News] (NewsCategoryID, AddDate, Title, TextAnnotation, ShowOnMainPage) VALUES (@p0, @p1, @p2, '', 0)",
                       category, New Date(2009, 1, i), "Архивная новость " & i & ".")
            Next
            Dim browser As New Browser()
            Dim page1 = Center(browser.Open("News.aspx?CategoryID=" & category))
            Assert.Contains("Новости - " & name, page1)
            Assert.Contains("Архивная новость 12.", page1)
            Assert.DoesNotContain("Архивная новость 2.", page1)
            Assert.DoesNotContain("Магазин открыт", page1)
            Dim page2 = Center(browser.Open(Regex.Match(page1, "href=""(/News\.aspx\?CategoryID=\d+&amp;Page=2)""").Groups(1).Value.Replace("&amp;", "&")))
            Assert.Contains("Архивная новость 1.", page2)
            Assert.DoesNotContain("Архивная новость 12.", page2)
            Assert.Contains("Магазин открыт", Center(browser.Open("News.aspx")))

            Dim item = Center(browser.Open("NewsView.aspx?ID=" & CInt(Scalar("SELECT NewsID FROM [Settings].[News] WHERE Title = @p0", "Магазин открыт"))))
            Assert.Contains("01.12.2026 :: Магазин открыт", item)
            Assert.Contains("Заказы принимаются круглосуточно.", item)
        Finally
            Scalar("DELETE FROM [Settings].[News] WHERE NewsCategoryID = @p0", category)
            Scalar("DELETE FROM [Settings].[NewsCategory] WHERE ID = @p0", category)
        End Try
    End Sub

    <Fact>
    Public Sub InformationPageAndHomePageTextShow()
        Dim browser As New Browser()
        Dim page = browser.Open("AuxView.aspx?ID=10")
        Assert.Matches("<title>\s*О магазине\s*</title>", page)
        Assert.Contains("Доставка по всей России.", Center(page))
        Assert.Contains("Страница не найдена", Center(browser.Open("AuxView.aspx?ID=99999")))
        Assert.Contains("Добро пожаловать в наш магазин!", Center(browser.Open("")))
    End Sub

    <Fact>
    Public Sub UnsubscribeMailsALinkThatRemovesTheAddressAndKeepsTheReason()
        Dim email = "leaver-" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@shop.example"
        Dim reason = "Причина " & Guid.NewGuid().ToString("N")
        Scalar("INSERT INTO [dbo].[Subscribe] (Email, ActivateCode, DectivateCode, Enable) VALUES (@p0, @p1, @p2, 1)", email, Guid.NewGuid().ToString("N"), Guid.NewGuid().ToString("N"))
        Try
            Dim browser As New Browser()
            browser.Open("SubscribeDeactivate.aspx")
            Dim html = browser.PostBack("", "ctl00$cphMain$txtEmailAdress", email, "ctl00$cphMain$txtDeactivateReason", reason, "ctl00$cphMain$btnDeactivate", "Отписаться")
            Assert.Contains("отправлено письмо", Center(html))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [dbo].[SubscribeDeactivateReason] WHERE MessageText = @p0", reason)))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [dbo].[Subscribe] WHERE Email = @p0", email)))

            Dim mail = WaitForMail("To: " & email, "SubscribeDeactivate.aspx?ID=")
            Assert.NotNull(mail)
            html = browser.Open(Regex.Match(mail, "href='([^']+)'").Groups(1).Value)
            Assert.Contains("Ваш адрес удалён из рассылки", Center(html))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [dbo].[Subscribe] WHERE Email = @p0", email)))
        Finally
            Scalar("DELETE FROM [dbo].[Subscribe] WHERE Email = @p0", email)
            Scalar("DELETE FROM [dbo].[SubscribeDeactivateReason] WHERE MessageText = @p0", reason)
        End Try
    End Sub

    <Fact>
    Public Sub SubmittedLinksAndSectionsWaitForTheMailedActivateAndDeleteLinks()
        Dim tag = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim site1 = "partner-" & tag & ".example", site2 = "other-" & tag & ".example", section = "Раздел " & tag
        Dim sectionId = CStr(Scalar("SELECT ID FROM [SEO].[CategoryLinks] WHERE PSYID = 10"))
        Try
            ' The page's whole form goes back, the shop's link code in its read-only box too.
            Dim browser As New FormClient()
            Dim entries = {"ctl00$cphMain$txtURLSite", site1, "ctl00$cphMain$txtURLPage", site1 & "/links.html", "ctl00$cphMain$txtEmail", "owner@" & site1,
                "ctl00$cphMain$DropDownList1", sectionId, "ctl00$cphMain$lnkAddLink", "Добавить ссылку"}
            Dim html = browser.Post("linksadd.aspx", FormClient.Fields(browser.Open("linksadd.aspx"), entries))
            Assert.Contains("Необходимо указать описание", Center(html))
            html = browser.Post("linksadd.aspx", FormClient.Fields(browser.Open("linksadd.aspx"), entries.Concat({"ctl00$cphMain$txtURLDescription", "Описание " & tag}).ToArray()))
            Assert.Contains("Запрос проверки отправлен", Center(html))
            html = browser.Post("linksadd.aspx", FormClient.Fields(browser.Open("linksadd.aspx"), "__EVENTTARGET", "ctl00$cphMain$lnkAddCategory"))
            html = browser.Post("linksadd.aspx", FormClient.Fields(html, "ctl00$cphMain$txtURLSite", site2, "ctl00$cphMain$txtURLPage", site2 & "/links.html", "ctl00$cphMain$txtEmail", "owner@" & site2,
                "ctl00$cphMain$txtNameNewCategory", section, "ctl00$cphMain$txtURLDescription", "Описание " & tag, "ctl00$cphMain$lnkAddLink", "Добавить ссылку"))
            Assert.Contains("Запрос проверки отправлен", Center(html))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [SEO].[Link] WHERE URLSite IN (@p0, @p1) AND IsVisible = 1", site1, site2)))
            Assert.Equal(0, CInt(Scalar("SELECT IsVisible FROM [SEO].[CategoryLinks] WHERE CategoryName = @p0", section)))
            Assert.DoesNotContain(site1, Center(browser.Open("links.aspx?lcat=10")))
            Assert.DoesNotContain(section, Center(browser.Open("links.aspx")))

            Dim links1 = Regex.Matches(WaitForMail("To: admin@shop.example", site1), "href=""([^""]*activate\.aspx[^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
            Dim links2 = Regex.Matches(WaitForMail("To: admin@shop.example", site2), "href=""([^""]*activate\.aspx[^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
            Assert.Equal(2, links1.Count)
            Assert.Equal(4, links2.Count)

            Assert.Contains("Неверный код активации", Center(browser.Open("linkactivate.aspx?ActivateCode=" & tag)))
            Assert.Contains("Ссылка активирована", Center(browser.Open(links1(0))))
            Assert.NotNull(WaitForMail("To: owner@" & site1, site1))
            Assert.Contains("Раздел активирован", Center(browser.Open(links2(0))))
            Assert.Contains(section, Center(browser.Open("links.aspx")))
            Assert.Contains("Ссылка удалена", Center(browser.Open(links2(3))))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [SEO].[Link] WHERE URLSite = @p0", site2)))
            Assert.Contains("Раздел удалён", Center(browser.Open(links2(1))))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [SEO].[CategoryLinks] WHERE CategoryName = @p0", section)))
            Assert.Contains(site1, Center(browser.Open("links.aspx?lcat=10")))
            Assert.Contains("Ссылка удалена", Center(browser.Open(links1(1))))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [SEO].[Link] WHERE URLSite = @p0", site1)))
        Finally
            Scalar("DELETE FROM [SEO].[Link] WHERE URLSite IN (@p0, @p1)", site1, site2)
            Scalar("DELETE FROM [SEO].[CategoryLinks] WHERE CategoryName = @p0", section)
        End Try
    End Sub
End Class
