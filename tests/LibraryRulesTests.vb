Imports LanvoLin.Data

Public Class LibraryRulesTests
    Inherits SiteTest

    <Fact>
    Public Sub FieldFiltersBuildTheirSqlConditions()
        Assert.Equal("Price >= 5 AND Price <= 10", New RangeFieldFilter With {.From = 5, .To = 10}.GetSqlCondition("Price"))
        Assert.Equal("Price <= 10", New RangeFieldFilter With {.To = 10}.GetSqlCondition("Price"))
        Assert.Equal("", New RangeFieldFilter().GetSqlCondition("Price"))
        Assert.Equal("Name LIKE '%O''Neil%'", New CompareFieldFilter With {.Expression = "O'Neil"}.GetSqlCondition("Name"))
        Assert.Equal("ID IN ('1', 'a''b')", New InSetFieldFilter With {.IncludeValues = True, .Values = {"1", "a'b"}}.GetSqlCondition("ID"))
        Assert.Equal("ID NOT IN ('1')", New InSetFieldFilter With {.IncludeValues = False, .Values = {"1"}}.GetSqlCondition("ID"))
    End Sub

    <Fact>
    Public Sub PriceRangeDiscountTakesTheLastRangeBelowThePrice()
        Dim table As New OrderPriceDiscount.OrderPriceDiscountDataTable()
        For Each range In {(1000D, 5D), (5000D, 10D)}
            Dim row = table.NewOrderPriceDiscountRow()
            row.PriceRange = range.Item1
            row.PercentDiscount = range.Item2
            table.Rows.Add(row)
        Next
        Dim discount As New PriceRangeDiscount(table)
        Assert.Equal(0D, discount.GetDiscount(1000D))
        Assert.Equal(5D, discount.GetDiscount(5000D))
        Assert.Equal(10D, PriceRangeDiscount.GetDiscount(table, 6000D))
    End Sub

    <Fact>
    Public Sub CatalogFormatsPricesInTheSessionCurrency()
        NewSession("CurrentCurrencyRate", 0.5, "CurrentCurrencyCode", "USD", "CurrentCurrencyIsCodeBefore", True, "CurrentCurrencyPriceFormat", "0.00")
        Assert.Equal("USD360.00", Catalog.GetStringPrice(100, 0.5, "USD", 10, 2))
        Assert.Equal("USD100.00", Catalog.GetStringPrice(50))
        Assert.Equal("-USD30.00 (15%)", Catalog.GetStringDiscountPercent(200, 1, "USD", 15, True))
        HttpContext.Current.Session("isDebug") = True
        Assert.Equal("12USD *", Catalog.GetStringPrice(12, 1, "USD", 0, 1, False, ""))
    End Sub

    <Fact>
    Public Sub PasswordHashIsTheHexSha256OfThePassword()
        Assert.Equal("a665a45920422f9d417e4867efdc4fb8a04a1f3fff1fa07e998e86f7f7a27ae3", Secure.GetPasswordHash("123"))
        Assert.False(Secure.isDebugAccount("admin", "123", False))
    End Sub

    <Fact>
    Public Sub DebugWritesTheLogsTheBugTrackerReads()
        Dim folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data", "errlog")
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Core.Debug.LogError(New InvalidOperationException("broken <order>"), "arg one")
        Core.Debug.LogError(New HttpException(404, "File not found"))

        Dim data As New DataSet()
        data.ReadXml(Path.Combine(folder, "Log_Err500.xml"))
        Dim entry = data.Tables("Error").Rows(0)
        Assert.Equal("broken <order>", entry("Message"))
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$", CStr(entry("Date")))
        Assert.Contains("arg one", File.ReadAllText(Path.Combine(folder, "Log_Err500.xml")))
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d Type: File not found SiteName: .* Url: .* UrlReferrer: ", File.ReadAllLines(Path.Combine(folder, "Log_Err404.log"))(0))
    End Sub
End Class
