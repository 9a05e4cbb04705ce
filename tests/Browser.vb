Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' Drives the started site (tools/start.sh) as a browser would: a cookie jar, redirects followed,
''' and postbacks that send back the page's hidden fields.
''' </summary>
Public Class Browser
    Public Shared ReadOnly Site As New Uri("http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("WEB_PORT"), "8080") & "/")
    Private ReadOnly Client As HttpClient
    Public Property Html As String
    Public Property Url As Uri
    Public ReadOnly Property Cookies As New CookieContainer()

    Public Sub New()
        Client = New HttpClient(New HttpClientHandler With {.CookieContainer = Cookies}) With {.Timeout = TimeSpan.FromMinutes(3)}
    End Sub

    Public Function Open(path As String) As String
        Return Take(Client.GetAsync(New Uri(Site, path)).Result)
    End Function

    ''' <summary>Posts the current page's form back: its hidden fields, __EVENTTARGET and the given name/value pairs.</summary>
    Public Function PostBack(eventTarget As String, ParamArray fields() As String) As String
        Dim form = Regex.Matches(Html, "<input[^>]*type=""hidden""[^>]*>").Cast(Of Match)().
            Select(Function(m) (Attr(m.Value, "name"), WebUtility.HtmlDecode(Attr(m.Value, "value")))).
            Where(Function(f) f.Item1 <> "").ToDictionary(Function(f) f.Item1, Function(f) f.Item2)
        form("__EVENTTARGET") = eventTarget
        For i = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Dim action = WebUtility.HtmlDecode(Attr(Regex.Match(Html, "<form[^>]*>").Value, "action"))
        Return Take(Client.PostAsync(New Uri(Url, action), New FormUrlEncodedContent(form)).Result)
    End Function

    ''' <summary>Posts the page's text boxes and ticked boxes as shown, with the given name/value pairs over them.</summary>
    Public Function Submit(target As String, ParamArray extra() As String) As String
        Dim form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input[^>]*type=""(text|checkbox)""[^>]*>")
            Dim name = Regex.Match(m.Value, "\sname=""([^""]*)""").Groups(1).Value
            If m.Groups(1).Value = "text" Then
                form(name) = WebUtility.HtmlDecode(Regex.Match(m.Value, "\svalue=""([^""]*)""").Groups(1).Value)
            ElseIf m.Value.Contains("checked") Then
                form(name) = "on"
            End If
        Next
        For i = 0 To extra.Length - 1 Step 2
            If extra(i + 1) Is Nothing Then form.Remove(extra(i)) Else form(extra(i)) = extra(i + 1)
        Next
        Return PostBack(target, form.SelectMany(Function(f) {f.Key, f.Value}).ToArray())
    End Function

    Private Function Take(response As HttpResponseMessage) As String
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    Private Shared Function Attr(tag As String, name As String) As String
        Return Regex.Match(tag, "\s" & name & "=""([^""]*)""").Groups(1).Value
    End Function
End Class
