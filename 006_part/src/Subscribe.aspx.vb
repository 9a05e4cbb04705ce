''' <summary>
''' The page of the activation link that the newsletter box mails: the address whose activate code
''' is the ID query value becomes active; an unknown or empty code shows the damaged-link message.
''' </summary>
Partial Public Class Subscribe
    Inherits Page

    Protected WithEvents lblResult As Label

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1}", Settings.GetShopName(), Resources.Resource.Client_Subscribe_Header)
        lblResult.Text = Resources.Resource.Client_Subscribe_DamageLink
        If Request("ID") = "" Then Exit Sub
        Using connection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
            Dim command As New SqlClient.SqlCommand("UPDATE [Subscribe] SET [Enable] = 1, [ActivateDate] = GETDATE() WHERE [ActivateCode] = @ActivateCode", connection)
            command.Parameters.AddWithValue("@ActivateCode", Request("ID"))
            connection.Open()
            If command.ExecuteNonQuery() > 0 Then lblResult.Text = Resources.Resource.Client_Subscribe_Activated
        End Using
    End Sub

End Class
