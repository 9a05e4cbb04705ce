Imports System.Net
Imports System.Text.RegularExpressions
Imports LanvoLin.Core

''' <summary>Customers, orders, subscribers and newsletters in the admin area of the started site.</summary>
Public Class CustomerOrderAdminTests
    Inherits SiteTest

    ''' <summary>A registered customer (password secret1, e-mail login@shop.example); its login.</summary>
    Private Shared Function NewCustomer(subscribed As Boolean) As String
        Dim login = "t" & Guid.NewGuid().ToString("N").Substring(0, 12)
        SQLData.InsertNewCustomer(1, login, "secret1", "Иван", "Петров", "", "", subscribed, login & "@shop.example")
        EndSession()
        Return login
    End Function

    Private Shared Sub DeleteCustomer(login As String)
        Dim id = CustomerId(login)
        If id IsNot Nothing Then Scalar("DELETE FROM [Customers].[Customer] WHERE ID = @p0", id)
    End Sub

    <Fact>
    Public Sub CustomerIsFoundEditedGivenAPasswordThatLogsInAndDeleted()
        Dim login = NewCustomer(False), other = NewCustomer(False)
        Try
            Dim browser = AdminBrowser()
            browser.Open("Admin/CustomerSearch.aspx")
            Dim html = browser.Submit("", Main & "txtLogin", login, Main & "btnSearch", "Поиск")
            Assert.Contains(">" & login & "</a>", html)
            Assert.Single(Regex.Matches(html, "lbShowCustomerInfo&#39;").Cast(Of Match)())
            browser.PostBack(Main & "DataListCustomers$ctl01$lbShowCustomerInfo")
            Assert.Contains("ViewCustomer.aspx?CustomerID=", browser.Url.ToString())
            Assert.Contains(">" & login & "<", browser.Html)

            ' Another customer opened in a second tab of the same session; the first tab saves.
            Dim firstTab = (browser.Html, browser.Url)
            browser.Open("Admin/ViewCustomer.aspx?CustomerID=" & CustomerId(other))
            browser.Html = firstTab.Item1
            browser.Url = firstTab.Item2
            html = browser.Submit("", Main & "txtFirstName", "Пётр", Main & "txtWWW", "http://pp.example", Main & "chkSubscribed4News", "on", Main & "btnChangeCommonInfo", "x")
            Assert.Contains("успешно сохранена", html)
            Assert.Equal("Пётр http://pp.example 1", CStr(Scalar("SELECT CONCAT(FirstName, ' ', WWW, ' ', Subscribed4News) FROM [Customers].[Customer] WHERE Login = @p0", login)))
            Assert.Equal("Иван", CStr(Scalar("SELECT FirstName FROM [Customers].[Customer] WHERE Login = @p0", other)))

            browser.PostBack(Main & "llbChangePassword")
            browser.PostBack("", Main & "txtNewPassword", "secret2", Main & "txtNewPasswordConfirm", "secret2", Main & "btnChangePassword", "x")
            Assert.Equal(Secure.GetPasswordHash("secret2"), CStr(Scalar("SELECT Password FROM [Customers].[Customer] WHERE Login = @p0", login)))
            Dim shopper As New Browser()
            shopper.Open("default.aspx")
            Assert.Contains("MyAccount.aspx", shopper.PostBack("", "ctl00$txtLogin", login, "ctl00$txtPassword", "secret2", "ctl00$btnLogin", "Войти"))

            browser.Open("Admin/CustomerSearch.aspx")
            browser.Submit("", Main & "txtLogin", login, Main & "btnSearch", "Поиск")
            html = browser.Submit(Main & "DataListCustomers$ctl01$lbDeleteCustomer")
            Assert.DoesNotContain(">" & login & "<", html)
            Assert.Null(CustomerId(login))
        Finally
            DeleteCustomer(login)
            DeleteCustomer(other)
        End Try
    End Sub

    <Fact>
    Public Sub OrderIsFoundByNumberAndStatusShownPrintedChangedWithAMailAndDeleted()
        Dim login = NewCustomer(False)
        Dim email = login & "@shop.example"
        Dim cart As New ShoppingCart(New Basket.BasketDataTable())
        cart.AddProduct("1", 2, 6, 0D)
        Dim orderId = ProductService.AddOrder(New Data.Order With {.CustomerID = CustomerId(login), .ShippingMethodId = 2, .PaymentType = "Оплата по счету", .ShippingCost = 300,
            .Sum = 6280, .OrderDate = Now, .PaymentDate = Now, .CurrencyCode = "RUB", .CurrencyValue = 1, .OrderShoppingCart = cart, .CustomerIP = "10.1.2.3",
            .ShippingName = "Пётр Новиков", .ShippingCountry = "Russian Federation", .ShippingCity = "Москва", .ShippingAddress = "Арбат, 2", .ShippingEmail = email,
            .BillingName = "Пётр Новиков", .BillingCountry = "Russian Federation", .BillingCity = "Москва", .BillingAddress = "Арбат, 2", .BillingEmail = email,
            .PaymentDetails = New Data.PaymentDetails With {.CompanyName = "ООО Ромашка", .INN = "7800000001"}})
        EndSession()
        Try
            Dim browser = AdminBrowser()
            browser.Open("Admin/OrderSearch.aspx")
            Dim html = browser.Submit("", Main & "txtOrderID", CStr(orderId), Main & "btnSearchByID", "Поиск")
            Assert.Contains(">" & orderId & "</a>", html)
            Assert.Contains("Новый | Пётр Новиков (" & login & ")", Shown(html))
            Assert.Contains(">" & orderId & "</a>", browser.PostBack("", Main & "CheckBoxList1$0", "1", Main & "btnSearchByStatus", "Поиск"))
            Assert.DoesNotContain(">" & orderId & "</a>", browser.PostBack("", Main & "CheckBoxList1$3", "4", Main & "btnSearchByStatus", "Поиск"))

            ' An order number with no order leads back to the admin start page.
            browser.Open("Admin/ViewOrder.aspx?OrderID=" & (orderId + 1000))
            Assert.Equal("/Admin/default.aspx", browser.Url.AbsolutePath)
            html = browser.Open("Admin/ViewOrder.aspx?OrderID=" & orderId)
            Assert.Contains("Наушники | 2 990,00руб. | 2 | 5 980,00руб.", Shown(html))
            Assert.Contains("10.1.2.3", html)
            Assert.Contains("6 280,00руб.", Shown(html))
            Assert.Contains("value=""ООО Ромашка""", html)
            Assert.Contains("../Bill2.aspx?orderid=" & (orderId Xor 8367), html)
            Assert.Contains("№ " & orderId, Shown(New Browser().Open("Bill2.aspx?orderid=" & (orderId Xor 8367))))

            Dim changed = Now.AddMinutes(-1)
            html = browser.Submit("", Main & "cboOrderStatus", "2", Main & "chkSendConfirmation", "on", Main & "btnChangeStatus", "Изменить")
            Assert.Contains("(В обработке)", html)
            Assert.InRange(Date.Parse(Regex.Match(html, "'\. at ([\d-]+ [\d:]+)").Groups(1).Value), changed, Now)
            Assert.Equal(2, CInt(Scalar("SELECT OrderStatusID FROM [Order].[Order] WHERE OrderID = @p0", orderId)))
            Assert.NotNull(WaitForMail("To: " & email, "Статус заказа № " & orderId & ": В обработке"))

            browser.Open("Admin/OrderSearch.aspx")
            browser.Submit("", Main & "txtOrderID", CStr(orderId), Main & "btnSearchByID", "Поиск")
            html = browser.Submit(Main & "DataListOrderHistory$ctl01$lbDeleteOrder")
            Assert.DoesNotContain(">" & orderId & "</a>", html)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Order].[OrderedCart] WHERE OrderID = @p0", orderId)))
            Assert.Null(Scalar("SELECT OrderID FROM [Order].[Order] WHERE OrderID = @p0", orderId))
        Finally
            Scalar("CALL [Order].[sp_DeleteOrder](@p0)", orderId)
            DeleteCustomer(login)
        End Try
    End Sub

    <Fact>
    Public Sub NewsletterReachesEachGroupIsLoggedAndTheLogClears()
        Dim login = NewCustomer(True)
        Dim guest = "g" & Guid.NewGuid().ToString("N").Substring(0, 12) & "@shop.example"
        Dim reason = "Слишком часто " & guest
        Scalar("INSERT INTO [Subscribe] (Email, ActivateCode, DectivateCode, Enable, ActivateDate) VALUES (@p0, 'a', 'd', 1, NOW())", guest)
        Scalar("INSERT INTO [SubscribeDeactivateReason] (MessageText) VALUES (@p0)", reason)
        Try
            Dim browser = AdminBrowser()
            Assert.Contains(">" & login & "</a>", browser.Open("Admin/Subscription.aspx"))
            Assert.Contains(guest, browser.Open("Admin/SubscriptionUnreg.aspx"))
            Assert.Contains(reason, browser.Open("Admin/SubscribeDeactivateReason.aspx"))

            browser.Open("Admin/SendMessage.aspx")
            For Each group In {"rbToREG", "rbToUnReg", "rbToAll"}
                Dim title = group & " " & guest
                Dim html = browser.Submit("", Main & "txtTitle", title, Main & "FCKeditor1", "Новости для " & group, Main & "To", group, Main & "btnSend", "Отправить")
                Assert.Contains("Письмо успешно отправлено", html)
                Assert.Contains(title, html)
                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [dbo].[MessageLog] WHERE Title = @p0", title)))
                If group <> "rbToUnReg" Then Assert.NotNull(WaitForMail("To: " & login & "@shop.example", "Здравствуйте, Иван Петров!", "Новости для " & group))
                If group <> "rbToREG" Then Assert.NotNull(WaitForMail("To: " & guest, "Здравствуйте, " & guest & "!", "Новости для " & group))
            Next

            Dim cleared = browser.PostBack(Main & "lnkDeleteFirst", Main & "To", "rbToAll")
            Assert.DoesNotContain(guest, cleared)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [dbo].[MessageLog]")))
        Finally
            Scalar("DELETE FROM [dbo].[MessageLog] WHERE Title LIKE @p0", "%" & guest)
            Scalar("DELETE FROM [Subscribe] WHERE Email = @p0", guest)
            Scalar("DELETE FROM [SubscribeDeactivateReason] WHERE MessageText = @p0", reason)
            DeleteCustomer(login)
        End Try
    End Sub
End Class
