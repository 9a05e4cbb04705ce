Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>A browser session that posts whole forms, with a file when given, to any page.</summary>
Public Class FormClient
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Public Url As Uri

    Public Function Open(path As String) As String
        Return Take(Client.GetAsync(New Uri(Browser.Site, path)).Result)
    End Function

    Public Function Post(path As String, fields As IEnumerable(Of KeyValuePair(Of String, String)), Optional file As String = Nothing, Optional bytes As Byte() = Nothing) As String
        Dim form As New MultipartFormDataContent()
        For Each f In fields
            Dim part As New StringContent(f.Value)
            part.Headers.ContentType = Nothing
            form.Add(part, """" & f.Key & """")
        Next
        If file IsNot Nothing Then form.Add(New ByteArrayContent(bytes), """" & file & """", """logo.gif""")
        Return Take(Client.PostAsync(New Uri(Browser.Site, path), form).Result)
    End Function

    Private Function Take(response As HttpResponseMessage) As String
        Url = response.RequestMessage.RequestUri
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>The fields a browser would send from the page's form: inputs, checked boxes, text areas (less the line break after the tag) and the selected options.</summary>
    Public Shared Function Fields(html As String, ParamArray extra() As String) As List(Of KeyValuePair(Of String, String))
        Dim attr = Function(tag As String, name As String) WebUtility.HtmlDecode(Regex.Match(tag, "\s" & name & "=""([^""]*)""").Groups(1).Value)
        Dim list As New List(Of KeyValuePair(Of String, String))
        For Each m As Match In Regex.Matches(html, "<input[^>]*>")
            Dim type = attr(m.Value, "type")
            If attr(m.Value, "name") = "" OrElse {"submit", "file", "image"}.Contains(type) OrElse ({"checkbox", "radio"}.Contains(type) AndAlso Not m.Value.Contains("checked")) Then Continue For
            list.Add(New KeyValuePair(Of String, String)(attr(m.Value, "name"), If(type = "checkbox", "on", attr(m.Value, "value"))))
        Next
        For Each m As Match In Regex.Matches(html, "<textarea([^>]*)>\r?\n?([^<]*)</textarea>")
            list.Add(New KeyValuePair(Of String, String)(attr(m.Groups(1).Value, "name"), WebUtility.HtmlDecode(m.Groups(2).Value)))
        Next
        For Each m As Match In Regex.Matches(html, "<select[^>]*>.*?</select>", RegexOptions.Singleline)
            Dim options = Regex.Matches(m.Value, "<option[^>]*>").Cast(Of Match)().Select(Function(o) o.Value).ToList()
            If options.Count = 0 Then Continue For
            list.Add(New KeyValuePair(Of String, String)(attr(m.Value, "name"), attr(If(options.FirstOrDefault(Function(o) o.Contains("selected")), options(0)), "value")))
        Next
        list.RemoveAll(Function(f) extra.Contains(f.Key))
        For i = 0 To extra.Length - 1 Step 2
            If extra(i + 1) IsNot Nothing Then list.Add(New KeyValuePair(Of String, String)(extra(i), extra(i + 1)))
        Next
        Return list
    End Function

    Public Shared Function Admin() As FormClient
        Dim client As New FormClient()
        client.Post("default.aspx", Fields(client.Open(""), "__EVENTTARGET", "ctl00$lbLoginAsAdmin"))
        Return client
    End Function
End Class
