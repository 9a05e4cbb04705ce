Public Class UserControls_Voting
    Inherits System.Web.UI.UserControl

    Protected WithEvents lblTheme As Label
    Protected WithEvents mvVoting As MultiView
    Protected WithEvents vVote As View
    Protected WithEvents rblAnswers As RadioButtonList
    Protected WithEvents btnVote As Button
    Protected WithEvents lbResults As LinkButton
    Protected WithEvents vResults As View
    Protected WithEvents rResults As Repeater
    Protected WithEvents lblVotes As Label
    Protected WithEvents lbBack As LinkButton
    Protected WithEvents lblMessage As Label

    Private _total As Integer
    Private _voted As Boolean

    ' The poll is the default theme; its ID and closed flag are kept in the view state for the postbacks.
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim theme As DataTable = Query("[Voice].[sp_Get_DefaultTheme]", Nothing, Nothing)
            If theme.Rows.Count > 0 Then
                ViewState("ThemeID") = theme.Rows(0)("ID")
                ViewState("IsClose") = CBool(theme.Rows(0)("IsClose"))
                lblTheme.Text = theme.Rows(0)("Name")
                rblAnswers.DataSource = Query("[Voice].[sp_Get_Answers]", "@FKIDTheme", ViewState("ThemeID"))
                rblAnswers.DataBind()
                If rblAnswers.Items.Count = 0 Then
                    lblMessage.Text = Resources.Resource.Client_UserControls_VotingUC_NoAlteranatives
                ElseIf CanVote() Then
                    mvVoting.SetActiveView(vVote)
                Else
                    ShowResults()
                End If
            End If
        End If
        Visible = Visible AndAlso ViewState("ThemeID") IsNot Nothing
    End Sub

    ' One vote per visitor and theme, remembered in a cookie.
    Private Function CanVote() As Boolean
        Return Not ViewState("IsClose") AndAlso Not _voted AndAlso Request.Cookies("Voting" & ViewState("ThemeID")) Is Nothing
    End Function

    Private Sub ShowResults()
        Dim answers As DataTable = Query("[Voice].[sp_Get_Answers]", "@FKIDTheme", ViewState("ThemeID"))
        _total = 0
        For Each row As DataRow In answers.Rows
            _total += row("CountVoice")
        Next
        rResults.DataSource = answers
        rResults.DataBind()
        lblVotes.Text = _total
        lbBack.Visible = CanVote()
        If ViewState("IsClose") Then lblMessage.Text = Resources.Resource.Client_UserControls_VotingUC_QuestionClosed
        mvVoting.SetActiveView(vResults)
    End Sub

    Protected Function Percent(ByVal count As Object) As Integer
        If _total = 0 Then Return 0
        Return Math.Round(count * 100 / _total)
    End Function

    Private Function Query(ByVal procedure As String, ByVal name As String, ByVal value As Object) As DataTable
        Dim dt As New DataTable
        Try
            Dim sda As New SqlClient.SqlDataAdapter(procedure, LanvoLin.Connection.GetConnectionString())
            sda.SelectCommand.CommandType = CommandType.StoredProcedure
            If name IsNot Nothing Then sda.SelectCommand.Parameters.AddWithValue(name, value)
            sda.Fill(dt)
        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, procedure, value)
            lblMessage.Text = ex.Message
        End Try
        Return dt
    End Function

    Protected Sub btnVote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVote.Click
        If rblAnswers.SelectedItem Is Nothing Then
            lblMessage.Text = Resources.Resource.Client_UserControls_VotingUC_EmptyAnswer
            Exit Sub
        End If
        If CanVote() Then
            Query("[Voice].[sp_Add_Voice]", "@ID", rblAnswers.SelectedValue)
            Response.Cookies.Add(New HttpCookie("Voting" & ViewState("ThemeID"), "1") With {.Expires = Date.Now.AddYears(1)})
            _voted = True
        End If
        ShowResults()
    End Sub

    Protected Sub lbResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbResults.Click
        ShowResults()
    End Sub

    Protected Sub lbBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbBack.Click
        mvVoting.SetActiveView(vVote)
    End Sub

End Class
