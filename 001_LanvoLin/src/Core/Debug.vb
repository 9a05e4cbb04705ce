Namespace Core
    ''' <summary>
    ''' Error log read by the admin bug tracker, in App_Data/errlog: Log_Err404.log (one line per
    ''' error), Log_Err500.xml and Log_ErrHttp.xml (one Error element per error). A log over 1 MB
    ''' is first moved into archive/ as a zip. Logging never throws.
    ''' </summary>
    Public Class Debug

        Public Enum LogErrorType
            Error404
            Error500
            OtherError
        End Enum

        Private Const MaxLogSize As Long = 1048576
        Private Shared ReadOnly _mail() As Boolean = {True, True, True}
        Private Shared ReadOnly _lock As New Object()
        Private Shared _folder As String
        <ThreadStatic()> Private Shared _busy As Boolean

        ''' <summary>
        ''' Errors of this type are also mailed to the appSetting ErrorMailTo, when it is set.
        ''' </summary>
        Public Shared Property EnableMailNotification(ByVal type As LogErrorType) As Boolean
            Get
                Return _mail(type)
            End Get
            Set(ByVal value As Boolean)
                _mail(type) = value
            End Set
        End Property

        Public Shared Sub Initialize(ByVal context As Web.HttpContext)
            Try
                _folder = context.Server.MapPath("~/App_Data/errlog/")
                IO.Directory.CreateDirectory(IO.Path.Combine(_folder, "archive"))
            Catch ex As Exception
            End Try
        End Sub

        Public Shared Sub LogCriticalError(ByVal ex As Exception)
            LogError(ex)
        End Sub

        Public Shared Sub LogError(ByVal ex As Exception, ByVal ParamArray args() As Object)
            ' _busy stops the settings reads below from logging their own failures in a loop.
            If ex Is Nothing OrElse _busy OrElse TypeOf ex Is Threading.ThreadAbortException Then Return
            _busy = True
            Try
                Dim type As LogErrorType = GetErrorType(ex)
                Dim folder As String = If(_folder, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data", "errlog"))
                Dim stamp As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                Dim site As String = ToText(Safe(Function() LanvoLin.Settings.GetShopName()))
                Dim request = TryCast(Safe(Function() Web.HttpContext.Current.Request), Web.HttpRequest)
                Dim file As String = IO.Path.Combine(folder, {"Log_Err404.log", "Log_Err500.xml", "Log_ErrHttp.xml"}(type))
                Dim line As String = Nothing
                Dim entry As XElement = Nothing

                If type = LogErrorType.Error404 Then
                    line = String.Format("{0} Type: {1} SiteName: {2} Url: {3} UrlReferrer: {4}", stamp, _
                                         ex.Message.Replace(vbCr, " ").Replace(vbLf, " "), site.Replace(vbCr, " ").Replace(vbLf, " "), _
                                         If(request Is Nothing, "", request.Url.ToString()), _
                                         If(request Is Nothing, "", ToText(request.UrlReferrer))) & Environment.NewLine
                Else
                    entry = ErrorEntry(ex, args, stamp, site, request)
                End If

                SyncLock _lock
                    IO.Directory.CreateDirectory(IO.Path.Combine(folder, "archive"))
                    Archive(file)
                    If entry Is Nothing Then
                        IO.File.AppendAllText(file, line)
                    Else
                        Dim doc As XDocument
                        Try
                            doc = XDocument.Load(file)
                        Catch
                            doc = New XDocument(<Errors/>)
                        End Try
                        doc.Root.Add(entry)
                        doc.Save(file)
                    End If
                End SyncLock

                Dim mailTo As String = System.Configuration.ConfigurationManager.AppSettings("ErrorMailTo")
                If EnableMailNotification(type) AndAlso Not String.IsNullOrEmpty(mailTo) Then
                    SendMail.SendMail(mailTo, String.Format("{0}: {1}", type, ex.GetType().FullName), _
                                      "<pre>" & Web.HttpUtility.HtmlEncode(ex.ToString()) & "</pre>", True)
                End If
            Catch
            Finally
                _busy = False
            End Try
        End Sub

        Private Shared Function GetErrorType(ByVal ex As Exception) As LogErrorType
            Dim httpEx As Web.HttpException = TryCast(ex, Web.HttpException)
            If httpEx Is Nothing Then Return LogErrorType.Error500
            Select Case httpEx.GetHttpCode()
                Case 404 : Return LogErrorType.Error404
                Case 500 : Return LogErrorType.Error500
                Case Else : Return LogErrorType.OtherError
            End Select
        End Function

        ''' <summary>
        ''' Every part that needs the database, the configuration or the request is left out when
        ''' it fails.
        ''' </summary>
        Private Shared Function ErrorEntry(ByVal ex As Exception, ByVal args() As Object, ByVal stamp As String, ByVal site As String, ByVal request As Web.HttpRequest) As XElement
            Dim inner As Exception = If(ex.InnerException, New Exception(""))
            Return <Error>
                       <Date><%= stamp %></Date>
                       <Message><%= ex.Message %></Message>
                       <StackTrace><%= ex.StackTrace %></StackTrace>
                       <InerExceptionMessage><%= inner.Message %></InerExceptionMessage>
                       <InerExceptionStackTrace><%= inner.StackTrace %></InerExceptionStackTrace>
                       <SiteInfo>
                           <Title><%= site %></Title>
                           <Url><%= ToText(Safe(Function() LanvoLin.Settings.GetSiteUrl())) %></Url>
                       </SiteInfo>
                       <Data><%= From i In Enumerable.Range(0, If(args Is Nothing, 0, args.Length)) _
                                 Select <Param Name=<%= i %> Value=<%= ToText(args(i)) %>/> %></Data>
                       <%= Safe(Function() <MailSettings>
                           <MailSetting Name="SMTP" Value=<%= ToText(LanvoLin.Settings.Mail.SMTP) %>/>
                           <MailSetting Name="Port" Value=<%= ToText(LanvoLin.Settings.Mail.Port) %>/>
                           <MailSetting Name="Login" Value=<%= ToText(LanvoLin.Settings.Mail.Login) %>/>
                           <MailSetting Name="From" Value=<%= ToText(LanvoLin.Settings.Mail.From) %>/>
                       </MailSettings>) %>
                       <%= Safe(Function() ConfigSettings(System.Configuration.ConfigurationManager.AppSettings)) %>
                       <%= Safe(Function() <ConnectionString Name="TallalinConnectionString" Value=<%= MaskPassword(LanvoLin.Connection.GetConnectionString()) %>/>) %>
                       <%= Safe(Function() <Request>
                           <RequestItem Name="Url"><%= request.Url.ToString() %></RequestItem>
                           <RequestItem Name="UrlReferrer"><%= ToText(request.UrlReferrer) %></RequestItem>
                           <RequestItem Name="HttpMethod"><%= request.HttpMethod %></RequestItem>
                           <RequestItem Name="QueryString"><%= Safe(Function() Items("QueryStringItem", request.QueryString)) %></RequestItem>
                           <RequestItem Name="Form"><%= Safe(Function() Items("FormItem", request.Form)) %></RequestItem>
                           <RequestItem Name="ServerVariables"><%= Safe(Function() Items("ServerVariable", request.ServerVariables)) %></RequestItem>
                       </Request>) %>
                       <%= Safe(Function() <Browser>
                           <BrowserItem Name="Browser" Value=<%= request.Browser.Browser %>/>
                           <BrowserItem Name="Version" Value=<%= request.Browser.Version %>/>
                           <BrowserItem Name="Platform" Value=<%= request.Browser.Platform %>/>
                           <BrowserItem Name="IsMobileDevice" Value=<%= request.Browser.IsMobileDevice %>/>
                           <BrowserItem Name="UserAgent" Value=<%= ToText(request.UserAgent) %>/>
                           <BrowserItem Name="UserHostAddress" Value=<%= ToText(request.UserHostAddress) %>/>
                       </Browser>) %>
                       <%= Safe(Function() SessionInfo(Web.HttpContext.Current.Session)) %>
                   </Error>
        End Function

        Private Shared Function SessionInfo(ByVal session As Web.SessionState.HttpSessionState) As XElement
            Return <Session>
                       <SessionProperties>
                           <SessionProperty Name="SessionID" Value=<%= session.SessionID %>/>
                           <SessionProperty Name="IsNewSession" Value=<%= session.IsNewSession %>/>
                           <SessionProperty Name="Timeout" Value=<%= session.Timeout %>/>
                           <SessionProperty Name="Count" Value=<%= session.Count %>/>
                       </SessionProperties>
                       <SessionVariables><%= From k In session.Keys.Cast(Of String)() _
                                             Select <SessionVariable Name=<%= k %> Value=<%= ToText(session(k)) %>/> %></SessionVariables>
                   </Session>
        End Function

        Private Shared Function ConfigSettings(ByVal values As Specialized.NameValueCollection) As XElement
            Return <ConfigSettings><%= From k In values.AllKeys _
                                       Select <ConfigSetting Name=<%= k %> Value=<%= If(k.IndexOf("Password", StringComparison.OrdinalIgnoreCase) >= 0, "*****", ToText(values(k))) %>/> %></ConfigSettings>
        End Function

        Private Shared Function Items(ByVal name As String, ByVal values As Specialized.NameValueCollection) As List(Of XElement)
            Return (From k In values.AllKeys Select <<%= name %> Name=<%= ToText(k) %> Value=<%= ToText(values(k)) %>/>).ToList()
        End Function

        Private Shared Function MaskPassword(ByVal connectionString As String) As String
            Dim builder As New SqlClient.SqlConnectionStringBuilder(connectionString)
            If builder.Password <> "" Then builder.Password = "*****"
            Return builder.ConnectionString
        End Function

        Private Shared Sub Archive(ByVal file As String)
            Dim info As New IO.FileInfo(file)
            If Not info.Exists OrElse info.Length < MaxLogSize Then Return
            Using zip = IO.Compression.ZipFile.Open(IO.Path.Combine(info.DirectoryName, "archive", _
                            IO.Path.GetFileNameWithoutExtension(file) & Date.Now.ToString("_yyyyMMdd_HHmmss") & ".zip"), IO.Compression.ZipArchiveMode.Create)
                IO.Compression.ZipFileExtensions.CreateEntryFromFile(zip, file, info.Name)
            End Using
            info.Delete()
        End Sub

        Private Shared Function Safe(ByVal build As Func(Of Object)) As Object
            Try
                Return build()
            Catch
                Return Nothing
            End Try
        End Function

        Private Shared Function ToText(ByVal value As Object) As String
            Return If(value Is Nothing, "", value.ToString())
        End Function

    End Class
End Namespace
