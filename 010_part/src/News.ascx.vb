Public Class UserControls_News
    Inherits System.Web.UI.UserControl

    Protected WithEvents rNews As Repeater

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dtNews As New DataTable
        Try
            Dim sda As New SqlClient.SqlDataAdapter("[Settings].[sp_GetLastNews]", LanvoLin.Connection.GetConnectionString())
            sda.SelectCommand.CommandType = CommandType.StoredProcedure
            sda.Fill(dtNews)
        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        End Try
        rNews.DataSource = dtNews
        rNews.DataBind()
    End Sub

End Class
