Public Class UserControls_NewsSubscription
    Inherits System.Web.UI.UserControl

    Protected WithEvents txtEmail As TextBox
    Protected WithEvents btnSubscribe As Button
    Protected WithEvents lblMessage As Label

    ' Stores the address with its activate and deactivate codes and mails the activation link.
    Protected Sub btnSubscribe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubscribe.Click
        Dim email As String = txtEmail.Text.Trim()
        If Not LanvoLin.Helpers.Helper.IsValidEmail(email) Then
            lblMessage.Text = Resources.Resource.Client_Subscribe_InvalidEmail
            Exit Sub
        End If

        Dim connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        Try
            Dim command As New SqlClient.SqlCommand("[dbo].[sp_SubscribeGetEmailCountByEmail]", connection)
            command.CommandType = CommandType.StoredProcedure
            command.Parameters.AddWithValue("@Email", email)
            connection.Open()
            If command.ExecuteScalar() > 0 Then
                lblMessage.Text = Resources.Resource.Client_Subscribe_EmailAlreadyReg
                Exit Sub
            End If

            Dim activateCode As String = Guid.NewGuid().ToString("N")
            command.CommandText = "[dbo].[sp_SubscribeInsertEmail]"
            command.Parameters.AddWithValue("@ActivateCode", activateCode)
            command.Parameters.AddWithValue("@DectivateCode", Guid.NewGuid().ToString("N"))
            command.ExecuteNonQuery()
            connection.Close()

            Dim param As New clsMailParam_OnSubscribeActivate()
            param.Link = LanvoLin.Settings.GetSiteUrl() & "/Subscribe.aspx?ID=" & activateCode
            SendMail.SendMail(email, Resources.Resource.Client_MasterPage_NewsSubscription, SendMail.BuildMail(param), True)
            lblMessage.Text = Resources.Resource.Client_Subscribe_RegSuccess
            txtEmail.Text = ""
        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, sender, e)
            lblMessage.Text = ex.Message
        Finally
            connection.Close()
        End Try
    End Sub

End Class
