Imports System.Data.SqlClient
Imports System.Diagnostics
Imports LanvoLin.Core
Imports LanvoLin.Data

''' <summary>The library's own calls against the started database (tools/start.sh).</summary>
Public Class DatabaseTests
    Inherits SiteTest

    Private Shared Function Execute(sql As String) As Integer
        Using cn As New SqlConnection(Connection.GetConnectionString())
            cn.Open()
            Return New SqlCommand(sql, cn).ExecuteNonQuery()
        End Using
    End Function

    <Fact>
    Public Sub TrialLimitCountsProductsAddedSinceTheTrialStart()
        Assert.False(TrialLimit.isProductTrialLimitOver())
        Execute("INSERT INTO [Catalog].[Product] (ID, Name, DateAdded) VALUES ('t1', 'old', '2009-01-01'), ('t2', 'a', GETDATE()), ('t3', 'b', GETDATE())")
        Try
            Assert.False(TrialLimit.isProductTrialLimitOver())
            Execute("INSERT INTO [Catalog].[Product] (ID, Name, DateAdded) VALUES ('t4', 'c', GETDATE())")
            Assert.True(TrialLimit.isProductTrialLimitOver())
        Finally
            Execute("DELETE FROM [Catalog].[Product] WHERE ID IN ('t1', 't2', 't3', 't4')")
        End Try
    End Sub

    <Fact>
    Public Sub SettingProviderReadsAndWritesSqlSettings()
        Dim shopName = SettingProvider.GetSqlSettingValue("ShopName")
        Assert.False(String.IsNullOrEmpty(shopName))
        SettingProvider.SetSqlSettingValue("ShopName", "Тестовый магазин")
        Try
            Assert.Equal("Тестовый магазин", Settings.GetShopName())
        Finally
            SettingProvider.SetSqlSettingValue("ShopName", shopName)
        End Try
        SettingProvider.SetSqlSettingValue("TestSetting", "1")
        Assert.Equal("1", SettingProvider.GetSqlSettingValue("TestSetting"))
        Assert.Null(SettingProvider.GetSqlSettingValue("NoSuchSetting"))
    End Sub

    <Fact>
    Public Sub CategoryServiceWalksAndChangesTheCatalogTree()
        Assert.Equal({"Электроника", "Книги"}, CategoryService.GetChildCategories("0").Select(Function(c) c.Name))
        Dim id = CategoryService.AddCategory("Наушники и колонки", "1", Nothing, 0, True)
        Assert.Equal(id, CategoryService.AddCategory("Наушники и колонки", "1", Nothing, 0, True))
        Assert.Equal({id, "1"}, CategoryService.GetParentCategories(id).Select(Function(c) c.Id))
        Assert.Equal("Наушники и колонки", CategoryService.GetCategory(id).Name)
        CategoryService.DeleteCategory(id)
        Assert.Null(CategoryService.GetCategory(id))
    End Sub

    <Fact>
    Public Sub SqlPagingFiltersSortsAndPages()
        Dim paging As New SqlPaging With {.TableName = "[Catalog].[Product]", .ItemsPerPage = 1}
        paging.AddField(New Field With {.Name = "[Product].[ID]"})
        paging.AddField(New Field With {.Name = "[Name]", .Sorting = Web.UI.WebControls.SortDirection.Descending})
        Assert.Equal(2, paging.PageCount)
        paging.CurrentPageIndex = 2
        Assert.Equal("Книга рецептов", paging.PageItems.Rows(0)("Name"))
        paging.Fields("[Name]").Filter = New CompareFieldFilter With {.Expression = "Науш"}
        paging.CurrentPageIndex = 1
        Assert.Equal(1, paging.TotalRowsCount)
        Assert.Equal("1", paging.PageItems.Rows(0)("ID").ToString())
    End Sub

    <Fact>
    Public Sub PingDateBaseTellsWhetherTheDatabaseAnswers()
        Assert.True(DataBaseService.PingDateBase())
        Dim pid = File.ReadAllText(Path.Combine(Root, "var", "run", "sqlserver.pid")).Trim()
        SqlConnection.ClearAllPools()
        Process.Start("kill", "-STOP " & pid).WaitForExit()
        Try
            Assert.False(DataBaseService.PingDateBase())
        Finally
            Process.Start("kill", "-CONT " & pid).WaitForExit()
            SqlConnection.ClearAllPools()
        End Try
        Assert.True(DataBaseService.PingDateBase())
    End Sub

    <Fact>
    Public Sub SendMailDeliversThroughTheShopsMailSettings()
        Dim token = Guid.NewGuid().ToString("N")
        Assert.Equal("True", SendMail.SendMail("buyer@shop.example", "Проверка", "<p>Здравствуйте, " & token & "</p>", True))
        Assert.NotNull(WaitForMail("To: buyer@shop.example", "<p>Здравствуйте, " & token & "</p>"))
    End Sub
End Class
