Imports Microsoft.VisualBasic
Imports System.Net.Mail
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls


''' <summary>
''' Builds an HTML error report from the current request, session and exception, and emails it to a
''' support address over SMTP. The single shared method fills one string in a fixed order: the
''' header block, request parameters, client and browser data, session items, then the exception and
''' a timestamp. The SMTP server, credentials, sender and shop URL all come from the session, so
''' these keys must be set before a call. Any failure, whether building the report or sending it, is
''' swallowed, so callers never learn whether the mail went out.
''' </summary>
Public Class SendMailError
    ''' <summary>
    ''' The three caller strings identify where the error happened and are copied into the body as
    ''' given; StrTo picks the recipient and falls back to the default support address. sessionPage
    ''' and request must be non-Nothing, or the first access throws into the outer Catch and nothing
    ''' is sent.
    ''' </summary>
    Public Shared Sub ab(ByVal request As HttpRequest, ByVal ex As Exception, ByVal sessionPage As System.Web.SessionState.HttpSessionState, ByVal FunctionOrSubName As String, ByVal HandelName As String, ByVal Description As String, Optional ByVal StrTo As String = "support@shop.example")
        Try
            ' Header block with the shop URL, the caller's labels, the admin flag, the URL parts
            ' and the Windows logon identity. If any of these throws, such as when the identity
            ' has no User, the outer Catch silently drops the whole report.
            Dim st As String = "Обишка на сайте <b>" & sessionPage("ShopURL") & "</b><br />" & _
            "<b>FunctionOrSubName:</b> """ & FunctionOrSubName & """<br />" & _
            "<b>HandelName:</b> """ & HandelName & """<br />" & _
            "<b>Description:</b> """ & Description & """<br />" & _
            "<b>IsAdmin:</b> """ & sessionPage("IsAdmin") & """<br />" & _
            "<br />" & _
            "<br />" & _
            "<b>AbsoluteUri:</b> """ & request.Url.AbsoluteUri & """<br />" & _
            "<b>Host:</b> """ & request.Url.Host & """<br />" & _
            "<b>UserInfo:</b> """ & request.Url.UserInfo & """<br />" & _
            "<b>Query:</b> """ & request.Url.Query & """<br />" & _
            "<b>OriginalString:</b> """ & request.Url.OriginalString & """<br />" & _
            "<b>Fragment:</b> """ & request.Url.Fragment & """<br />" & _
            "<b>Authority:</b> """ & request.Url.Authority & """<br />" & _
            "<b>AbsolutePath:</b> """ & request.Url.AbsolutePath & """<br />" & _
            "<b>UrlReferrer:</b> """ & If(request.UrlReferrer IsNot Nothing, request.UrlReferrer.AbsoluteUri, "") & """<br />" & _
            "<b>ApplicationPath:</b> """ & request.ApplicationPath & """<br />" & _
            "<b>HttpMethod:</b> """ & request.HttpMethod & """<br />" & _
            "<b>LogonUserIdentity.AuthenticationType:</b> """ & request.LogonUserIdentity.AuthenticationType & """<br />" & _
            "<b>LogonUserIdentity.IsAnonymous:</b> """ & request.LogonUserIdentity.IsAnonymous & """<br />" & _
            "<b>LogonUserIdentity.IsAuthenticated:</b> """ & request.LogonUserIdentity.IsAuthenticated & """<br />" & _
            "<b>LogonUserIdentity.IsGuest:</b> """ & request.LogonUserIdentity.IsGuest & """<br />" & _
            "<b>LogonUserIdentity.IsSystem:</b> """ & request.LogonUserIdentity.IsSystem & """<br />" & _
            "<b>LogonUserIdentity.Name:</b> """ & request.LogonUserIdentity.Name & """<br />" & _
            "<b>LogonUserIdentity.User.Value:</b> """ & request.LogonUserIdentity.User.Value & """<br />" & _
            "<br />" & _
            "<br />" & _
            "<b>Params:</b><br />"
            ' Params merges query string, form, cookies and server variables, and is walked by
            ' index so that Keys(m) and Params(m) stay paired.
            For m = 0 To request.Params.Count - 1
                Dim paramKey As String = request.Params.Keys(m)
                Dim paramValue As String = request.Params(m)
                ' Masks any key containing "password" in any case, any key that is also a cookie
                ' name, and the server variables that carry the raw headers with cookies. For
                ' example "UserPassword=abc" and a session cookie both show as "*****". A Nothing
                ' key is never masked.
                If paramKey IsNot Nothing AndAlso (paramKey.IndexOf("password", StringComparison.OrdinalIgnoreCase) >= 0 OrElse request.Cookies.Get(paramKey) IsNot Nothing OrElse paramKey = "HTTP_COOKIE" OrElse paramKey = "ALL_HTTP" OrElse paramKey = "ALL_RAW") Then paramValue = "*****"
                ' Both key and value are HTML-encoded, so posted form text cannot add markup to
                ' the HTML body.
                st &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & HttpUtility.HtmlEncode(paramKey) & ":</b> """ & HttpUtility.HtmlEncode(paramValue) & """<br />"
            Next
            ' Only the user agent is encoded here; the host address and name are added as they
            ' are.
            st &= "<br /><br /><b>User:</b><br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>UserAgent:</b> """ & HttpUtility.HtmlEncode(request.UserAgent) & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>UserHostAddress:</b> """ & request.UserHostAddress & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>UserHostName:</b> """ & request.UserHostName & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>UserLanguages:</b> <br />"
            ' UserLanguages is Nothing when the client sent no Accept-Language header, so the loop
            ' is skipped and the heading stays empty.
            If request.UserLanguages IsNot Nothing Then
                For Each i As String In request.UserLanguages
                    st &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;""" & i & """<br />"
                Next
            End If
            ' Browser capability values come from the request's browser definition and are added
            ' verbatim, followed by the session ID and timeout.
            st &= "<br /><br /><b>Browser:</b><br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Browser:</b> """ & request.Browser.Browser & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Version:</b> """ & request.Browser.Version & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Type:</b> """ & request.Browser.Type & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ClrVersion.Build:</b> """ & request.Browser.ClrVersion.Build & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ClrVersion.Major:</b> """ & request.Browser.ClrVersion.Major & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ClrVersion.MajorRevision:</b> """ & request.Browser.ClrVersion.MajorRevision & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ClrVersion.Minor:</b> """ & request.Browser.ClrVersion.Minor & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ClrVersion.MinorRevision:</b> """ & request.Browser.ClrVersion.MinorRevision & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ClrVersion.Revision:</b> """ & request.Browser.ClrVersion.Revision & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ActiveXControls:</b> """ & request.Browser.ActiveXControls & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>AOL:</b> """ & request.Browser.AOL & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>BackgroundSounds:</b> """ & request.Browser.BackgroundSounds & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>CanSendMail:</b> """ & request.Browser.CanSendMail & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Cookies:</b> """ & request.Browser.Cookies & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Frames:</b> """ & request.Browser.Frames & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>HtmlTextWriter:</b> """ & request.Browser.HtmlTextWriter & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>InputType:</b> """ & request.Browser.InputType & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>IsMobileDevice:</b> """ & request.Browser.IsMobileDevice & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>JavaApplets:</b> """ & request.Browser.JavaApplets & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>VBScript:</b> """ & request.Browser.VBScript & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>MaximumHrefLength:</b> """ & request.Browser.MaximumHrefLength & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>MobileDeviceManufacturer:</b> """ & request.Browser.MobileDeviceManufacturer & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>MobileDeviceModel:</b> """ & request.Browser.MobileDeviceModel & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>NumberOfSoftkeys:</b> """ & request.Browser.NumberOfSoftkeys & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Platform:</b> """ & request.Browser.Platform & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ScreenCharactersHeight:</b> """ & request.Browser.ScreenCharactersHeight & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ScreenCharactersWidth:</b> """ & request.Browser.ScreenCharactersWidth & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ScreenPixelsHeight:</b> """ & request.Browser.ScreenPixelsHeight & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ScreenPixelsWidth:</b> """ & request.Browser.ScreenPixelsWidth & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ToString:</b> """ & request.Browser.ToString & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Win16:</b> """ & request.Browser.Win16 & """<br />" & _
            "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Win32:</b> """ & request.Browser.Win32 & """<br />" & _
            "<br /><br />" & _
            "<b>Session.SessionID:</b> """ & sessionPage.SessionID & """<br />" & _
            "<b>Session.Timeout:</b> """ & sessionPage.Timeout & """<br />" & _
            "<b>Session Items:</b><br />"
            ' Session items are read by index. Items that are not a customer row go through
            ' ToString, so an item holding Nothing throws here and the report is dropped by the
            ' outer Catch.
            For m = 0 To sessionPage.Count - 1
                If Not TypeOf (sessionPage.Item(m)) Is Customer.CustomerRow Then
                    ' Only the exact key "supportPassword" is masked. Every other session value,
                    ' including the SMTP login, is written as is.
                    st &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & sessionPage.Keys(m) & ":</b> """ & If(sessionPage.Keys(m) = "supportPassword", "*****", sessionPage.Item(m).ToString) & """<br />"
                ElseIf TypeOf (sessionPage(m)) Is Customer.CustomerRow Then
                    Dim objCustomerRow As Customer.CustomerRow = sessionPage(m)
                    ' A customer row is expanded into selected fields, one per indented line,
                    ' instead of its type name from ToString. IIf evaluates both branches, so the
                    ' row's properties are read in every case.
                    st &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & sessionPage.Keys(m) & ":</b> <br />" & IIf(objCustomerRow IsNot Nothing, _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ID:</b> """ & objCustomerRow.ID & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Login:</b> """ & objCustomerRow.Login & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>FirstName:</b> """ & objCustomerRow.FirstName & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>LastName:</b> """ & objCustomerRow.LastName & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>Email:</b> """ & objCustomerRow.Email & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>GroupName:</b> """ & objCustomerRow.GroupName & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>CustomerGroupID:</b> """ & objCustomerRow.CustomerGroupID & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>GroupDiscount:</b> """ & objCustomerRow.GroupDiscount & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>OfferListID:</b> """ & objCustomerRow.OfferListID & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>WWW:</b> """ & objCustomerRow.WWW & """<br />" & _
                    "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>RegistrationDate:</b> """ & objCustomerRow.RegistrationDate & """<br />", _
                    "Nothing")
                End If
            Next
            ' The exception section replaces each line feed in the stack trace with "<br />" so
            ' frames stay on separate lines in HTML. An exception that was never thrown has no
            ' stack trace, so Replace fails and the outer Catch drops the mail. The date is
            ' written twice, in long form and in the default format.
            st &= "<br /><br /><b>Ошибка:</b><br />" & _
            "<b>Message:</b> """ & ex.Message & """<br />" & _
            "<b>Source:</b> """ & ex.Source & """<br />" & _
            "<b>StackTrace:</b> """ & ex.StackTrace.Replace(Chr(10), "<br />") & """<br />" & _
            "<br /><b>Дата:</b> " & Now.ToLongDateString() & " " & Now.ToLongTimeString() & "<br />" & _
            Now.ToString() & "<br /><br />"
            ' A separate Try around sending means an SMTP failure is swallowed here without
            ' reaching the outer handler; the result is the same silent return.
            Try
                'Обьявляем MailMessage
                Dim MsgMail As MailMessage
                'Обьявляем SmtpClient
                Using SMTP As New SmtpClient(sessionPage("supportSMTPServer"))
                    ' Default credentials are turned off so that the explicit login below is the
                    ' one used.
                    SMTP.UseDefaultCredentials = False
                    ' The login and password for the mail server are read from the session on
                    ' every call.
                    SMTP.Credentials = New System.Net.NetworkCredential(CStr(sessionPage("supportLogin")), CStr(sessionPage("supportPassword")))

                    ' Network delivery sends straight to the SMTP server rather than to a pickup
                    ' folder.
                    SMTP.DeliveryMethod = SmtpDeliveryMethod.Network

                    'Обьявляем отправщика,получателя,тему
                    MsgMail = New MailMessage(sessionPage("supportEmail"), StrTo, "Ошибка на сайте " & sessionPage("ShopURL"), st)
                    ' Using disposes the message inside the client's scope, before the client
                    ' itself is released.
                    Using MsgMail
                        ' The body is built as HTML markup, so without this flag the recipient
                        ' would see raw tags.
                        MsgMail.IsBodyHtml = True
                        ' Send is synchronous, so the request waits for the SMTP exchange, and any
                        ' error lands in the inner Catch.
                        SMTP.Send(MsgMail)
                    End Using
                End Using
            Catch ex0 As Exception
            End Try
        Catch ex1 As Exception
        End Try
    End Sub
End Class
