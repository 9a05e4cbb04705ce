Imports System.Data.SqlClient
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>The payment-module and shipping settings pages on the started site.</summary>
Public Class PaymentAdminTests
    Inherits SiteTest

    ''' <summary>Unplugs the module, then saves its page with the module ticked and the given "box:setting:value" fields, and checks what the module reads back.</summary>
    Private Shared Sub SaveAndReadBack(page As String, moduleKey As String, ParamArray fields() As String)
        Dim id = CInt(Scalar("SELECT ModuleID FROM [Settings].[PaymentModule] WHERE ModuleStringID = @p0", moduleKey))
        Dim seeded As New Dictionary(Of String, String)
        Using cn As New SqlConnection(Connection.GetConnectionString())
            cn.Open()
            Dim reader = New SqlCommand("SELECT PaymentStringSettingID, SettingValue FROM [Settings].[PaymentModuleSettings] WHERE PaymentModuleID = " & id, cn).ExecuteReader()
            While reader.Read()
                seeded(reader.GetString(0)) = reader.GetString(1)
            End While
        End Using
        Scalar("UPDATE [Settings].[PaymentModule] SET Enabled = 0 WHERE ModuleID = @p0", id)
        Try
            Dim browser = AdminBrowser()
            browser.Open("Admin/" & page)
            Assert.DoesNotContain("checked", Regex.Match(browser.Html, "<input[^>]*chkModuleEnabled[^>]*>").Value)
            Dim posted As New List(Of String) From {Main & "chkModuleEnabled", "on", Main & "btnSave", "Сохранить"}
            For Each f In fields
                Dim p = f.Split(":"c)
                posted.AddRange({Main & p(0), p(2)})
            Next
            Dim html = browser.Submit("", posted.ToArray())
            Assert.DoesNotContain("at SaveFormData", html)
            Assert.True(CBool(Scalar("SELECT Enabled FROM [Settings].[PaymentModule] WHERE ModuleID = @p0", id)))
            For Each f In fields
                Dim p = f.Split(":"c)
                Assert.Equal(p(2), Modules.Payment.Settings.ReadPaymentSettings(moduleKey, p(1)))
            Next
            Assert.Contains("value=""" & fields(0).Split(":"c)(2) & """", browser.Open("Admin/" & page))
        Finally
            Scalar("UPDATE [Settings].[PaymentModule] SET Enabled = 1 WHERE ModuleID = @p0", id)
            For Each s In seeded
                Modules.Payment.Settings.SetPaymentSettings(moduleKey, s.Key, s.Value)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub PayPalSettingsAreSavedAndReadBackByTheModule()
        SaveAndReadBack("PaymentMethods_PayPal.aspx", "pay_pal", "txtValue_paypal_email_id:paypal_email_id:pay@shop.example",
                        "txtValue_payment_success_url:payment_success_url:http://127.0.0.1:8080/paid", "txtValue_payment_cur_rate:payment_cur_rate:91")
    End Sub

    <Theory>
    <InlineData("PaymentMethods_2checkout.aspx", "2checkout", "txtValue_2co_sid:2co_sid:123456", "txtValue_2co_payment_cur_rate:2co_payment_cur_rate:92")>
    <InlineData("PaymentMethods_eWAY.aspx", "eway", "txtCustomerID:customer_id:87654321", "txtRate:rate:61", "txtReturnURL:return_url:http://127.0.0.1:8080/eway")>
    <InlineData("Assist.aspx", "assist", "txtShopIDP:shop_idp:555", "txtCurrency:currency:USD", "txtSuccessURL:success_url:http://127.0.0.1:8080/ok")>
    <InlineData("Yandex.aspx", "yandex_money", "txt_shopId:shop_id:101", "txt_scid:scid:202", "txt_bankid:bank_id:303", "txt_customernumber:customer_number:404", "txt_method_id:method_id:505", "txtRate:rate:2")>
    <InlineData("Bill.aspx", "bank_order", "txtCompanyName:company_name:ООО «Тест»", "txtINN:inn:7702000002")>
    <InlineData("Bill2.aspx", "payment_order", "txtDirector:director:Смирнов С. С.", "txtPhone:phone:+7 495 111-11-11")>
    <InlineData("Bill3.aspx", "payment_order2", "txtNDS:nds_rate:18", "txtBuhgalter:buhgalter_name:Кузнецова Е. В.")>
    Public Sub PaymentModuleSettingsAreSavedAndReadBackByTheModule(page As String, moduleKey As String, ParamArray fields() As String)
        SaveAndReadBack(page, moduleKey, fields)
    End Sub

    <Fact>
    Public Sub ShippingMethodsAreAddedEditedDeletedAndPricedPerKg()
        Dim browser = AdminBrowser()
        browser.Open("Admin/ShippingMethod.aspx")
        browser.PostBack(Main & "LinkButton1")
        Dim dv = Main & "DetailsView2$"
        browser.Submit(dv & "ctl05", dv & "ctl01", "Тестовая доставка", dv & "ctl02", "Самовывоз", dv & "ctl03", "on", dv & "ctl04", "99")
        Dim id = Scalar("SELECT ShippingMethodID FROM [Order].[ShippingMethod] WHERE Name = 'Тестовая доставка'")
        Try
            Assert.NotNull(id)
            Assert.Equal("Тестовая доставка", Scalar("SELECT Name FROM [Order].[view_GetShippingMethods] WHERE ShippingMethodID = @p0", id))
            Dim row = Regex.Matches(browser.Html, "GridView1&#39;,&#39;(Select\$\d+)").Cast(Of Match)().Last().Groups(1).Value
            browser.PostBack(Main & "GridView1", "__EVENTARGUMENT", row)
            browser.PostBack(Main & "DetailsView2", "__EVENTARGUMENT", "Edit$0")
            browser.Submit(dv & "ctl05", dv & "ctl02", "Самовывоз из пункта")
            Assert.Equal("Самовывоз из пункта", Scalar("SELECT Description FROM [Order].[ShippingMethod] WHERE ShippingMethodID = @p0", id))
            Assert.Contains("Самовывоз из пункта", browser.Html)
            browser.PostBack(Main & "DetailsView2", "__EVENTARGUMENT", "Delete$0")
            Assert.Null(Scalar("SELECT Name FROM [Order].[ShippingMethod] WHERE ShippingMethodID = @p0", id))
        Finally
            Scalar("DELETE FROM [Order].[ShippingMethod] WHERE Name = 'Тестовая доставка'")
        End Try

        browser.Open("Admin/ShippingMethod_PerKG.aspx")
        Try
            browser.Submit("", Main & "txt1kgPrice", "125", Main & "btnSave", "Сохранить")
            Dim price As Decimal
            Using cn As New SqlConnection(Connection.GetConnectionString())
                cn.Open()
                Dim cmd As New SqlCommand("[Settings].[sp_GetShippingModuleSettings]", cn) With {.CommandType = CommandType.StoredProcedure}
                cmd.Parameters.AddWithValue("@ModuleID", 3)
                Dim reader = cmd.ExecuteReader()
                While reader.Read()
                    If reader("SettingName").ToString() = "Стоимость доставки 1 кг." Then price = 2.5 * CType(reader("SettingValue"), Decimal)
                End While
            End Using
            Assert.Equal(312.5D, price)
            Assert.Contains("value=""125""", browser.Open("Admin/ShippingMethod_PerKG.aspx"))
        Finally
            Scalar("UPDATE [Settings].[ShippingModuleSettings] SET SettingValue = '100' WHERE ModuleID = 3")
        End Try
    End Sub
End Class
