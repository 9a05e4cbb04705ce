Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Base of every test class. Library calls that touch System.Web swap the config
''' system, so each test starts and ends with the test config put back.
''' </summary>
Public MustInherit Class SiteTest
    Implements IDisposable
    Protected Const Main As String = "ctl00$cphMain$"

    Public Sub New()
        EndSession()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        EndSession()
    End Sub

    ''' <summary>The page's text without tags, entities decoded and spaces made plain.</summary>
    Protected Shared Function Shown(html As String) As String
        Return Regex.Replace(WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]+>", " ")).Replace(ChrW(160), " "), "\s+", " ")
    End Function

    Protected Shared Function CustomerId(login As String) As String
        Return Scalar("SELECT ID FROM [Customers].[Customer] WHERE Login = @p0", login)?.ToString()
    End Function
End Class
