Imports System.Web
Imports System.Web.SessionState

''' <summary>
''' Where the started shop keeps its files, and a request context with a session for library calls
''' that read the session as a page's would.
''' </summary>
Public Module TestSite
    Public ReadOnly Root As String = FindRoot(AppDomain.CurrentDomain.BaseDirectory)

    Private Function FindRoot(dir As String) As String
        Do Until File.Exists(Path.Combine(dir, "Shop.sln"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Return dir
    End Function

    Private ReadOnly ConfigSystem As Reflection.FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
    Private ReadOnly AppConfig As Object = ConfigSystem.GetValue(Nothing)

    ''' <summary>System.Web swaps in its own config system when it first starts: it starts here, before any test, as every test class is a SiteTest.</summary>
    Sub New()
        Dim started = HttpRuntime.AppDomainAppPath
        EndSession()
    End Sub

    ''' <summary>Ends the request context; System.Web swapped in its own config system, which lacks the test config.</summary>
    Public Sub EndSession()
        HttpContext.Current = Nothing
        ConfigSystem.SetValue(Nothing, AppConfig)
    End Sub

    ''' <summary>A browser signed in to the admin area through the storefront's admin log-in link.</summary>
    Public Function AdminBrowser() As Browser
        Dim browser As New Browser()
        browser.Open("")
        browser.PostBack("ctl00$lbLoginAsAdmin")
        Return browser
    End Function

    Public Function NewSession(ParamArray values() As Object) As HttpSessionStateBase
        Dim context As New HttpContext(New HttpRequest("", "http://127.0.0.1/", ""), New HttpResponse(New StringWriter()))
        SessionStateUtility.AddHttpSessionStateToContext(context, New HttpSessionStateContainer("test", New SessionStateItemCollection(),
            New HttpStaticObjectsCollection(), 20, True, HttpCookieMode.UseCookies, SessionStateMode.InProc, False))
        HttpContext.Current = context
        For i = 0 To values.Length - 1 Step 2
            context.Session(values(i)) = values(i + 1)
        Next
        Return New HttpSessionStateWrapper(context.Session)
    End Function

    ''' <summary>Runs a SQL statement with values @p0, @p1, ... on the shop's database; the first column of the first row.</summary>
    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Using cn As New SqlClient.SqlConnection(Connection.GetConnectionString())
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand(sql, cn)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, args(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Waits for a mail in var/mail whose text holds every given string; Nothing after 15 s.</summary>
    Public Function WaitForMail(ParamArray parts() As String) As String
        Dim folder = Path.Combine(Root, "var", "mail")
        For i = 1 To 150
            For Each f In Directory.GetFiles(folder, "*.eml")
                Dim text = MailText(File.ReadAllText(f))
                If parts.All(Function(p) text.Contains(p)) Then Return text
            Next
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    ''' <summary>A mail file's headers and its body, decoded from base64 where it is sent so.</summary>
    Private Function MailText(raw As String) As String
        Dim split = raw.IndexOf(vbCrLf & vbCrLf)
        If split < 0 OrElse Not raw.Substring(0, split).Contains("base64") Then Return raw
        Dim body = Text.Encoding.UTF8.GetString(Convert.FromBase64String(raw.Substring(split + 4).Replace(vbCrLf, "")))
        Return raw.Substring(0, split) & vbCrLf & vbCrLf & body
    End Function
End Module
