Public Class UserControls_MainPageMainMenu
    Inherits System.Web.UI.UserControl

    Protected WithEvents rptPages As Repeater

    ''' <summary>
    ''' The ID (PsyID) of the information page shown, as view_aux passes it through Master.SelectedMainMenu.
    ''' </summary>
    Public Property SelectedIndex As Integer

    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        Dim dt As New DataTable
        Try
            Using sda As New SqlClient.SqlDataAdapter("SELECT [PsyID], [PageName] FROM [Settings].[AuxPage] WHERE [IndexAtSiteMap] = 1 ORDER BY [SortOrder]", LanvoLin.Connection.GetConnectionString())
                sda.Fill(dt)
            End Using
        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try
        rptPages.DataSource = dt
        rptPages.DataBind()
    End Sub

End Class
