Imports System.Text.RegularExpressions

''' <summary>Polls, information pages and their categories, and the about page on the started site.</summary>
Public Class PollsPagesAdminTests
    Inherits SiteTest

    ''' <summary>The postback target of a link of the given kind in the grid row that shows the text.</summary>
    Private Shared Function RowLink(html As String, text As String, link As String) As String
        Return Regex.Match(html, ">" & Regex.Escape(text) & "</td>.*?__doPostBack\(&#39;([^&]*\$" & link & ")&#39;", RegexOptions.Singleline).Groups(1).Value
    End Function

    Private Shared Function SelectRow(html As String, grid As String, text As String) As String
        Return Regex.Match(html, grid & "&#39;,&#39;(Select\$\d+)&#39;\)"">Select</a></td>(<td>[^<]*</td>)??<td>" & Regex.Escape(text) & "</td>").Groups(1).Value
    End Function

    <Fact>
    Public Sub PollThemeMadeCurrentWithItsAnswersShowsInTheStorefrontPollBlock()
        Dim seeded = Scalar("SELECT ID FROM [Voice].[VoiceTheme] WHERE IsDefault = 1")
        Dim seededName = CStr(Scalar("SELECT Name FROM [Voice].[VoiceTheme] WHERE ID = @p0", seeded))
        Dim browser = AdminBrowser()
        browser.Open("Admin/Voting.aspx")
        browser.PostBack(Main & "lnkAddTheme")
        Dim dv = Main & "DetailsView1$"
        browser.Submit(dv & "ctl04", dv & "txtInsertName", "Тестовый опрос")
        Dim id = Scalar("SELECT ID FROM [Voice].[VoiceTheme] WHERE Name = @p0", "Тестовый опрос")
        Try
            Assert.NotNull(id)
            Assert.False(CBool(Scalar("SELECT IsDefault FROM [Voice].[VoiceTheme] WHERE ID = @p0", id)))
            browser.PostBack(Main & "GridView1", "__EVENTARGUMENT", SelectRow(browser.Html, "GridView1", "Тестовый опрос"))
            browser.PostBack(Main & "lnkAddAnswer")
            Dim dv2 = Main & "DetailsView2$"
            browser.Submit(dv2 & "ctl01", dv2 & "txtInsertName", "Каждый день", dv2 & "txtInsertSort", "10")
            browser.Submit(dv2 & "ctl01", dv2 & "txtInsertName", "Иногда", dv2 & "txtInsertSort", "20")
            browser.Submit(dv2 & "ctl01", dv2 & "txtInsertName", "Скрытый ответ", dv2 & "txtInsertSort", "30", dv2 & "ckbInsertVisible", Nothing)
            Assert.Equal(3, CInt(Scalar("SELECT COUNT(*) FROM [Voice].[Answer] WHERE FKIDTheme = @p0", id)))

            browser.PostBack(RowLink(browser.Html, "Тестовый опрос", "lbSetDefault"))
            Assert.True(CBool(Scalar("SELECT IsDefault FROM [Voice].[VoiceTheme] WHERE ID = @p0", id)))
            Dim shop = New Browser().Open("")
            Assert.Contains("id=""ctl00_Voting_lblTheme"">Тестовый опрос<", shop)
            Assert.Contains(">Каждый день</label>", shop)
            Assert.Contains(">Иногда</label>", shop)
            Assert.DoesNotContain("Скрытый ответ", shop)

            browser.PostBack(RowLink(browser.Html, "Тестовый опрос", "lbDelete"))
            Assert.Null(Scalar("SELECT ID FROM [Voice].[VoiceTheme] WHERE ID = @p0", id))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Voice].[Answer] WHERE FKIDTheme = @p0", id)))
            browser.PostBack(RowLink(browser.Html, seededName, "lbSetDefault"))
            Assert.Contains("id=""ctl00_Voting_lblTheme"">" & seededName & "<", New Browser().Open(""))
        Finally
            Scalar("DELETE FROM [Voice].[Answer] WHERE FKIDTheme IN (SELECT ID FROM [Voice].[VoiceTheme] WHERE Name = @p0)", "Тестовый опрос")
            Scalar("DELETE FROM [Voice].[VoiceTheme] WHERE Name = @p0", "Тестовый опрос")
            Scalar("UPDATE [Voice].[VoiceTheme] SET IsDefault = CASE WHEN ID = @p0 THEN 1 ELSE 0 END", seeded)
        End Try
    End Sub

    <Fact>
    Public Sub InformationPagesAreAddedUpToTheTrialLimitAndCategoriesAreEdited()
        Dim browser = AdminBrowser()
        Dim dv = Main & "DetailsView1$"
        Dim room = 5 - CInt(Scalar("SELECT COUNT(AuxPageID) FROM [Settings].[AuxPage] WHERE AddDate >= '20100517'"))
        Try
            For i = 1 To room
                browser.Open("Admin/AuxPage.aspx")
                browser.PostBack(Main & "lnkAdd")
                Assert.Equal("?cmd=addnew", browser.Url.Query)
                browser.Submit(dv & "ctl07", dv & "ctl01", "Тестовая страница " & i, dv & "txtPageText", "Текст страницы " & i, dv & "DropDownList2", "1")
            Next
            Assert.Equal(room, CInt(Scalar("SELECT COUNT(*) FROM [Settings].[AuxPage] WHERE PageName LIKE 'Тестовая страница%'")))
            Dim psy = Scalar("SELECT PsyID FROM [Settings].[AuxPage] WHERE PageName = 'Тестовая страница 1'")
            Assert.Contains("Текст страницы 1", New Browser().Open("AuxView.aspx?ID=" & psy))

            browser.Open("Admin/AuxPage.aspx")
            Assert.Contains("Технический совет", browser.PostBack(Main & "lnkAdd"))
            Assert.Equal("", browser.Url.Query)
            browser.Open("Admin/AuxPage.aspx?cmd=addnew")
            Assert.Contains("Технический совет", browser.Submit(dv & "ctl07", dv & "ctl01", "Лишняя страница", dv & "txtPageText", "Лишний текст", dv & "DropDownList2", "1"))
            Assert.Null(Scalar("SELECT PsyID FROM [Settings].[AuxPage] WHERE PageName = 'Лишняя страница'"))

            browser.Open("Admin/AuxPage.aspx")
            browser.PostBack(Main & "DropDownList1", Main & "DropDownList1", "1")
            browser.Submit("", Main & "DropDownList1", "1", Main & "txtPageID", psy.ToString(), Main & "btnToGoAuxID", "Перейти")
            Dim html = browser.Submit(dv & "ctl07", dv & "ctl02", "Новый заголовок", dv & "txtPageText", "Новый текст", dv & "DropDownList2", "1", Main & "DropDownList1", "0")
            Assert.Equal("Новый текст", Scalar("SELECT PageText FROM [Settings].[AuxPage] WHERE PsyID = @p0", psy))
            Assert.Equal("Новый заголовок", Scalar("SELECT PageTitle FROM [Settings].[AuxPage] WHERE PsyID = @p0", psy))
            html = browser.PostBack(Main & "GridView1", "__EVENTARGUMENT", "Delete$" & Regex.Matches(html, "href=""AuxPage.aspx\?ID=\d+").Cast(Of Match)().ToList().FindIndex(Function(m) m.Value.EndsWith("=" & psy.ToString())))
            Assert.Null(Scalar("SELECT PsyID FROM [Settings].[AuxPage] WHERE PsyID = @p0", psy))
            Assert.Contains("href=""AuxPage.aspx?ID=10""", html)
            Assert.DoesNotContain("href=""AuxPage.aspx?ID=" & psy.ToString() & """", html)
        Finally
            Scalar("DELETE FROM [Settings].[AuxPage] WHERE PageName LIKE 'Тестовая страница%' OR PageName = 'Лишняя страница'")
        End Try

        browser.Open("Admin/AuxCategory.aspx")
        browser.PostBack(Main & "lnkAdd")
        browser.Submit(dv & "ctl03", dv & "ctl01", "Тестовая категория", dv & "ctl02", "x")
        Try
            Assert.Equal(0, CInt(Scalar("SELECT SortOrder FROM [Settings].[AuxCategory] WHERE Name = 'Тестовая категория'")))
            browser.PostBack(Main & "GridView1", "__EVENTARGUMENT", SelectRow(browser.Html, "GridView1", "Тестовая категория"))
            Dim template = Scalar("SELECT AuxPageID FROM [Settings].[AuxPage] WHERE PsyID = 10").ToString()
            Dim html = browser.Submit("", dv & "btnTemplate", "Download Template", dv & "DropDownList1", template)
            Assert.Contains(CStr(Scalar("SELECT PageText FROM [Settings].[AuxPage] WHERE PsyID = 10")), Net.WebUtility.HtmlDecode(html))
            browser.Submit(dv & "ctl03", dv & "ctl01", "Категория изменена", dv & "ctl02", "7")
            Assert.Equal(7, CInt(Scalar("SELECT SortOrder FROM [Settings].[AuxCategory] WHERE Name = 'Категория изменена'")))
            browser.PostBack(Main & "DetailsView1", "__EVENTARGUMENT", "Delete$0")
            Assert.Null(Scalar("SELECT ID FROM [Settings].[AuxCategory] WHERE Name = 'Категория изменена'"))
        Finally
            Scalar("DELETE FROM [Settings].[AuxCategory] WHERE Name IN ('Тестовая категория', 'Категория изменена')")
        End Try
    End Sub

    <Fact>
    Public Sub AboutPageOpensForTheAdminOnly()
        Dim browser = AdminBrowser()
        Assert.Contains("О программном обеспечении", browser.Open("Admin/about.aspx"))
        Assert.Equal("/Admin/about.aspx", browser.Url.AbsolutePath)
        Dim visitor As New Browser()
        visitor.Open("Admin/about.aspx")
        Assert.Equal("/default.aspx", visitor.Url.AbsolutePath)
    End Sub
End Class
