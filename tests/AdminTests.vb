Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>The admin area, dashboard, best sellers, countries, bug tracker, SQL page and common settings on the started site; empty entries in the admin forms.</summary>
Public Class AdminTests
    Inherits SiteTest

    Private Shared Function Label(html As String, id As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(html, "id=""ctl00_cphMain_" & id & """[^>]*>(.*?)</span>").Groups(1).Value).Trim()
    End Function

    Private Shared Function Sum(label As String) As Decimal
        Return If(label = "", 0D, Decimal.Parse(Regex.Replace(label, "[^\d,]", ""), Globalization.CultureInfo.GetCultureInfo("ru-RU")))
    End Function

    Private Shared Function SignIn(browser As Browser, login As String, password As String) As String
        browser.Open("")
        Return browser.PostBack("", "ctl00$txtLogin", login, "ctl00$txtPassword", password, "ctl00$btnLogin", "Вход")
    End Function

    <Fact>
    Public Sub AdminAreaLetsTheAdminInAndSendsOthersToTheShop()
        Dim visitor As New Browser()
        visitor.Open("Admin/CommonSettings.aspx")
        Assert.Equal("/default.aspx", visitor.Url.AbsolutePath)

        Dim login = "t" & Guid.NewGuid().ToString("N").Substring(0, 12)
        SQLData.InsertNewCustomer(1, login, "secret1", "Иван", "Петров", "", "", False, login & "@shop.example")
        Try
            Dim shopper As New Browser()
            SignIn(shopper, login, "secret1")
            shopper.Open("Admin/")
            Assert.Equal("/default.aspx", shopper.Url.AbsolutePath)
        Finally
            Scalar("DELETE FROM [Customers].[Customer] WHERE Login = @p0", login)
        End Try

        Dim admin As New Browser()
        SignIn(admin, "admin", "123")
        Dim html = admin.Open("Admin/")
        Assert.Equal("/Admin/", admin.Url.AbsolutePath)
        Assert.Contains("href=""CommonSettings.aspx""", html)
        Assert.Contains("Наличными при получении", Regex.Match(html, "id=""ctl00_blPaymentMethods"".*?</ul>", RegexOptions.Singleline).Value)
        Assert.Contains("Курьерская доставка", Regex.Match(html, "id=""ctl00_blShippingMethods"".*?</ul>", RegexOptions.Singleline).Value)
    End Sub

    <Fact>
    Public Sub DashboardCountsFollowTheStoredOrders()
        Dim browser = AdminBrowser()
        Dim before = browser.Open("Admin/")
        Dim ids As New List(Of Integer)
        Try
            For Each order In {({1, 1000D, 0}), ({2, 250.5D, 0}), ({1, 300D, -1})}
                ids.Add(CInt(Scalar("INSERT INTO [Order].[Order] (OrderStatusID, Sum, OrderDate, CurrencyCode, CurrencyValue) VALUES (@p0, @p1, @p2, 'RUB', 1); SELECT LAST_INSERT_ID()",
                                    order(0), order(1), Now.AddDays(CInt(order(2))))))
            Next
            Dim after = browser.Open("Admin/")
            For Each count In {("lblAllOrdersCOUNT", 3), ("lblNewOrdersCOUNT", 2), ("lblTodayOrderCOUNT", 2), ("lblLastDayOrdersCOUNT", 1), ("lblLastMonthOrderCOUNT", If(Now.Day > 1, 3, 2))}
                Assert.Equal(CInt(Label(before, count.Item1)) + count.Item2, CInt(Label(after, count.Item1)))
            Next
            Assert.Equal(Sum(Label(before, "lblSUMTodayOrders")) + 1250.5D, Sum(Label(after, "lblSUMTodayOrders")))
            Assert.Equal(Sum(Label(before, "lblNewOrdersSum")) + 1300D, Sum(Label(after, "lblNewOrdersSum")))
            Assert.Equal(CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Product]")), CInt(Label(after, "lblCommonProductsCOUNT")))
            Assert.Equal(CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[Currency]")), CInt(Label(after, "lblCurrencyCount")))
        Finally
            For Each id In ids
                Scalar("DELETE FROM [Order].[Order] WHERE OrderID = @p0", id)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub HandPickedBestSellerShowsInTheStorefrontBlock()
        Dim browser = AdminBrowser()
        Try
            browser.Open("Admin/BestSellers.aspx")
            browser.PostBack("", Main & "BestSellersSource", "CustomRadioButton", Main & "SaveSettingsButton", "Сохранить")
            Assert.True(CBool(Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'UseFakeBestSellers'")))
            Dim html = browser.PostBack(Main & "LinkButton1", Main & "BestSellersSource", "CustomRadioButton")
            Assert.Contains(">Книги</a>", html)
            html = browser.PostBack("", Main & "BestSellersSource", "CustomRadioButton", "TreeView_SelectedValue", "2", Main & "btnOkParent", "OK")
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Catalog].[FakeBestSellers] WHERE ProductId = '2'")))
            Assert.Contains("Книга рецептов", Regex.Match(html, "id=""ctl00_cphMain_GridView2"".*?</table>", RegexOptions.Singleline).Value)
            Dim block = Regex.Match(New Browser().Open(""), "Лидеры продаж</h3>.*?</ol>", RegexOptions.Singleline).Value
            Assert.Contains("Details.aspx?ProductID=2"">Книга рецептов</a>", block)
        Finally
            Scalar("DELETE FROM [Catalog].[FakeBestSellers] WHERE ProductId = '2'")
            Scalar("UPDATE [Settings].[Settings] SET Value = '0' WHERE Name = 'UseFakeBestSellers'")
        End Try
    End Sub

    <Fact>
    Public Sub CountryAndRegionAreAddedEditedAndDeleted()
        Dim browser = AdminBrowser()
        Dim name = "Testland" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Const Details As String = Main & "DetailsView1$"
        Const Region As String = Main & "GridViewRegions$ctl02$"
        Try
            browser.Open("Admin/Country.aspx")
            browser.PostBack(Main & "LinkButton1")
            browser.PostBack(Details & "ctl04", Details & "ctl01", name, Details & "ctl02", "TL", Details & "ctl03", "TLD")
            Dim id = Scalar("SELECT CountryID FROM [Customers].[Country] WHERE CountryName = @p0 AND CountryISO3 = 'TLD'", name)
            Assert.NotNull(id)

            Dim html = browser.PostBack("", Main & "tbSearchInName", name, Main & "btnSearch", "Найти")
            Assert.Contains(name, html)
            Assert.DoesNotContain("Belarus", html)
            browser.PostBack(Main & "GridViewCountry", "__EVENTARGUMENT", "Select$0")
            browser.PostBack(Main & "DetailsView1", "__EVENTARGUMENT", "Edit$0")
            browser.PostBack(Details & "ctl04", Details & "ctl01", name, Details & "ctl02", "TL", Details & "ctl03", "TLX")
            Assert.Equal("TLX", Scalar("SELECT CountryISO3 FROM [Customers].[Country] WHERE CountryID = @p0", id))

            html = browser.PostBack(Main & "GridViewCountry", "__EVENTARGUMENT", "SelectRegions$0")
            Assert.EndsWith("country=" & id.ToString(), browser.Url.Query)
            browser.PostBack(Region & "lbDeleteRegion", Region & "TextBoxRegionName", "Test Region", Region & "TextBoxRegionCode", "TR", Region & "TextBoxRegionSortIndex", "5")
            Assert.Equal("TR", Scalar("SELECT RegionCode FROM [Customers].[Region] WHERE CountryID = @p0 AND RegionName = 'Test Region' AND RegionSort = 5", id))
            browser.PostBack("", Region & "TextBoxRegionName", "Test Region 2", Region & "TextBoxRegionCode", "TR", Region & "TextBoxRegionSortIndex", "7", Main & "btnSaveChanges", "Сохранить")
            Assert.Equal(7, CInt(Scalar("SELECT RegionSort FROM [Customers].[Region] WHERE CountryID = @p0 AND RegionName = 'Test Region 2'", id)))
            browser.PostBack(Region & "lbDeleteRegion")
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Customers].[Region] WHERE CountryID = @p0", id)))

            browser.Open("Admin/Country.aspx?Name=" & name)
            browser.PostBack(Main & "GridViewCountry", "__EVENTARGUMENT", "Select$0")
            browser.PostBack(Main & "DetailsView1", "__EVENTARGUMENT", "Delete$0")
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Customers].[Country] WHERE CountryID = @p0", id)))
        Finally
            Scalar("DELETE FROM [Customers].[Region] WHERE CountryID IN (SELECT CountryID FROM [Customers].[Country] WHERE CountryName = @p0)", name)
            Scalar("DELETE FROM [Customers].[Country] WHERE CountryName = @p0", name)
        End Try
    End Sub

    <Fact>
    Public Sub EmptyEntriesShowThePageMessageAndStoreNothing()
        Const Dv As String = Main & "DetailsView1$"
        ' The page, the postbacks that open its form (event target, argument after ":"), the link that sends it, the
        ' fields posted over the form as shown, the page's message and the rows that the empty entry would store.
        Dim cases As (Page As String, Open As String, Send As String, Fields As String(), Message As String, Rows As String)() = {
            ("BestSellers.aspx", "GridView2:Select$0;DetailsView1:New$0", "DetailsView1$ctl03", {Dv & "ctl01", "1"}, "Укажите порядок", "[Catalog].[FakeBestSellers] WHERE ProductId = '1'"),
            ("Country.aspx", "LinkButton1", "DetailsView1$ctl04", {Dv & "ctl02", "TL", Dv & "ctl03", "TLD"}, "Укажите название", "[Customers].[Country] WHERE CountryISO3 = 'TLD'"),
            ("Currencies.aspx", "LinkButton1", "DetailsView1$ctl07", {Dv & "ctl02", "тг", Dv & "ctl03", "0,2", Dv & "ctl04", "KZT"}, "Введите название валюты", "[Catalog].[Currency] WHERE CurrencyISO3 = 'KZT'"),
            ("MailFormat.aspx", "lnkAdd", "DetailsView1$ctl02", {Dv & "FCKeditor1", "Письмо без названия"}, "Укажите название шаблона", "[Settings].[MailFormat] WHERE FormatText = 'Письмо без названия'"),
            ("Properties.aspx", "LinkButton1", "DetailsView2$ctl02", {}, "Введите название свойства", "[Catalog].[Property] WHERE Name = '' OR Name IS NULL"),
            ("ShippingMethod.aspx", "LinkButton1", "DetailsView2$ctl05", {Main & "DetailsView2$ctl02", "Доставка без названия"}, "Поле ""Название"" должно быть заполнено", "[Order].[ShippingMethod] WHERE Description = 'Доставка без названия'"),
            ("AuxCategory.aspx", "lnkAdd", "DetailsView1$ctl03", {Dv & "ctl02", "5"}, "Введите название категории.", "[Settings].[AuxCategory] WHERE Name = '' OR Name IS NULL"),
            ("AuxPage.aspx?cmd=addnew", "", "DetailsView1$ctl07", {Dv & "ctl01", "Страница без текста"}, "Введите текст.", "[Settings].[AuxPage] WHERE PageName = 'Страница без текста'")}
        Scalar("INSERT INTO [Catalog].[FakeBestSellers] (ProductId, SortOrder, AddDate) VALUES ('2', 0, @p0)", Now)
        Scalar("UPDATE [Settings].[Settings] SET Value = '1' WHERE Name = 'UseFakeBestSellers'")
        Dim client = FormClient.Admin()
        Try
            For Each c In cases
                Dim html = client.Open("Admin/" & c.Page)
                For Each link In c.Open.Split({";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) (l & ":").Split(":"c))
                    html = client.Post(client.Url.PathAndQuery, FormClient.Fields(html, "__EVENTTARGET", Main & link(0), "__EVENTARGUMENT", link(1)))
                Next
                html = client.Post(client.Url.PathAndQuery, FormClient.Fields(html, c.Fields.Concat({"__EVENTTARGET", Main & c.Send}).ToArray()))
                Assert.Contains(c.Message, html)
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM " & c.Rows)))
            Next
        Finally
            For Each c In cases
                Scalar("DELETE FROM " & c.Rows)
            Next
            Scalar("DELETE FROM [Catalog].[FakeBestSellers] WHERE ProductId = '2'")
            Scalar("UPDATE [Settings].[Settings] SET Value = '0' WHERE Name = 'UseFakeBestSellers'")
        End Try
    End Sub

    <Fact>
    Public Sub LoggedErrorShowsInTheBugTrackerWithItsDetails()
        Dim browser = AdminBrowser()
        Dim token = "zq" & Guid.NewGuid().ToString("N").Substring(0, 8)
        browser.Open("Admin/Country.aspx?country=" & token)
        Dim html = browser.Open("Admin/BugTracker.aspx")
        Dim link = Regex.Match(html, "<a href=""(BugTrackerDetails\.aspx\?Timestamp=\w+&(?:amp;)?Type=Internal)"">[^<]*</a></td><td>[^<]*" & token)
        Assert.True(link.Success)
        html = browser.Open("Admin/" & WebUtility.HtmlDecode(link.Groups(1).Value))
        Assert.Contains(token, html)
        Assert.Contains("Country.aspx?country=" & token, html)

        ' A blank line in the 404 log is passed over.
        browser.Open(token & ".aspx")
        File.AppendAllText(Path.Combine(Root, "www", "App_Data", "errlog", "Log_Err404.log"), Environment.NewLine)
        Assert.Contains(token & ".aspx", browser.Open("Admin/BugTrackerError404.aspx"))
    End Sub

    <Fact>
    Public Sub SqlPageRefusesAStatementOutsideADebugSession()
        Dim client = FormClient.Admin()
        client.Open("Admin/SQLexec.aspx")
        Assert.Equal("/Admin/default.aspx", client.Url.AbsolutePath)
        Dim format = Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'AdminDateFormat'")
        client.Post("Admin/SQLexec.aspx", FormClient.Fields("", Main & "TextBox1", "UPDATE Settings.Settings SET Value = 'sqlexec' WHERE Name = 'AdminDateFormat'", Main & "Button1", "OK"))
        Assert.Equal("/Admin/default.aspx", client.Url.AbsolutePath)
        Assert.Equal(format, Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'AdminDateFormat'"))
    End Sub

    <Fact>
    Public Sub SettingsReachTheStorefrontTheLogoIsServedAndTheAdminPasswordChanges()
        Dim saved As New DataTable()
        Using adapter As New SqlDataAdapter("SELECT Name, Value FROM [Settings].[Settings]", Connection.GetConnectionString())
            adapter.Fill(saved)
        End Using
        Dim logo = Convert.FromBase64String("R0lGODlhAQABAIAAAAAAAP///yH5BAEAAAAALAAAAAABAAEAAAIBRAA7")
        Dim client = FormClient.Admin()
        Try
            Dim html = client.Open("Admin/CommonSettings.aspx")
            client.Post("Admin/CommonSettings.aspx", FormClient.Fields(html, Main & "CheckBoxNews", Nothing, Main & "btnSave", "Сохранить"), Main & "fuLogoImage", logo)
            Assert.Equal("False", Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'ShowNewsOnMainPage'"))
            Dim file = CStr(Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'MainPageLogoFileName'"))
            Assert.StartsWith("logo", file)
            Dim home = New Browser().Open("")
            Assert.DoesNotContain("Новые книги в каталоге", home)
            Assert.Contains("products_pictures/" & file, home)
            Using http As New HttpClient()
                Assert.Equal(logo, http.GetByteArrayAsync(New Uri(Browser.Site, "products_pictures/" & file)).Result)
            End Using

            html = client.Post("Admin/CommonSettings.aspx", FormClient.Fields(client.Open("Admin/CommonSettings.aspx"), "__EVENTTARGET", Main & "lbChangeAdminPassword"))
            client.Post("Admin/CommonSettings.aspx", FormClient.Fields(html, Main & "txtPassword", "n3w-pass", Main & "txtConfirmPassword", "n3w-pass", Main & "btnChangeAdminPassword", "Изменить"))
            Assert.Equal(Secure.GetPasswordHash("n3w-pass"), Scalar("SELECT Password FROM [Customers].[Customer] WHERE Login = 'admin'"))
            Dim admin As New Browser()
            SignIn(admin, "admin", "n3w-pass")
            admin.Open("Admin/")
            Assert.Equal("/Admin/", admin.Url.AbsolutePath)
        Finally
            Scalar("UPDATE [Customers].[Customer] SET Password = @p0 WHERE Login = 'admin'", Secure.GetPasswordHash("123"))
            Dim file = Scalar("SELECT Value FROM [Settings].[Settings] WHERE Name = 'MainPageLogoFileName'")?.ToString()
            If file <> "" Then IO.File.Delete(Path.Combine(Root, "www", "products_pictures", file))
            For Each row As DataRow In saved.Rows
                Scalar("UPDATE [Settings].[Settings] SET Value = @p1 WHERE Name = @p0", row("Name"), row("Value"))
            Next
        End Try
    End Sub
End Class
