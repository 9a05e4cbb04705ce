' Admin page that applies the shop culture, titles itself with the shop name, binds its grid's
' data source to the shop connection string, and opens a customer's view when a row sends the
' SelectID command.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class Admin_Subscription
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Both branches hide the message, but only True also clears its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A leading line break sets the text below nearby content.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As GridViewCommandEventArgs) Handles GridView1.RowCommand
        ' Other command names are ignored here.
        If e.CommandName = "SelectID" Then
            Page.Response.Redirect("ViewCustomer.aspx?CustomerID=" & CStr(e.CommandArgument))
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs on every request, including postbacks, so an earlier message is hidden.
        msgErr(True)
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_Subscription_Header)

    End Sub

    ''' <summary>
    ''' Set during Init so the connection string is in place before any data binding.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub
End Class
