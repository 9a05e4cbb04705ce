' Handles a link-exchange activation request: it reads ActivateCode from the request and, when
' that code is present, non-empty and at most 100 characters long, either deletes or activates the
' matching link through stored procedures. With cmd=del it calls the delete procedure and reports
' the outcome on labelEnabelActivate. Otherwise it first reads the link's details and then
' activates it. It mails the link owner only when activation reports success and the earlier read
' found a link that was not yet activated. One SqlConnection is opened and closed around each
' command, and Finally blocks close it if an exception leaves it open.
Imports System.Data.SqlClient
Imports LanvoLin.Core

Partial Class linkactivate
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs early in the page lifecycle, so the culture set by LanvoLin.Culture applies to every
    ''' resource string read in Page_Load.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Client_LinkActivate_LinksExchange)
        ' Request.Item searches the query string, form, cookies and server variables, so the code
        ' can come from any of them. A missing value or one longer than 100 characters makes the
        ' flag False, and the page then runs no database call.
        Dim CorrectActivateCode = If((Not Request.Item("ActivateCode") Is Nothing) AndAlso (Request.Item("ActivateCode").Length <= 100), True, False)

        ' An empty code passes the length test, so it is rejected here instead.
        If (CorrectActivateCode) And (Not String.IsNullOrEmpty(Request.Item("ActivateCode"))) Then
            Dim connection As New SqlConnection()

            ' The comparison is case-insensitive, so DEL or Del also take the delete path. Any
            ' other cmd value, or none, takes the activation path.
            If (Not Request.Item("cmd") Is Nothing) AndAlso (Request.Item("cmd").ToLower() = "del") Then
                Page.Title &= " - " & Resources.Resource.Client_LinkActivate_DeletingLink
                Dim commandDelLink As SqlCommand
                Try
                    connection.ConnectionString = LanvoLin.Connection.GetConnectionString()
                    commandDelLink = New SqlCommand()
                    With commandDelLink
                        .Connection = connection
                        .CommandType = Data.CommandType.StoredProcedure
                        .CommandText = "[SEO].[sp_DeleteLinkByActivateCode]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("ActivateCode", Request.Item("ActivateCode"))
                        .Connection.Open()
                        .ExecuteNonQuery()
                        .Connection.Close()

                        labelEnabelActivate.ForeColor = Drawing.Color.Black
                        labelEnabelActivate.Text = Resources.Resource.Client_LinkActivate_LinkDeleted

                    End With
                Catch ex As Exception
                    Debug.LogError(ex, sender, e)
                    labelEnabelActivate.ForeColor = Drawing.Color.Red
                    labelEnabelActivate.Text = Resources.Resource.Client_LinkActivate_LinkNotDeleted
                Finally
                    ' The connection can only still be open if an exception was thrown between
                    ' Open and Close above.
                    If ((Not connection Is Nothing) AndAlso (connection.State = ConnectionState.Open)) Then connection.Close()
                End Try
            Else
                Try
                    Page.Title &= " - " & Resources.Resource.Client_LinkActivate_LinkActivation

                    connection.ConnectionString = LanvoLin.Connection.GetConnectionString()
                    Dim commandActivate As New SqlCommand()
                    ' These hold the details read before activation. readyForSendMail stays False
                    ' unless the lookup finds a link that is still pending.
                    Dim readyForSendMail As Boolean = False
                    Dim readyURLSite As String = ""
                    Dim readyPSYID As Integer
                    Dim readyMailAddress As String = ""
                    Dim myReader As SqlDataReader

                    With commandActivate
                        .Connection = connection
                        .CommandType = Data.CommandType.StoredProcedure
                        .CommandText = "[SEO].[sp_GetInfoForActivateByActivateCode]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("ActivateCode", Request.Item("ActivateCode"))
                        .Connection.Open()
                        myReader = .ExecuteReader
                        ' Only the first row is read, and any further rows are ignored.
                        Dim hasRow As Boolean = myReader.Read()

                        ' A link qualifies for mail when it has a non-null, non-empty ActivateCode
                        ' and DateActivate is null. Because the lookup runs before
                        ' sp_activateLink, the check sees the link as it was before this request
                        ' activated it.
                        If hasRow AndAlso (Not (myReader.Item("ActivateCode") Is System.DBNull.Value)) AndAlso _
                         (myReader.Item("ActivateCode") <> "") AndAlso _
                         (myReader.Item("DateActivate") Is System.DBNull.Value) Then
                            readyForSendMail = True
                            readyURLSite = CType(myReader.Item("URLSite"), System.String)
                            readyPSYID = CType(myReader.Item("PSYID"), System.Int32)
                            readyMailAddress = CType(myReader.Item("E-Mail"), System.String)
                        End If
                        ' Reader and connection are closed so that the same command and connection
                        ' can be reused for the activation call.
                        myReader.Close()
                        .Connection.Close()


                        .CommandType = Data.CommandType.StoredProcedure
                        .CommandText = "[SEO].[sp_activateLink]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("ActivateCode", Request.Item("ActivateCode"))
                        .Connection.Open()
                        ' The first column of the first result row is converted to Int32. Zero
                        ' leads to the wrong-code message, and any other value counts as
                        ' activated.
                        Dim result As Int32 = .ExecuteScalar()
                        .Connection.Close()

                        If result <> 0 Then
                            labelEnabelActivate.ForeColor = Drawing.Color.Black
                            labelEnabelActivate.Text = Resources.Resource.Client_LinkActivate_LinkActivated

                            ' Mail errors are caught here, so the link is still reported as
                            ' activated, only with a different message.
                            If (readyForSendMail) Then
                                Try
                                    Dim leftPartOfAddress As String
                                    Dim rightPartOfAddress As String
                                    Dim controlString As String
                                    Dim tmpMailBody As String
                                    Dim tmpMailSubject As String
                                    Dim tmpMailAddress As String
                                    If (Not String.IsNullOrEmpty(Session("ShopURL"))) Then
                                        'Get shop URL
                                        rightPartOfAddress = Session("ShopURL").ToString().Substring(Session("ShopURL").ToString().Length - 1, 1)
                                        If (rightPartOfAddress = "\") Or (rightPartOfAddress = "/") Then
                                            rightPartOfAddress = ""
                                        Else
                                            rightPartOfAddress = "/"
                                        End If
                                        ' Only the first seven characters are compared, so
                                        ' "https:/" and "https:\" stand for https prefixes. A
                                        ' ShopURL shorter than seven characters makes Substring
                                        ' throw, and the Catch below turns that into the
                                        ' activated-without-message text.
                                        controlString = (Session("ShopURL").ToString().Substring(0, 7))
                                        If (controlString = "http://") Or (controlString = "http:\\") Or (controlString = "https:/") Or (controlString = "https:\") Then
                                            leftPartOfAddress = ""
                                        Else
                                            leftPartOfAddress = "http://"
                                        End If
                                    Else
                                        rightPartOfAddress = ""
                                        leftPartOfAddress = "http://"

                                    End If
                                    ' The subject appends the raw session value, not the
                                    ' normalized address.
                                    tmpMailSubject = Resources.Resource.Client_LinkActivate_LinksExchangeWith & Session("ShopURL")


                                    ' The resource format receives three arguments: {0} is the
                                    ' partner site URL, {1} the normalized shop address and {2}
                                    ' PSYID.
                                    tmpMailBody = String.Format(Resources.Resource.Client_LinkActivate_MailBody, readyURLSite, leftPartOfAddress & Session("ShopURL") & rightPartOfAddress, readyPSYID)
                                    tmpMailAddress = readyMailAddress

                                    myReader.Close()
                                    SendMail.SendMail(tmpMailAddress, tmpMailSubject, tmpMailBody, True)
                                    labelEnabelActivate.Text = Resources.Resource.Client_LinkActivate_LinkActivatedMessageSent
                                Catch ex As Exception
                                    labelEnabelActivate.Text = Resources.Resource.Client_LinkActivate_LinkActivatedWithoutMessage
                                    Debug.LogError(ex, sender, e)
                                End Try
                            End If
                            If (.Connection.State = ConnectionState.Open) Then .Connection.Close()
                        Else
                            labelEnabelActivate.ForeColor = Drawing.Color.Red
                            ' A zero result from sp_activateLink is shown as a wrong code.
                            labelEnabelActivate.Text = Resources.Resource.Client_LinkActivate_WrongCode
                        End If
                    End With
                Catch ex As Exception
                    labelEnabelActivate.ForeColor = Drawing.Color.Red
                    labelEnabelActivate.Text = Resources.Resource.Client_LinkActivate_LinkNotActivated
                    Debug.LogError(ex, sender, e)
                Finally
                    If ((Not connection Is Nothing) AndAlso (connection.State = ConnectionState.Open)) Then connection.Close()
                End Try
            End If
        End If
    End Sub

End Class
