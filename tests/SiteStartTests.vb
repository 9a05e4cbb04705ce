Imports System.Diagnostics

''' <summary>The started site, its home page, its error pages and its error log.</summary>
Public Class SiteStartTests
    Inherits SiteTest

    <Fact>
    Public Sub HomePageShowsSpecialOffersInTheSessionCurrency()
        Dim html = New Browser().Open("")
        Assert.Contains("Наушники", html)
        Assert.Contains("990,00руб.", html)
    End Sub

    <Fact>
    Public Sub NewSessionWithoutDatabaseLandsOnSessionError()
        Dim pid = File.ReadAllText(Path.Combine(Root, "var", "run", "sqlserver.pid")).Trim()
        Process.Start("kill", pid).WaitForExit()
        Try
            Dim browser As New Browser()
            Dim html = browser.Open("")
            Assert.EndsWith("/info/SessionError.aspx", browser.Url.AbsolutePath)
            Assert.Contains("The database is not available at session start.", html)
        Finally
            Process.Start("bash", Path.Combine(Root, "tools", "start.sh") & " sqlserver").WaitForExit()
            SqlClient.SqlConnection.ClearAllPools()
            ' The site's pool refuses for some seconds after the failed connects, then its pooled connections to the
            ' stopped stand-in fail once each: use them up, many at a time.
            For round = 1 To 60
                Threading.Thread.Sleep(1000)
                Dim refused = Enumerable.Range(0, 20).AsParallel().WithDegreeOfParallelism(20).Count(
                    Function(i)
                        Dim browser As New Browser()
                        browser.Open("")
                        Return browser.Url.AbsolutePath.EndsWith("SessionError.aspx")
                    End Function)
                If refused = 0 Then Exit For
            Next
        End Try
    End Sub

    <Fact>
    Public Sub UnknownAddressGetsTheNotFoundPage()
        Dim browser As New Browser()
        Dim html = browser.Open("no-such-page.aspx")
        Assert.EndsWith("/err404.aspx", browser.Url.AbsolutePath)
        Assert.Contains("Страница не найдена", html)
    End Sub

    <Fact>
    Public Sub SiteErrorsAreLoggedForTheBugTracker()
        Dim browser As New Browser()
        browser.Open("")
        browser.PostBack("", "__VIEWSTATE", "broken")
        Dim log = Path.Combine(Root, "www", "App_Data", "errlog", "Log_Err500.xml")
        Dim data As New DataSet()
        data.ReadXml(log)
        Assert.Contains(data.Tables("Error").Rows.Cast(Of DataRow)(), Function(r) CStr(r("InerExceptionMessage")).Contains("Base-64"))
    End Sub
End Class
