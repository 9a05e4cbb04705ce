' Handles both halves of unsubscribing from a newsletter on one page. The button handler checks
' that the entered email has exactly one subscription, optionally stores a free-text reason, looks
' up that subscription's deactivation code and mails a link back to this page carrying the code as
' the ID query value. Page_Load handles that link: on a first request with ID it checks that the
' code matches exactly one row and deletes it. Each flow reports through its own labels and hides
' the main form panel once it acts.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Resources

Partial Public Class SubscribeDeactivate
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' InitializeCulture runs early in the page lifecycle, before controls load, so setting the
    ''' culture here makes the resource strings use it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub btnDeactivate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Validators are checked explicitly, and either failing ends the handler before labels are
        ' reset or the database is touched.
        RequiredFieldValidator1.Validate()
        If RequiredFieldValidator1.IsValid = False Then Exit Sub
        RegularExpressionValidator1.Validate()
        If RegularExpressionValidator1.IsValid = False Then Exit Sub
        ' Both labels are cleared so messages from an earlier postback do not stay on screen.
        lblError.Visible = False
        lblError.Text = ""
        lblDeactivateReason.Visible = False
        lblDeactivateReason.Text = ""

        If txtEmailAdress.Text Is Nothing Or txtEmailAdress.Text = "" Then
            lblError.Text = Resources.Resource.Client_SubscribeDeactivate_NoEmail
            lblError.Visible = True
            Exit Sub
        End If

        ' One connection and one command serve every procedure call below; the connection is
        ' opened once and closed on each exit path, including the catch block.
        Dim connectionL As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim sqlCmdL As New SqlClient.SqlCommand
        Try
            ' ищем е-мейл в таблице подписок и подсчитываем кол-во записей. Кол-во записей д.б. = 1.
            With sqlCmdL
                .Connection = connectionL
                .CommandType = Data.CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeGetEmailCountByEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmailAdress.Text)
                connectionL.Open()

                ' если кол-во записей по указанном е-мейлу 0 или больше 1, то выводим сообщение об ошибке
                If .ExecuteScalar <> 1 Then
                    lblError.Visible = True
                    lblError.Text = Resources.Resource.Client_SubscribeDeactivate_EmailNotFound & "  <br /><br />"
                    connectionL.Close()
                    Exit Sub
                End If

                ' сохраняем причину деактивации (таблица reason)
                If txtDeactivateReason.Text IsNot Nothing And txtDeactivateReason.Text <> "" Then
                    ' The reason is stored only when some text was typed, and only @MessageText is
                    ' passed, so the row is not tied to the email.
                    .CommandType = Data.CommandType.StoredProcedure
                    .CommandText = "[dbo].[sp_SubscribeInsertDeactivateReason]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@MessageText", txtDeactivateReason.Text)
                    .ExecuteNonQuery()
                End If

                ' по е-мейл находим код активации
                .CommandType = Data.CommandType.StoredProcedure
                ' Parameters are cleared again so the @MessageText from the reason insert is not
                ' sent along with this call.
                .CommandText = "[dbo].[sp_SubscribeGetDectivateCodeByEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmailAdress.Text)
                Dim deactivateCode As String = CStr(.ExecuteScalar)
                connectionL.Close()

                ' посылаем письмо с кодом для ...
                Dim link As String = "<a href='" & LanvoLin.Settings.GetSiteUrl() & "/SubscribeDeactivate.aspx?ID=" & deactivateCode & "'>" & LanvoLin.Settings.GetSiteUrl() & "/SubscribeDeactivate.aspx?ID=" & deactivateCode & "</a>"
                ' The link built above uses the same URL as both href and visible text; opening it
                ' reaches Page_Load with the code in ID.
                Dim param As New clsMailParam_OnSubscribeDeactivate()
                param.Link = link
                Dim body As String = SendMail.BuildMail(param)


                ' When the session flag is true, the mail is shown on the page instead of
                ' being sent.
                If Session("isDebug") = True Then
                    ' In this mode the recipient and body are HTML-encoded so the mail markup
                    ' shows as text; the success message is appended to this below with &=.
                    lblDeactivateReason.Text = Server.HtmlEncode("Кому:" & txtEmailAdress.Text & Chr(13) & "Текст:" & body) & "<br/>"
                Else
                    SendMail.SendMail(txtEmailAdress.Text, Resources.Resource.Client_SubscribeDeactivate_DeactivateNews, body, True)
                End If
            End With
            ' Reached only when the mail was built and sent or shown, so the form panel is hidden
            ' and only the result stays visible.
            lblDeactivateReason.Visible = True
            lblDeactivateReason.Text &= Resources.Resource.Client_SubscribeDeactivate_EmailSent
            lblDeactivateReason.ForeColor = Drawing.Color.Black
            pnlPanelMain.Visible = False

        Catch ex As Exception
            ' Any failure is logged, the connection is closed and the exception message is shown
            ' to the user.
            LanvoLin.Core.Debug.LogError(ex, sender, e)
            connectionL.Close()
            lblError.Visible = True
            lblError.Text = ex.Message & " at Subscribe Diactivate <br/>"
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The title is set on every request, postbacks included, because it comes before the early
        ' exit.
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resources.Resource.Client_SubscribeDeactivate_DeleteSubscribe)
        ' Only a first request carrying ID deactivates; postbacks from the form go to the button
        ' handler instead.
        If IsPostBack Or Page.Request("ID") Is Nothing Then Exit Sub
        pnlPanelMain.Visible = False

        Dim connectionL As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim sqlCmdL As New SqlClient.SqlCommand
        Try
            ' ищем код активации в таблице подписок и подсчитываем кол-во записей. Кол-во записей д.б. = 1.
            With sqlCmdL
                .Connection = connectionL
                .CommandType = Data.CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeGetEmailCountByDeactivateCode]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@DectivateCode", Page.Request("ID"))
                connectionL.Open()

                ' если кол-во записей по указанному коду 0 или больше 1, то выводим сообщение об ошибке
                If .ExecuteScalar <> 1 Then
                    connectionL.Close()
                    lblUnregSubscribeResult.Text = Resources.Resource.Client_SubscribeDeactivate_DamageLink
                Else
                    ' если переданный код присутствует в БД, то удаляем соответствующую запись.
                    .CommandType = Data.CommandType.StoredProcedure
                    ' Deletion happens only for exactly one match, so reopening a used link finds
                    ' zero rows and shows the damaged-link message.
                    .CommandText = "[dbo].[sp_SubscribeDeleteEmail]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@DectivateCode", Page.Request("ID"))
                    .ExecuteNonQuery()
                    connectionL.Close()
                    lblUnregSubscribeResult.Text = Resources.Resource.Client_SubscribeDeactivate_Deactivated
                    lblUnregSubscribeResult.ForeColor = Drawing.Color.Black
                End If
            End With
        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, sender, e)
            ' Errors are logged and shown in lblError while the main panel stays hidden.
            connectionL.Close()
            lblError.Visible = True
            lblError.Text = ex.Message & " at Subscribe <br/>"
        End Try
    End Sub

End Class
