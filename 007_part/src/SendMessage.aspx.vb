' Admin page that saves a newsletter message through a stored procedure, then mails it to the
' recipient group chosen by three radio buttons. In a debug session it lists each recipient and
' the built body on the page instead of sending. The send handler checks the title and body first,
' then opens one connection and reuses one command object for the insert and every recipient
' query. Every body is built from a single parameter object whose Name is overwritten for each
' row. A second handler empties the message log, and both handlers rebind GridView1 afterwards.
Imports System.Data
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class Admin_SendMessage
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' InitializeCulture runs before controls are built, so resource strings on this page resolve
    ''' in the culture set here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With True the error label is hidden and emptied; with False it is only hidden and keeps its
    ''' old text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then lblError.Visible = False : lblError.Text = ""
        If Clean = False Then lblError.Visible = False
    End Sub

    ''' <summary>
    ''' Label text renders as markup, so the surrounding breaks show as spacing around the message.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" + messageText + "<br/>"
    End Sub

    ''' <summary>
    ''' This runs on every request, postbacks included, so the labels start empty and only output
    ''' from the current click shows.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        msgErr(True)
        lblInfo.Text = ""

        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_SendMessage_Title)
    End Sub

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' A debug session gets past the demo block, because its path below previews mail rather
        ' than sending it.
        If LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_SendMessage_FuncNotAvailable
            lblError.Visible = True
            Exit Sub
        End If
        'Check values
        msgErr(True)
        ' The checks run in order and each one exits early. An empty title passes the bracket test
        ' and is caught by the next line. The title becomes the subject of every mail.
        If txtTitle.Text.IndexOf(">") <> -1 Or txtTitle.Text.IndexOf("<") <> -1 Then msgErr(Resources.Resource.Admin_SendMessage_HtmlNotSupported) : Exit Sub
        If txtTitle.Text = "" Then msgErr(Resources.Resource.Admin_SendMessage_NoTitle) : Exit Sub
        If FCKeditor1.Value = "" Then msgErr(Resources.Resource.Admin_SendMessage_NoEmailText) : Exit Sub

        ' A single connection carries all queries. Each reader is closed before the next
        ' ExecuteReader, because SqlClient allows only one open reader per connection by default.
        Dim mySQLConnection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim myCommand As New SqlClient.SqlCommand

        With myCommand
            .Connection = mySQLConnection
            .CommandType = CommandType.StoredProcedure
            .CommandText = "[dbo].[sp_InsertMessage]"
            ' These parameters stay on the command when it is switched to text queries, and the
            ' later SELECTs don't reference them.
            .Parameters.AddWithValue("@Title", txtTitle.Text)
            .Parameters.AddWithValue("@MessageText", FCKeditor1.Value)

            Try
                mySQLConnection.Open()
                ' The message is stored before any mail goes out, so a later failure while sending
                ' still leaves it saved.
                .ExecuteNonQuery()

                .CommandText = "SELECT [Email] FROM [Customers].[Customer]"
                .CommandType = CommandType.Text

                ' The parameter object is created once and MessageText is fixed, so only Name
                ' varies between recipients.
                Dim SendMailParam As New clsMailParam_OnSendMessage
                SendMailParam.MessageText = FCKeditor1.Value

                ' The all-recipients option runs the customer query and then the Subscribe query,
                ' covering both groups in that order.
                If rbToAll.Checked = True Then

                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [FirstName] ,[LastName] ,[Email] FROM [Customers].[Customer] WHERE [Subscribed4News] = 'True'"
                    Dim readerRegistred As SqlClient.SqlDataReader = .ExecuteReader
                    While readerRegistred.Read
                        ' The name is first and last name joined by a space, so "Ann" and "Lee"
                        ' give "Ann Lee".
                        SendMailParam.Name = readerRegistred("FirstName") & " " & readerRegistred("LastName")

                        Dim sHTMLbodyMessagRegistred As String = SendMail.BuildMail(SendMailParam)

                        ' In debug, the recipient and the full body are HTML-encoded before being
                        ' appended, so the markup shows as text on the page.
                        If Session("isDebug") = True Then
                            lblInfo.Text &= HttpUtility.HtmlEncode(Resources.Resource.Admin_SendMessage_Whom & readerRegistred("Email")) & "<br/>" & HttpUtility.HtmlEncode(Resources.Resource.Admin_SendMessage_Text1 & sHTMLbodyMessagRegistred) & "<br/><br/>"
                        Else
                            SendMail.SendMail(readerRegistred("Email"), txtTitle.Text, sHTMLbodyMessagRegistred, True)
                        End If

                    End While
                    readerRegistred.Close()

                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [Email] FROM Subscribe WHERE (Enable = 'True')"

                    Dim readerUnRegistred As SqlClient.SqlDataReader = .ExecuteReader
                    While readerUnRegistred.Read
                        ' Subscribe rows have no name columns, so the address itself fills Name.
                        SendMailParam.Name = readerUnRegistred("Email")

                        Dim sHTMLbodyMessageUnRegistred As String = SendMail.BuildMail(SendMailParam)


                        If Session("isDebug") = True Then
                            lblInfo.Text &= HttpUtility.HtmlEncode(Resources.Resource.Admin_SendMessage_Whom & readerUnRegistred("Email")) & "<br/>" & HttpUtility.HtmlEncode(Resources.Resource.Admin_SendMessage_Text1 & sHTMLbodyMessageUnRegistred) & "<br/><br/>"
                        Else
                            SendMail.SendMail(readerUnRegistred("Email"), txtTitle.Text, sHTMLbodyMessageUnRegistred, True)
                        End If
                    End While
                    readerUnRegistred.Close()
                End If

                ' This runs the same customer query as the first half of the all-recipients
                ' branch.
                If rbToREG.Checked = True Then

                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [FirstName] ,[LastName] ,[Email] FROM [Customers].[Customer] WHERE [Subscribed4News] = 'True'"
                    Dim readerRegistred As SqlClient.SqlDataReader = .ExecuteReader
                    While readerRegistred.Read
                        SendMailParam.Name = readerRegistred("FirstName") & " " & readerRegistred("LastName")

                        Dim sHTMLbodyMessagRegistred As String = SendMail.BuildMail(SendMailParam)


                        If Session("isDebug") = True Then
                            lblInfo.Text &= HttpUtility.HtmlEncode(Resources.Resource.Admin_SendMessage_Whom & readerRegistred("Email")) & "<br/>" & HttpUtility.HtmlEncode(Resources.Resource.Admin_SendMessage_Text1 & sHTMLbodyMessagRegistred) & "<br/><br/>"
                        Else
                            SendMail.SendMail(readerRegistred("Email"), txtTitle.Text, sHTMLbodyMessagRegistred, True)
                        End If
                    End While
                    readerRegistred.Close()
                End If

                ' This reads only the Subscribe table.
                If rbToUnReg.Checked = True Then

                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [Email] FROM Subscribe WHERE (Enable = 'True')"

                    Dim readerUnRegistred As SqlClient.SqlDataReader = .ExecuteReader
                    While readerUnRegistred.Read
                        SendMailParam.Name = readerUnRegistred("Email")

                        Dim sHTMLbodyMessageUnRegistred As String = SendMail.BuildMail(SendMailParam)

                        If Session("isDebug") = True Then
                            lblInfo.Text &= HttpUtility.HtmlEncode(Resources.Resource.Admin_SendMessage_Whom & readerUnRegistred("Email")) & "<br/>" & HttpUtility.HtmlEncode(Resources.Resource.Admin_SendMessage_Text1 & sHTMLbodyMessageUnRegistred) & "<br/><br/>"
                        Else
                            SendMail.SendMail(readerUnRegistred("Email"), txtTitle.Text, sHTMLbodyMessageUnRegistred, True)
                        End If
                    End While
                    readerUnRegistred.Close()
                End If

                ' The success line is appended after any preview text, so debug output stays above
                ' it.
                lblInfo.Text &= "<br/>" & Resources.Resource.Admin_SendMessage_SendSuccess & "<br/><br/>"


                mySQLConnection.Close()
            Catch ex As Exception
                mySQLConnection.Close()
                msgErr(ex.Message & " at Send Message")
                LanvoLin.Core.Debug.LogError(ex, sender, e)
            Finally
                mySQLConnection.Close()
            End Try
        End With

        ' This runs after the Try block, so the form is cleared and the grid rebound whether or
        ' not sending succeeded.
        txtTitle.Text = ""
        FCKeditor1.Value = ""
        GridView1.DataBind()
    End Sub

    ''' <summary>
    ''' Both delete links share this handler, which removes every row of MessageLog.
    ''' </summary>
    Protected Sub DeleteLinks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkDeleteFirst.Click, lnkDeleteSecond.Click
        Dim mySQLConnection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim myCommand As New SqlClient.SqlCommand

        With myCommand
            .Connection = mySQLConnection
            .CommandType = CommandType.Text
            .CommandText = "DELETE FROM [dbo].[MessageLog]"
            Try
                mySQLConnection.Open()
                .ExecuteNonQuery()
                mySQLConnection.Close()
            Catch ex As Exception
                mySQLConnection.Close()
                msgErr(ex.Message & " at DeleteMessage")
                LanvoLin.Core.Debug.LogError(ex, sender, e)
            End Try
        End With

        GridView1.DataBind()

    End Sub

    ''' <summary>
    ''' The connection string is set at Init, before the grid binds, so the grid reads the same
    ''' database as the handlers.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub
End Class
