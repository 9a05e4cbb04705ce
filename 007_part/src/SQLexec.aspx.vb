Imports LanvoLin.Core
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Class Admin_SQLexec
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' The checkbox chooses how the typed text is run: when checked it is run as a select whose
    ''' rows are shown in the grid, and otherwise as a non-query that returns no rows.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        GridView1.Visible = CheckBox1.Checked
        lblError.Visible = False

        If CheckBox1.Checked Then
            Try
                With SqlDataSource1
                    .ConnectionString = LanvoLin.Connection.GetConnectionString
                    .SelectCommandType = SqlDataSourceCommandType.Text
                    .SelectCommand = TextBox1.Text
                End With
                GridView1.DataSource = SqlDataSource1
                GridView1.DataBind()
            Catch ex As Exception
                GridView1.Visible = False
                lblError.Visible = True
                ' The exception text is HTML-encoded before it is placed in the label, and a line
                ' break is appended after it.
                lblError.Text = Web.HttpUtility.HtmlEncode(ex.Message) & "<br />"

                Call Debug.LogError(ex, sender, e)
            End Try
        Else
            Try
                ' Using disposes the connection even when ExecuteNonQuery throws, which the Catch
                ' block below relies on.
                Using sqlCn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
                    Dim sqlCmd As New SqlCommand

                    With sqlCmd
                        .Connection = sqlCn
                        .CommandType = CommandType.Text
                        .CommandText = TextBox1.Text
                        sqlCn.Open()
                        .ExecuteNonQuery()
                        sqlCn.Close()
                    End With
                End Using

            Catch ex As Exception
                lblError.Visible = True
                lblError.Text = Web.HttpUtility.HtmlEncode(ex.Message) & "<br />"

                Call Debug.LogError(ex, sender, e)
            End Try
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A missing session value converts to False in this comparison, so any session that has
        ' not set isDebug is also redirected.
        If (Session("isDebug")) = False Then
            Page.Response.Redirect("default.aspx")
        End If
    End Sub


    Protected Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' On success the MultiView moves to its second view and the typed credentials are cleared;
        ' on failure nothing changes and no message is shown.
        If Secure.isDebugAccount(txtlogin.Text, txtPWD.Text, False) Then
            MultiView1.ActiveViewIndex = 1
            txtlogin.Text = ""
            txtPWD.Text = ""
        End If
    End Sub

    Protected Sub LinkButton1_Click(sender As Object, e As EventArgs)
        ' Only fills the text box with a fixed statement; it runs only when Button1 is pressed
        ' with the checkbox cleared.
        TextBox1.Text = "UPDATE Settings.Settings SET Value = 'none1231' WHERE (Name = 'VAcurrent')"
    End Sub
End Class
