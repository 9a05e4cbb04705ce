Imports System.Data.SqlClient

''' <summary>The master page's blocks on the started site.</summary>
Public Class StorefrontBlocksTests
    Inherits SiteTest

    <Fact>
    Public Sub MasterBlocksShowTheShopAndFollowTheirSettings()
        Dim html = New Browser().Open("")
        For Each shown As String In {"Электроника", "Книги", "Новые книги в каталоге", "Как вы узнали о нашем магазине?", "Доллар США", "Версия"}
            Assert.Contains(shown, html)
        Next
        Scalar("UPDATE [Settings].[Settings] SET Value = 'False' WHERE Name IN ('ShowNewsOnMainPage', 'ShowVotingOnMainPage')")
        Try
            html = New Browser().Open("")
            Assert.DoesNotContain("Новые книги в каталоге", html)
            Assert.DoesNotContain("Как вы узнали о нашем магазине?", html)
            Assert.Contains("Электроника", html)
        Finally
            Scalar("UPDATE [Settings].[Settings] SET Value = 'True' WHERE Name IN ('ShowNewsOnMainPage', 'ShowVotingOnMainPage')")
        End Try
    End Sub

    <Fact>
    Public Sub SubscriptionBoxStoresTheAddressAndTheMailedLinkActivatesIt()
        Dim browser As New Browser()
        browser.Open("")
        browser.PostBack("", "ctl00$newsSubscription$txtEmail", "reader@shop.example", "ctl00$newsSubscription$btnSubscribe", "Подписаться")
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [dbo].[Subscribe] WHERE Email = @p0", "reader@shop.example")))
        Dim mail = WaitForMail("To: reader@shop.example")
        Assert.NotNull(mail)
        browser.PostBack("", "ctl00$newsSubscription$txtEmail", "reader@shop.example", "ctl00$newsSubscription$btnSubscribe", "Подписаться")
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [dbo].[Subscribe] WHERE Email = @p0", "reader@shop.example")))

        Assert.Contains("Ссылка повреждена", browser.Open("Subscribe.aspx?ID=no-such-code"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Subscribe] WHERE Enable = 1 AND Email = @p0", "reader@shop.example")))
        Assert.Contains("Ваша подписка активирована", browser.Open(Text.RegularExpressions.Regex.Match(mail, "href=""([^""]+)""").Groups(1).Value))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Subscribe] WHERE Enable = 1 AND Email = @p0", "reader@shop.example")))
    End Sub

    <Fact>
    Public Sub PollCountsAVoteOnceAndShowsTheResults()
        Dim answer = CStr(Scalar("SELECT ID FROM [Voice].[Answer] WHERE Name = @p0", "Реклама"))
        Dim before = CInt(Scalar("SELECT CountVoice FROM [Voice].[Answer] WHERE ID = @p0", answer))
        Dim browser As New Browser()
        browser.Open("")
        Dim html = browser.PostBack("", "ctl00$Voting$rblAnswers", answer, "ctl00$Voting$btnVote", "Голосовать")
        Assert.Equal(before + 1, CInt(Scalar("SELECT CountVoice FROM [Voice].[Answer] WHERE ID = @p0", answer)))
        Assert.Contains("Реклама: " & (before + 1), html)
        browser.Open("")
        browser.PostBack("", "ctl00$Voting$rblAnswers", answer, "ctl00$Voting$btnVote", "Голосовать")
        Assert.Equal(before + 1, CInt(Scalar("SELECT CountVoice FROM [Voice].[Answer] WHERE ID = @p0", answer)))
    End Sub
End Class
