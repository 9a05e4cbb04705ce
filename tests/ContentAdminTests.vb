Imports System.Text.RegularExpressions

''' <summary>Mail templates, news admin and news meta, page parts, SEO settings and the site map.</summary>
Public Class ContentAdminTests
    Inherits SiteTest

    ''' <summary>The index of the grid row whose first text cell after the select link is the given text.</summary>
    Private Shared Function RowIndex(html As String, text As String) As String
        Return Regex.Match(html, "Select\$(\d+)&#39;\)"">Select</a></td><td>" & Regex.Escape(text) & "<").Groups(1).Value
    End Function

    <Fact>
    Public Sub ChangedMailTemplateShapesTheNextMailOfItsType()
        Const Name As String = "Подтверждение e-mail подписчика"
        Dim id = CInt(Scalar("SELECT MailFormatID FROM [Settings].[MailFormat] WHERE FormatType = 7 AND FormatName = @p0", Name))
        Dim text = CStr(Scalar("SELECT FormatText FROM [Settings].[MailFormat] WHERE MailFormatID = @p0", id))
        Dim modified = Scalar("SELECT ModifyDate FROM [Settings].[MailFormat] WHERE MailFormatID = @p0", id)
        Dim token = "Шаблон " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim email = "leaver-" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@shop.example"
        Const Details As String = Main & "DetailsView1$"
        Try
            Dim browser = AdminBrowser()
            browser.Open("Admin/MailFormat.aspx")
            browser.PostBack(Main & "GridView1", "__EVENTARGUMENT", "Select$" & RowIndex(browser.Html, Name))
            Assert.Contains(text.Replace("<", "&lt;").Replace(">", "&gt;"), browser.Html)
            browser.Submit(Details & "ctl02", Details & "FCKeditor1", token & ": #LINK#", Details & "DropDownList2", "7")
            Assert.Equal(token & ": #LINK#", Scalar("SELECT FormatText FROM [Settings].[MailFormat] WHERE MailFormatID = @p0", id))

            Scalar("INSERT INTO [dbo].[Subscribe] (Email, ActivateCode, DectivateCode, Enable) VALUES (@p0, @p1, @p2, 1)", email, Guid.NewGuid().ToString("N"), Guid.NewGuid().ToString("N"))
            Dim visitor As New Browser()
            visitor.Open("SubscribeDeactivate.aspx")
            visitor.PostBack("", Main & "txtEmailAdress", email, Main & "txtDeactivateReason", token, Main & "btnDeactivate", "Отписаться")
            Dim mail = WaitForMail("To: " & email, token & ": <a href='")
            Assert.NotNull(mail)
            Assert.Contains("SubscribeDeactivate.aspx?ID=", mail)
        Finally
            Scalar("UPDATE [Settings].[MailFormat] SET FormatName = @p1, FormatText = @p2, FormatType = 7, SortOrder = 0, Enable = 1, ModifyDate = @p3 WHERE MailFormatID = @p0", id, Name, text, modified)
            Scalar("DELETE FROM [dbo].[Subscribe] WHERE Email = @p0", email)
            Scalar("DELETE FROM [dbo].[SubscribeDeactivateReason] WHERE MessageText = @p0", token)
        End Try
    End Sub

    <Fact>
    Public Sub NewsItemIsDeletedWithItsPictureAndNewsMetaIsSaved()
        Dim title = "Новость " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim folder = Path.Combine(Root, "www", "news_pictures")
        Dim picture = Path.Combine(folder, title.Substring(8) & ".gif")
        Directory.CreateDirectory(folder)
        File.WriteAllBytes(picture, {71, 73, 70, 56, 57, 97})
        Scalar("INSERT INTO [Settings].[News] (NewsCategoryID, AddDate, Title, Picture, ShowOnMainPage) VALUES (1, @p0, @p1, @p2, 0)", New Date(2030, 1, 1), title, Path.GetFileName(picture))
        Dim meta = {"NewsMetaTitle", "NewsMetaKeywords", "NewsMetaDescription"}.ToDictionary(Function(n) n, Function(n) CStr(Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = @p0", n)))
        Try
            Dim browser = AdminBrowser()
            browser.Open("Admin/NewsAdmin2.aspx")
            Dim html = browser.PostBack(Main & "DropDownList1", Main & "DropDownList1", "1")
            Dim id = Scalar("SELECT NewsID FROM [Settings].[News] WHERE Title = @p0", title)
            Dim target = Regex.Match(html, "NewsView\.aspx\?ID=" & id.ToString() & """.*?__doPostBack\(&#39;([^&]+lbDelete)&#39;", RegexOptions.Singleline).Groups(1).Value
            html = browser.PostBack(target)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Settings].[News] WHERE Title = @p0", title)))
            Assert.False(File.Exists(picture))
            Assert.DoesNotContain(title, html)
            Assert.Contains("Магазин открыт", html)

            browser.PostBack(Main & "lbSEO")
            html = browser.Submit("", Main & "txtTitle", "Новости " & title, Main & "txtMetaKeys", "архив, " & title, Main & "txtMetaDescription", "Все новости " & title, Main & "btnSave", "Сохранить")
            Assert.Contains("Сохранено успешно", html)
            Assert.Equal("Новости " & title, Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'NewsMetaTitle'"))
            Assert.Equal("архив, " & title, Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'NewsMetaKeywords'"))
            Assert.Equal("Все новости " & title, Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'NewsMetaDescription'"))
            Dim again = AdminBrowser()
            again.Open("Admin/NewsAdmin2.aspx")
            Assert.Contains("value=""Новости " & title & """", again.PostBack(Main & "lbSEO"))
        Finally
            Scalar("DELETE FROM [Settings].[News] WHERE Title = @p0", title)
            File.Delete(picture)
            For Each m In meta
                Scalar("UPDATE [Settings].[Settings] SET Value = @p1 WHERE Name = @p0", m.Key, m.Value)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub EditedPagePartIsWhatTheShopReadsByItsKey()
        Dim key = "block_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Const View As String = Main & "dView$"
        Try
            Dim browser = AdminBrowser()
            browser.Open("Admin/PageParts.aspx")
            browser.PostBack(Main & "lbAddPagePart")
            Dim html = browser.PostBack(View & "ctl03", View & "ctl01", key, View & "ctl02", "Доставка", View & "fckContent", "Доставка за 1 день")
            Assert.Contains(key, html)
            Assert.Equal("Доставка за 1 день", Core.CMSService.GetPagePart(key).Content)

            browser.PostBack(Main & "grid", "__EVENTARGUMENT", "Select$" & RowIndex(html, key))
            browser.Submit(View & "ctl03", View & "ctl02", "Условия доставки", View & "fckContent", "Доставка за 2 дня")
            Dim part = Core.CMSService.GetPagePart(key)
            Assert.Equal("Условия доставки", part.InnerName)
            Assert.Equal("Доставка за 2 дня", part.Content)
        Finally
            Scalar("DELETE FROM [CMS].[PagePart] WHERE [Key] = @p0", key)
        End Try
    End Sub

    <Fact>
    Public Sub SeoSettingsAreSavedAndShownToLinkPartners()
        Dim code = CStr(Scalar("SELECT ParamValue FROM [SEO].[Settings] WHERE ParamName = 'SiteLinksURL'"))
        Dim email = CStr(Scalar("SELECT ParamValue FROM [SEO].[Settings] WHERE ParamName = 'EmailActivate'"))
        Dim token = Guid.NewGuid().ToString("N").Substring(0, 8)
        Try
            Dim browser = AdminBrowser()
            browser.Open("Admin/SettingsSEO.aspx")
            Dim html = browser.Submit("", Main & "txtEmail", "seo-" & token & "@shop.example", Main & "txtCodeSite", "Код партнёра " & token, Main & "btnSave", "Сохранить")
            Assert.Contains("Сохранено успешно", html)
            Assert.Equal("Код партнёра " & token, Scalar("SELECT ParamValue FROM [SEO].[Settings] WHERE ParamName = 'SiteLinksURL'"))
            Assert.Equal("seo-" & token & "@shop.example", Scalar("SELECT ParamValue FROM [SEO].[Settings] WHERE ParamName = 'EmailActivate'"))
            Assert.Contains("Код партнёра " & token & "</textarea>", New Browser().Open("linksadd.aspx"))
        Finally
            Scalar("UPDATE [SEO].[Settings] SET ParamValue = @p0 WHERE ParamName = 'SiteLinksURL'", code)
            Scalar("UPDATE [SEO].[Settings] SET ParamValue = @p0 WHERE ParamName = 'EmailActivate'", email)
        End Try
    End Sub

    <Fact>
    Public Sub GeneratedSiteMapListsTheCatalog()
        Dim file = Path.Combine(Root, "www", "SiteMap.htm")
        Dim existed = IO.File.Exists(file)
        Try
            Dim browser = AdminBrowser()
            browser.Open("Admin/SiteMapping.aspx")
            Dim html = browser.PostBack("", Main & "btnCreateMap", "Генерировать")
            Assert.DoesNotContain("---", Regex.Match(html, "id=""ctl00_cphMain_lastMod"">[^<]*").Value)
            Assert.True(IO.File.Exists(file))
            Dim map = New Browser().Open("SiteMap.htm")
            Assert.Contains("<a href='Catalog.aspx?CategoryID=1'>Электроника</a>", map)
            Assert.Contains("<a href='details.aspx?ProductID=1'>Наушники</a>", map)
            Assert.Contains("<a href='Catalog.aspx?CategoryID=2'>Книги</a>", map)
            Assert.Contains("<a href='details.aspx?ProductID=2'>Книга рецептов</a>", map)
            Assert.Contains("Магазин открыт", map)
            For Each link In {"Catalog.aspx?CategoryID=1", "details.aspx?ProductID=1"}
                Dim page As New Browser()
                Assert.Contains("Наушники", page.Open(link))
                Assert.DoesNotContain("err404", page.Url.ToString())
            Next
        Finally
            If Not existed Then IO.File.Delete(file)
        End Try
    End Sub
End Class
