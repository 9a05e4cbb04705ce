Imports Microsoft.VisualBasic
Imports System.Configuration

Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports LanvoLin.Core
Imports LanvoLin.Settings

''' <summary>
''' Shared mail helpers in two groups. SendMail queues delivery on a thread-pool worker and returns
''' at once. Each BuildMail overload loads one template from the database by format type and fills
''' its #...# placeholders.
''' </summary>
Public Class SendMail

    ''' <summary>
    ''' Runs on the worker thread. It sends a separate message to each valid address in strTo, then
    ''' optionally a debug copy. An exception before or during sending leaves the remaining
    ''' recipients unsent and is logged. The function returns True in every case, so its result says
    ''' nothing about delivery.
    ''' </summary>
    Private Shared Function SendMailThread(ByVal strTo As String, ByVal strSubject As String, ByVal strText As String, ByVal IsBodyHtml As Boolean, ByVal smtpServer As String, ByVal login As String, ByVal password As String, ByVal port As Integer, ByVal emailFrom As String) As Boolean
        Try
            ' One client is reused for every recipient and for the debug copy, and it is disposed
            ' when the Using block ends.
            Using client As New SmtpClient(smtpServer)
                client.UseDefaultCredentials = False
                client.Credentials = New System.Net.NetworkCredential(login, password)
                client.DeliveryMethod = SmtpDeliveryMethod.Network
                client.Port = port

                Dim SendTo As String = ""
                ' Addresses are separated by ';'. The input "a; b;" splits into "a", " b" and "",
                ' which after trimming give two recipients and one skipped blank. If strTo is
                ' Nothing, the Split throws and the outer Catch handles it.
                Dim strColl() As String = (strTo.Split(";"c))
                For Each strRecipient As String In strColl
                    strRecipient = strRecipient.Trim()
                    If strRecipient IsNot Nothing AndAlso Not String.IsNullOrEmpty(strRecipient) Then
                        ' SendTo collects every non-blank entry, including ones that later fail
                        ' IsValidEmail, so the debug footer lists what was requested rather than
                        ' what was sent.
                        SendTo &= strRecipient & "; "

                        ' Invalid addresses are skipped without any error or log entry.
                        If Helpers.Helper.IsValidEmail(strRecipient) Then
                            ' One MailMessage is built per recipient, so no recipient sees the
                            ' others' addresses.
                            Using message As New MailMessage(emailFrom, strRecipient, strSubject, strText)
                                message.IsBodyHtml = IsBodyHtml

                                client.Send(message)
                            End Using
                        End If
                    End If
                Next

                ' Removes the trailing separator: "a; b; " becomes "a; b".
                SendTo = SendTo.TrimEnd(" "c, ";"c)

                ' Failures of the debug copy are swallowed here and never reach the error logging
                ' below. This includes a missing MailDebug key, for which
                ' AppSettingsReader.GetValue throws.
                Try
                    Dim Settings As New AppSettingsReader()
                    Dim DebugSRC As String = CType(Settings.GetValue("MailDebug", GetType(String)), String)

                    ' A non-blank MailDebug value turns the debug copy on, and that value appears
                    ' in the copy's subject.
                    If (DebugSRC.Trim() <> "") Then
                        ' Only the local strText changes, and only after all real messages are
                        ' sent, so the footer appears only in the debug copy. The footer uses
                        ' <br/> even when the body is plain text.
                        strText &= String.Format("<br/><br/>[Base adress: {0}] <br/> [Send to: {1}]", strTo, SendTo)
                        ' The copy goes to a fixed debug mailbox, with a SiteDebug prefix added to
                        ' the original subject.
                        Using message As New MailMessage(emailFrom, "maildebug@shop.example", String.Format("SiteDebug [{0}]: {1}", DebugSRC, strSubject), strText)
                            message.IsBodyHtml = IsBodyHtml

                            client.Send(message)
                        End Using
                    End If


                Catch ex As Exception

                End Try
            End Using

        Catch exSend As Exception
            ' The three mail notifications are turned off only around this LogError call, so
            ' logging a send failure does not raise them. Afterwards all three are set to True,
            ' whatever they were before.
            Core.Debug.EnableMailNotification(Core.Debug.LogErrorType.Error404) = False
            Core.Debug.EnableMailNotification(Core.Debug.LogErrorType.Error500) = False
            Core.Debug.EnableMailNotification(Core.Debug.LogErrorType.OtherError) = False

            ' The password is passed masked, so it is not written to the log.
            Debug.LogError(exSend, strTo, strSubject, strText, IsBodyHtml, smtpServer, login, "*****", emailFrom)

            Core.Debug.EnableMailNotification(Core.Debug.LogErrorType.Error404) = True
            Core.Debug.EnableMailNotification(Core.Debug.LogErrorType.Error500) = True
            Core.Debug.EnableMailNotification(Core.Debug.LogErrorType.OtherError) = True
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns before anything is sent. The parameters are copied into locals that the queued
    ''' lambda captures, and the worker calls SendMailThread later. The parameter order differs:
    ''' here port comes before login and password, while SendMailThread takes login, password, then
    ''' port, and the call below maps them by position accordingly.
    ''' </summary>
    Public Shared Function SendMail(ByVal strTo As String, ByVal strSubject As String, ByVal strText As String, ByVal IsBodyHtml As Boolean, ByVal setSMTPServer As String, ByVal setPort As Integer, ByVal setLogin As String, ByVal setPassword As String, ByVal setEmailFrom As String) As String

        Dim _strTo As String = strTo
        Dim _strSubject As String = strSubject
        Dim _strText As String = strText
        Dim _IsBodyHtml As Boolean = IsBodyHtml
        Dim _SMTP As String = setSMTPServer
        Dim _port As Integer = setPort
        Dim _login As String = setLogin
        Dim _password As String = setPassword
        Dim _emailFrom As String = setEmailFrom
        ' The work-item callback discards the Boolean from SendMailThread, and exceptions are
        ' handled inside that function, so nothing is reported back to this caller.
        System.Threading.ThreadPool.QueueUserWorkItem(Function() SendMailThread(_strTo, _strSubject, _strText, _IsBodyHtml, _SMTP, _login, _password, _port, _emailFrom))

        ' Always the string "True", whether or not delivery later succeeds.
        Return "True"
    End Function

    ''' <summary>
    ''' Fills server, port, credentials and sender from the Mail settings, read at the moment of
    ''' each call.
    ''' </summary>
    Public Shared Function SendMail(ByVal strTo As String, ByVal strSubject As String, ByVal strText As String, ByVal IsBodyHtml As Boolean) As String
        Return SendMail(strTo, strSubject, strText, IsBodyHtml, _
                 Mail.SMTP, _
                 Mail.Port, _
                 Mail.Login, _
                 Mail.Password, _
                 Mail.From)
    End Function

    ''' <summary>
    ''' HTML-encodes free-text values. Only some placeholders pass through this function; the others
    ''' (links, order table, prices) are inserted as given.
    ''' </summary>
    Private Shared Function HtmlText(ByVal value As String) As String
        Return System.Web.HttpUtility.HtmlEncode(value)
    End Function

    ''' <summary>
    ''' Every BuildMail overload follows the same pattern. It opens a connection, runs
    ''' [Settings].[sp_GetMailFormatByID] with the overload's MailFormatTypeEnum value, uses the
    ''' scalar result as the template and replaces placeholders in order. Exceptions are logged
    ''' together with the parameter object and the body built so far is returned, so a database
    ''' failure yields an empty string rather than an exception.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnSendMessage) As String
        Dim MailBody As String = ""

        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.MessageAboutEdo)

                    ' ExecuteScalar runs here and again on the next line, so the procedure
                    ' executes twice. If no row comes back, it returns Nothing rather than DBNull:
                    ' the body becomes Nothing, the first Replace throws, and Nothing is returned
                    ' after logging.
                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            ' Replacements run in sequence on the growing body, so a value that contains a later
            ' token gets expanded too; a MessageText holding #NAME# ends up with the name in it.
            ' String.Replace is case-sensitive, and a Nothing value removes the token.
            MailBody = MailBody.Replace("#MESSAGETEXT#", clsParam.MessageText)
            MailBody = MailBody.Replace("#NAME#", clsParam.Name)
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function

    ''' <summary>
    ''' Registration template. Tokens must match the template text exactly, including the spelling
    ''' #SUBSRCIBE#.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnRegistration) As String
        Dim MailBody As String = ""

        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.Registration)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#FIRSTNAME#", clsParam.FirstName)
            MailBody = MailBody.Replace("#LASTNAME#", clsParam.LastName)
            MailBody = MailBody.Replace("#REGDATE#", clsParam.RegDate)
            MailBody = MailBody.Replace("#PASSWORD#", clsParam.Password)
            MailBody = MailBody.Replace("#LOGIN#", clsParam.Login)
            MailBody = MailBody.Replace("#SUBSRCIBE#", clsParam.Subsrcibe)
            MailBody = MailBody.Replace("#SHOPURL#", clsParam.ShopURL)
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function
    ''' <summary>
    ''' Password-recovery template. Login, recovery code and link are inserted without encoding.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnPwdRepair) As String
        Dim MailBody As String = ""

        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.ChangePassword)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#LOGIN#", clsParam.Login)
            MailBody = MailBody.Replace("#RECOVERYCODE#", clsParam.RecoveryCode)
            MailBody = MailBody.Replace("#LINK#", clsParam.Link)
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function
    ''' <summary>
    ''' New-order template. Only Comments is HTML-encoded; OrderTable is inserted raw, so it can
    ''' carry ready-made markup. The token here is #ORDER_ID#, unlike #ORDERID# in the status
    ''' template.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnNewOrder) As String
        Dim MailBody As String = ""

        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.NewOrder)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#CUSTOMERCONTACTS#", clsParam.CustomerContacts)
            MailBody = MailBody.Replace("#SHIPPINGMETHOD#", clsParam.ShippingMethod)
            MailBody = MailBody.Replace("#PAYMENTTYPE#", clsParam.PaymentType)
            MailBody = MailBody.Replace("#ORDERTABLE#", clsParam.OrderTable)
            MailBody = MailBody.Replace("#CURRENTCURRENCYCODE#", clsParam.CurrentCurrencyCode)
            MailBody = MailBody.Replace("#TOTALPRICE#", clsParam.TotalPrice)
            MailBody = MailBody.Replace("#COMMENTS#", HtmlText(clsParam.Comments))
            MailBody = MailBody.Replace("#EMAIL#", clsParam.Email)
            MailBody = MailBody.Replace("#ORDER_ID#", clsParam.OrderID)
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function
    ''' <summary>
    ''' Order-status template with two tokens, #ORDERID# and #ORDERSTATUS#.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnChangeOrderStatus) As String
        Dim MailBody As String = ""
        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.OrderStatus)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#ORDERID#", clsParam.OrderID)
            MailBody = MailBody.Replace("#ORDERSTATUS#", clsParam.OrderStatus)

        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function
    ''' <summary>
    ''' Subscription activation and the deactivation overload below share the #LINK# token but read
    ''' different format types.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnSubscribeActivate) As String
        Dim MailBody As String = ""
        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.ConfirmBoundEmail)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#LINK#", clsParam.Link)
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function
    ''' <summary>
    ''' Works the same as activation but reads ConfirmUnboundEmail.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnSubscribeDeactivate) As String
        Dim MailBody As String = ""
        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.ConfirmUnboundEmail)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#LINK#", clsParam.Link)
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function
    ''' <summary>
    ''' Unlike the other overloads, this one opens the connection after the command is set up and
    ''' closes it explicitly. The outer Finally closes it again if Open or ExecuteScalar throws, and
    ''' a second Close on a closed connection does nothing.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnFeedback) As String
        Dim MailBody As String = ""
        Dim Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        Try
            Try
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.TextMessage)

                    Connection.Open()

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If

                    Connection.Close()
                End With


                ' Placeholder replacement sits inside the inner Try, so its failures are logged
                ' the same way as database errors. User-entered name, email, subject and text are
                ' encoded; shop URL and shop name are not.
                MailBody = MailBody.Replace("#SHOPURL#", clsParam.ShopUrl)
                MailBody = MailBody.Replace("#SHOPNAME#", clsParam.ShopName)
                MailBody = MailBody.Replace("#USERNAME#", HtmlText(clsParam.UserName))
                MailBody = MailBody.Replace("#USEREMAIL#", HtmlText(clsParam.UserEmail))
                MailBody = MailBody.Replace("#SUBJECTMESSAGE#", HtmlText(clsParam.SubjectMessage))
                MailBody = MailBody.Replace("#TEXTMESSAGE#", HtmlText(clsParam.TextMessage))
            Catch exc As Exception
                Debug.LogError(exc, clsParam)
            End Try
        Finally
            Connection.Close()
        End Try

        Return MailBody
    End Function
    ''' <summary>
    ''' Send-to-friend template. Both the From and To values are encoded, and the Url is inserted as
    ''' given.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnSendFriend) As String
        Dim MailBody As String = ""
        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.FromFriend)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#FROM#", HtmlText(clsParam.From))
            MailBody = MailBody.Replace("#URL#", clsParam.Url)
            MailBody = MailBody.Replace("#TO#", HtmlText(clsParam.To))
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function
    ''' <summary>
    ''' Product-discussion template. Author and text are encoded, while product name, link, SKU,
    ''' date and delete link go in raw.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnProductDiscuss) As String
        Dim MailBody As String = ""
        Try
            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.Discuss)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#PRODUCTNAME#", clsParam.ProductName)
            MailBody = MailBody.Replace("#PRODUCTLINK#", clsParam.ProductLink)
            MailBody = MailBody.Replace("#SKU#", clsParam.SKU)
            MailBody = MailBody.Replace("#AUTHOR#", HtmlText(clsParam.Author))
            MailBody = MailBody.Replace("#DATE#", clsParam.DateString)
            MailBody = MailBody.Replace("#DELETELINK#", clsParam.DeleteLink)
            MailBody = MailBody.Replace("#TEXT#", HtmlText(clsParam.Text))
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody
    End Function
    ''' <summary>
    ''' Product-question template. The #USERMAIL# token is filled from the UserMain property and
    ''' HTML-encoded, like author and text.
    ''' </summary>
    Public Shared Function BuildMail(ByVal clsParam As clsMailParam_OnQuestionAboutProduct) As String
        Dim MailBody As String = ""

        Try

            Using Connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
                Connection.Open()
                Dim Command As New SqlClient.SqlCommand

                With Command
                    .Connection = Connection
                    .CommandText = "[Settings].[sp_GetMailFormatByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FormatType", MailFormatTypeEnum.QuestionAboutProduct)

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        MailBody = CType(.ExecuteScalar(), String)
                    Else
                        MailBody = ""
                    End If
                End With

            End Using
            MailBody = MailBody.Replace("#AUTHOR#", HtmlText(clsParam.Author))
            MailBody = MailBody.Replace("#DATE#", clsParam.DateString)
            MailBody = MailBody.Replace("#TEXT#", HtmlText(clsParam.Text))
            MailBody = MailBody.Replace("#USERMAIL#", HtmlText(clsParam.UserMain))
        Catch exc As Exception
            Debug.LogError(exc, clsParam)
        End Try
        Return MailBody

    End Function
End Class
