Public Class MasterPageAdmin
    Inherits System.Web.UI.MasterPage

    Protected WithEvents body As HtmlControls.HtmlGenericControl
    Protected WithEvents blPaymentMethods As BulletedList
    Protected WithEvents blShippingMethods As BulletedList

    ''' <summary>
    ''' The client script the body runs on load; not kept between requests.
    ''' </summary>
    Public WriteOnly Property SetBodyOnLoad As String
        Set(ByVal value As String)
            body.Attributes("onload") = value
        End Set
    End Property

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        ' Only the admin and the debug account get in; anyone else goes to the log-in on the shop's home page.
        If Session("IsAdmin") <> "True" Then Response.Redirect("~/default.aspx")
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            LoadPaymentMethods()
            LoadShippingMethods()
        End If
    End Sub

    Public Sub LoadPaymentMethods()
        Bind(blPaymentMethods, "SELECT [Name] FROM [Order].[view_GetPaymentTypes] ORDER BY OrderIndex")
    End Sub

    Public Sub LoadShippingMethods()
        Bind(blShippingMethods, "SELECT [Name] FROM [Order].[view_GetShippingMethods] ORDER BY OrderIndex")
    End Sub

    Private Sub Bind(ByVal list As BulletedList, ByVal sql As String)
        Dim table As New DataTable
        Try
            Using sda As New SqlClient.SqlDataAdapter(sql, LanvoLin.Connection.GetConnectionString())
                sda.Fill(table)
            End Using
        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, sql)
        End Try
        list.DataSource = table
        list.DataBind()
    End Sub

End Class
