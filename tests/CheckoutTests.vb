Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports LanvoLin.Core
Imports LanvoLin.Modules.Payment

''' <summary>The cart, log-in, checkout, payment papers and my account on the started site.</summary>
Public Class CheckoutTests
    Inherits SiteTest

    Private Shared Function Label(html As String, id As String) As String
        Return Shown(Regex.Match(html, "id=""ctl00_cphMain_" & id & """[^>]*>(.*?)</span>").Groups(1).Value).Trim()
    End Function

    ''' <summary>A registered customer (password secret1) whose saved cart holds the given product ids and amounts.</summary>
    Private Shared Function NewCustomer(ParamArray cart() As Object) As String
        Dim login = "t" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Dim id = SQLData.InsertNewCustomer(1, login, "secret1", "Иван", "Петров", "", "", False, login & "@shop.example")
        For i = 0 To cart.Length - 1 Step 2
            ProductService.UpdateInsertCustomerTempOrder(id, CStr(cart(i)), CStr(cart(i + 1)), Nothing)
        Next
        Return login
    End Function

    ''' <summary>An order of two headphones with courier delivery, stored as the checkout stores it.</summary>
    Private Shared Function AddOrder(customer As String, email As String, paymentType As String) As Integer
        Dim cart As New ShoppingCart(New Basket.BasketDataTable())
        cart.AddProduct("1", 2, 6, 0D)
        Return ProductService.AddOrder(New Data.Order With {.CustomerID = customer, .ShippingMethodId = 2, .PaymentType = paymentType, .ShippingCost = 300, .Sum = 6280,
            .OrderDate = Now, .PaymentDate = Now, .CurrencyCode = "RUB", .CurrencyValue = 1, .OrderShoppingCart = cart,
            .ShippingName = "Пётр Новиков", .ShippingCountry = "Russian Federation", .ShippingCity = "Москва", .ShippingAddress = "Арбат, 2", .ShippingEmail = email,
            .BillingName = "Пётр Новиков", .BillingCountry = "Russian Federation", .BillingCity = "Москва", .BillingAddress = "Арбат, 2", .BillingEmail = email,
            .PaymentDetails = New Data.PaymentDetails With {.CompanyName = "ООО Ромашка", .INN = "7800000001"}})
    End Function

    Private Shared Sub DeleteOrder(orderId As Integer)
        For Each table In {"OrderedCart", "ShoppingCart", "PaymentDetails", "Notification", "Order"}
            Scalar("DELETE FROM [Order].[" & table & "] WHERE OrderID = @p0", orderId)
        Next
    End Sub

    Private Shared Sub DeleteCustomer(login As String)
        Dim id = CustomerId(login)
        If id Is Nothing Then Return
        Scalar("DELETE FROM [Order].[TempShoppingCart] WHERE CustomerID = @p0", id)
        Scalar("DELETE FROM [Customers].[CustomerContact] WHERE CustomerID = @p0", id)
        Scalar("DELETE FROM [Customers].[Customer] WHERE ID = @p0", id)
    End Sub

    Private Shared Function SignIn(browser As Browser, login As String, password As String) As String
        Return browser.PostBack("", "ctl00$txtLogin", login, "ctl00$txtPassword", password, "ctl00$btnLogin", "Войти")
    End Function

    <Fact>
    Public Sub CartQuantitiesRemovalClearingAndVolumeDiscountChangeTheTotals()
        Dim login = NewCustomer("1", 2, "2", 3)
        Try
            Dim browser As New Browser()
            browser.Open("ShoppingCart.aspx")
            Dim html = SignIn(browser, login, "secret1")
            Assert.Equal("7 661,50руб.", Label(html, "lblTotalPrice"))
            browser.PostBack("", Main & "DataListBasket$ctl00$txtAmount", "3", Main & "DataListBasket$ctl01$txtAmount", "1", Main & "btnConfirmOrder", "Оформить заказ")
            Assert.Equal(1, CInt(Scalar("SELECT Quantity FROM [Order].[TempShoppingCart] WHERE CustomerID = @p0 AND ProductID = '2'", CustomerId(login))))
            browser.Open("ShoppingCart.aspx")
            browser.PostBack("", Main & "DataListBasket$ctl00$txtAmount", "2", Main & "DataListBasket$ctl01$txtAmount", "3", Main & "btnConfirmOrder", "Оформить заказ")
            browser.Open("ShoppingCart.aspx")
            html = browser.PostBack("", Main & "DataListBasket$ctl00$txtAmount", "4", Main & "DataListBasket$ctl01$txtAmount", "3", Main & "DataListBasket$ctl00$btnChangeAmount", "OK")
            Assert.Equal("13 641,50руб.", Label(html, "lblTotalOrderPrice"))
            Assert.Equal("-682,08руб. (5%)", Label(html, "lblOrderDiscount"))
            Assert.Equal("12 959,42руб.", Label(html, "lblTotalPrice"))
            Assert.Equal(4, CInt(Scalar("SELECT Quantity FROM [Order].[TempShoppingCart] WHERE CustomerID = @p0 AND ProductID = '1'", CustomerId(login))))
            html = browser.PostBack(Main & "DataListBasket$ctl01$lbDelete")
            Assert.Equal("11 362,00руб.", Label(html, "lblTotalPrice"))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Order].[TempShoppingCart] WHERE CustomerID = @p0", CustomerId(login))))
            html = browser.PostBack("", Main & "DataListBasket$ctl00$txtAmount", "200", Main & "DataListBasket$ctl00$btnChangeAmount", "OK")
            Assert.Contains("Нет в нужном количестве, в наличии: 100 шт.", Shown(html))
            browser.PostBack("", Main & "DataListBasket$ctl00$txtAmount", "200", Main & "btnConfirmOrder", "Оформить заказ")
            Assert.EndsWith("/ShoppingCart.aspx", browser.Url.AbsolutePath)
            html = browser.PostBack(Main & "lblClearBasket")
            Assert.Equal("В корзине нет товаров", Label(html, "lblEmpty"))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Order].[TempShoppingCart] WHERE CustomerID = @p0", CustomerId(login))))
        Finally
            DeleteCustomer(login)
        End Try
    End Sub

    <Fact>
    Public Sub LogInWithRightAndWrongPasswordLogOutCookieLogInAndSavedCart()
        Dim login = NewCustomer("2", 3)
        Try
            Dim browser As New Browser()
            browser.Open("default.aspx")
            Dim html = SignIn(browser, login, "wrong")
            Assert.Contains("Неверный пароль", html)
            Assert.DoesNotContain("MyAccount.aspx", html)
            html = SignIn(browser, login, "secret1")
            Assert.Contains("MyAccount.aspx", html)
            Assert.DoesNotContain("Корзина пуста", html)
            Dim cookie = browser.Cookies.GetCookies(Browser.Site)("ShopUser")
            Assert.DoesNotContain(Secure.GetPasswordHash("secret1"), cookie.Value)
            html = browser.Open("default.aspx?cmd=exit")
            Assert.DoesNotContain("MyAccount.aspx", html)
            Assert.Contains("Корзина пуста", html)
            ' A new visit that brings the 7-day cookie the log-in wrote.
            Dim jar As New CookieContainer()
            jar.Add(Browser.Site, cookie)
            Using client As New HttpClient(New HttpClientHandler With {.CookieContainer = jar})
                html = client.GetStringAsync(New Uri(Browser.Site, "default.aspx")).Result
            End Using
            Assert.Contains("MyAccount.aspx", html)
            Assert.DoesNotContain("Корзина пуста", html)
        Finally
            DeleteCustomer(login)
        End Try
    End Sub

    <Fact>
    Public Sub CheckoutAsGuestAndAsNewCustomerStopsAtAWrongCodeAndStoresTheOrderPastIt()
        Dim login = "t" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Dim email = login & "@shop.example"
        Dim orderId = -1
        Try
            For Each cmd In {"bntGoQReg", "btnGoWithReg"}
                Dim browser As New Browser()
                browser.Open("Details.aspx?ProductID=1")
                browser.PostBack("", Main & "txtAmount", "2", Main & "btnAddToBasket", "x")
                browser.Open("OrderConfirmation.aspx")
                Dim html = browser.PostBack("", Main & cmd, "x")
                Assert.Contains("Russian Federation", html)
                Assert.Contains(">Moscow<", html)
                html = browser.PostBack(Main & "cboCountry", Main & "cboCountry", "5")
                Assert.Contains(">California<", html)
                Dim account = If(cmd = "btnGoWithReg", {Main & "txtLogin", login, Main & "txtPassword", "secret1", Main & "txtPasswordConfirm", "secret1"}, {})
                html = browser.PostBack("", account.Concat({Main & "txtFirstName", "Пётр", Main & "txtLastName", "Новиков", Main & "txtEmail", email, Main & "cboCountry", "5", Main & "cboRegion", "4",
                    Main & "txtCity", "Los Angeles", Main & "txtAdress", "Main St 1", Main & "txtPhone", "+1 213 000", Main & "ShippingMethod_QR", "2",
                    Main & "PaymentMethod_QR", "Оплата по счету", Main & "btnConfirm", "Далее"}).ToArray())
                Assert.Equal("6 280,00руб.", Label(html, "lblTotalPrice"))
                Assert.Contains("Captcha.ashx", html)
                html = browser.PostBack("", Main & "txtValidCode", "000000", Main & "txtCompanyName", "ООО Ромашка", Main & "btnRegUserConfirm", "x")
                Assert.Contains("Код подтверждения введён неверно", html)
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Order].[Order] WHERE ShippingEmail = @p0", email)))
                Assert.Null(CustomerId(login))
            Next

            ' What the page does with the right code: the customer and the contact, the order with its items, the notification, the mails.
            Dim id = SQLData.InsertNewCustomer(1, login, "secret1", "Пётр", "Новиков", "", "+1 213 000", False, email)
            Using cn As New SqlConnection(Connection.GetConnectionString())
                cn.Open()
                Dim cmd As New SqlCommand("[Customers].[sp_InsertCustomerContact]", cn) With {.CommandType = CommandType.StoredProcedure}
                Dim values() As String = {"CustomerGuid", id, "Name", "Пётр Новиков", "Country", "United States", "City", "Los Angeles", "Zone", "California",
                    "Address", "Main St 1", "Zip", "", "Telephone", "+1 213 000", "Fax", "", "Email", email, "ICQ", ""}
                For i = 0 To values.Length - 1 Step 2
                    cmd.Parameters.AddWithValue("@" & values(i), values(i + 1))
                Next
                cmd.ExecuteNonQuery()
            End Using
            Assert.Equal("Los Angeles", SQLData.GetCustomerContacts(id).Single().City)
            orderId = AddOrder(id, email, "Оплата по счету")
            ProductService.AddNotification(orderId, "Новиков Пётр", "6280")
            Assert.Equal("Курьерская доставка", CStr(Scalar("SELECT ShippingMethod FROM [Order].[Order] WHERE OrderID = @p0 AND Sum = 6280", orderId)))
            Assert.Equal("Наушники", CStr(Scalar("SELECT Name FROM [Order].[OrderedCart] WHERE OrderID = @p0 AND Quantity = 2", orderId)))
            Assert.Equal("ООО Ромашка", CStr(Scalar("SELECT CompanyName FROM [Order].[PaymentDetails] WHERE OrderID = @p0", orderId)))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Order].[Notification] WHERE OrderID = @p0", orderId)))
            ' The session as the site's session start leaves it, and the order table ending in its total as the page writes it.
            Dim session = NewSession()
            Connection.SetSettings()
            Dim total = Shown(Catalog.GetStringPrice(6280))
            Dim body = SendMail.BuildMail(New clsMailParam_OnNewOrder With {.OrderID = CStr(orderId), .Email = email, .CustomerContacts = "Пётр Новиков",
                .ShippingMethod = "Курьерская доставка", .PaymentType = "Оплата по счету", .OrderTable = "<table><tr><td><b>Итого:</b></td><td><b>" & total & "</b></td></tr></table>",
                .CurrentCurrencyCode = CStr(session("CurrentCurrencyCode")), .TotalPrice = CStr(session("TotalPrice")), .Comments = ""})
            EndSession()
            Assert.Equal({total}, Regex.Matches(Shown(body), "Итого: (.*?руб\.)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
            SendMail.SendMail(email, "Получен заказ № " & orderId, body, True)
            SendMail.SendMail("admin@shop.example", "Получен заказ № " & orderId, body, True)
            Assert.NotNull(WaitForMail("To: " & email, "Заказ № " & orderId))
            Assert.NotNull(WaitForMail("To: admin@shop.example", "Заказ № " & orderId & "<"))
        Finally
            EndSession()
            DeleteOrder(orderId)
            DeleteCustomer(login)
        End Try
    End Sub

    <Fact>
    Public Sub PapersShowTheOrderSumAndSellerAndGatewayFormsCarryTheOrder()
        Dim orderId = AddOrder(LanvoLin.Settings.GetQRUserID(), "buyer@shop.example", "Оплата по счету")
        Dim culture = Globalization.CultureInfo.CurrentCulture
        Try
            For Each paper In {"Bill.aspx", "Bill2.aspx", "Bill3.aspx", "Check.aspx"}
                Dim text = Shown(New Browser().Open(paper & "?orderid=" & (orderId Xor 8367) & "&bill_CompanyName=" & Uri.EscapeDataString("ООО Ромашка")))
                Assert.Contains("№ " & orderId, text)
                Assert.Contains("6 280,00", text)
                Assert.Contains("ООО «Магазин»", text)
                Assert.Contains("7701000001", text)
                Assert.Contains("ПАО Сбербанк", text)
            Next
            ' No paper for an order number that has no order.
            Dim none As New Browser()
            none.Open("Bill.aspx?orderid=" & ((orderId + 1000) Xor 8367))
            Assert.Equal("/default.aspx", none.Url.AbsolutePath)
            ' The modules build their forms under the shop's culture, as on the checkout page.
            Globalization.CultureInfo.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("ru-RU")
            Dim forms As New Dictionary(Of String, String) From {
                {"https://www.paypal.com/cgi-bin/webscr", New PayPal_PaymentModule With {.Param_OrderID = CStr(orderId), .Param_PriceInBaseCurrency = 6280}.GetPaymentForm()},
                {"https://merchant.webmoney.ru/", New WebMoney_PaymentModule With {.Param_PaymentNumber = CStr(orderId), .Param_PriceInBaseCurrency = 6280}.GetPaymentForm()},
                {"https://www.2checkout.com/", New TwoCheckout_PaymentModule With {.Param_OrderID = CStr(orderId), .Param_PriceInBaseCurrency = 6280}.GetPaymentForm()},
                {"assist.ru/", New Assist_PaymentModule With {.Param_OrderIDP = CStr(orderId), .Param_PriceInBaseCurrency = 6280}.GetPaymentForm()},
                {"https://checkout.google.com/", New GoogleCheckout_PaymentModule With {.Param_Name = "Оплата заказа #" & orderId, .Param_PriceInBaseCurrency = 6280}.GetPaymentForm()},
                {"authorize.net/", New AuthorizeNet_PaymentModule With {.Param_Description = "Оплата заказа #" & orderId, .Param_PriceInBaseCurrency = 6280}.GetPaymentForm()},
                {"https://www.eway.com.au/", New eWAY_PaymentModule With {.Param_Number = CStr(orderId), .Param_PriceInBaseCurrency = 6280}.GetPaymentForm()}}
            For Each form In forms
                Assert.Contains("name=", form.Value)
                Assert.Contains(form.Key, form.Value)
                Assert.Contains(CStr(orderId), form.Value)
            Next
            Assert.Contains("name='x_amount' value='69.78'", forms("authorize.net/"))
            Assert.Contains("money.yandex.ru", New YandexMoney_PaymentModule With {.Param_PriceInBaseCurrency = 6280}.GetPaymentForm())
            EndSession()
            ' Without a form in the session the page offers nothing to post; with one it posts it on load.
            Dim html = New Browser().Open("_process.aspx")
            Assert.Contains("document.forms['pay'].submit()", html)
            Assert.DoesNotContain("name='pay'", html)
        Finally
            Globalization.CultureInfo.CurrentCulture = culture
            EndSession()
            DeleteOrder(orderId)
        End Try
    End Sub

    <Fact>
    Public Sub MyAccountChangesProfilePasswordAddressBookAndShowsOrders()
        Dim login = NewCustomer()
        Dim id = CustomerId(login)
        Dim orderId = AddOrder(id, login & "@shop.example", "Оплата по счету")
        Try
            Dim browser As New Browser()
            browser.Open("default.aspx")
            SignIn(browser, login, "secret1")
            browser.Open("MyAccount.aspx")
            Dim html = browser.PostBack("", Main & "txtFirstName", "Пётр", Main & "txtLastName", "Сидоров", Main & "txtContacts", "http://ps.example",
                Main & "txtEmail", login & "@mail.example", Main & "chkSubscribed4News", "on", Main & "btnChangeCommonInfo", "x")
            Assert.Contains("Данные успешно сохранены", html)
            Assert.Equal("Сидоров http://ps.example 1", CStr(Scalar("SELECT CONCAT(LastName, ' ', WWW, ' ', Subscribed4News) FROM [Customers].[Customer] WHERE ID = @p0", id)))

            browser.Open("MyAccount.aspx?View=ChangePassword")
            html = browser.PostBack("", Main & "txtOldPassword", "wrong", Main & "txtNewPassword", "secret2", Main & "txtNewPasswordConfirm", "secret2", Main & "btnChangePassword", "x")
            Assert.Contains("Неверный старый пароль", html)
            html = browser.PostBack("", Main & "txtOldPassword", "secret1", Main & "txtNewPassword", "secret2", Main & "txtNewPasswordConfirm", "secret2", Main & "btnChangePassword", "x")
            Assert.Contains("Пароль успешно изменен", html)
            Assert.Equal(Secure.GetPasswordHash("secret2"), CStr(Scalar("SELECT Password FROM [Customers].[Customer] WHERE ID = @p0", id)))

            browser.Open("MyAccount.aspx?View=AddressBook")
            For Each contact In {({"Офис", "5", "5", "New York"}), ({"Дом", "1", "1", "Москва"})}
                browser.PostBack("", Main & "btnAddNewContact", "x")
                browser.PostBack(Main & "cboCountry", Main & "cboCountry", contact(1))
                browser.PostBack("", Main & "txtContactName", contact(0), Main & "cboCountry", contact(1), Main & "cboRegion", contact(2), Main & "txtContactCity", contact(3),
                    Main & "txtContactAddress", "ул. 1", Main & "txtContactPhone", "123", Main & "txtContactEmail", "c@shop.example", Main & "btnAddChangeContact", "x")
            Next
            Dim office = Convert.ToString(Scalar("SELECT ID FROM [Customers].[CustomerContact] WHERE CustomerID = @p0 AND Name = 'Офис' AND Zone = 'New York'", id))
            Dim home = Convert.ToString(Scalar("SELECT ID FROM [Customers].[CustomerContact] WHERE CustomerID = @p0 AND Name = 'Дом' AND Zone = 'Moscow'", id))
            Assert.Equal(office, Convert.ToString(Scalar("SELECT BaseContact FROM [Customers].[Customer] WHERE ID = @p0", id)))
            browser.PostBack("", Main & "CustomerContacts", office, Main & "btnEditContact", "x")
            browser.PostBack("", Main & "txtContactName", "Офис", Main & "cboCountry", "5", Main & "cboRegion", "4", Main & "txtContactCity", "Los Angeles",
                Main & "txtContactAddress", "ул. 1", Main & "txtContactPhone", "123", Main & "txtContactEmail", "c@shop.example", Main & "btnAddChangeContact", "x")
            Assert.Equal("Los Angeles California", CStr(Scalar("SELECT CONCAT(City, ' ', Zone) FROM [Customers].[CustomerContact] WHERE ID = @p0", office)))
            browser.PostBack("", Main & "CustomerContacts", home, Main & "btnSetContactAsDefault", "x")
            Assert.Equal(home, Convert.ToString(Scalar("SELECT BaseContact FROM [Customers].[Customer] WHERE ID = @p0", id)))
            browser.PostBack("", Main & "CustomerContacts", home, Main & "btnDeleteContact", "x")
            Assert.Null(Scalar("SELECT ID FROM [Customers].[CustomerContact] WHERE ID = @p0", home))
            Assert.Equal(office, Convert.ToString(Scalar("SELECT BaseContact FROM [Customers].[Customer] WHERE ID = @p0", id)))

            html = browser.Open("MyAccount.aspx?View=OrderHistory")
            Assert.Contains("Номер заказа " & orderId, Shown(html))
            html = browser.PostBack(Main & "DataListOrderHistory$ctl00$lbShowOrderDetails")
            Assert.Contains("Наушники", html)
            Assert.Contains("Bill2.aspx?orderid=" & (orderId Xor 8367), html)
            Assert.Contains("value=""ООО Ромашка""", html)
        Finally
            EndSession()
            DeleteOrder(orderId)
            DeleteCustomer(login)
        End Try
    End Sub
End Class
