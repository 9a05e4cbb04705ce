' Builds a table of up to six enabled best-selling products for a user control. A settings flag
' decides whether they come from a hand-picked list or from real order totals. Errors from either
' database step are appended to a label and logged, and a table is still returned, empty if the
' fill failed.
Imports System.Data
Imports System.Data.SqlClient

Public Class UserControls_BestSellers
    Inherits System.Web.UI.UserControl

    Protected WithEvents lblErr As System.Web.UI.WebControls.Label

#Region "Error handling"

    'indicate success or failure in method
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblErr.Visible = False
            lblErr.Text = "" 'clean
        Else
            lblErr.Visible = False
        End If
    End Sub

    'just another check
    Private Function msgErr() As Boolean

        Return lblErr.Visible

    End Function

    ''' <summary>
    ''' Messages are appended, so several failures show together until the next clear.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)

        lblErr.Visible = True
        lblErr.Text &= "<br/>" & messageText & "<br/>"

    End Sub

#End Region

    Public Function GetBestSellers() As DataTable
        ' Clears errors left over from an earlier call.
        msgErr(True)

        Dim connectionString As String = LanvoLin.Connection.GetConnectionString()
        Dim sqlQuery As String = "SELECT Value FROM [Settings].[Settings] WHERE Name='UseFakeBestSellers'"
        Dim connection As SqlConnection = New SqlConnection(connectionString)
        Dim sqlCommand As SqlCommand = New SqlCommand(sqlQuery, connection)

        Dim fakeBestSellers As Boolean = False
        Try
            connection.Open()
            ' A missing row gives Nothing, which CBool turns into False; a failure also leaves
            ' False, so real totals are used.
            fakeBestSellers = CBool(sqlCommand.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            msgErr(ex.Message & " at cn open")
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            connection.Close()
        End Try

        Dim sql As String = ""
        If fakeBestSellers Then
            sql = "SELECT [ProductId], [Name] FROM [Catalog].[Product] Join (SELECT TOP 6 ProductId FROM [Catalog].[FakeBestSellers]) AS fbs ON Product.ID = fbs.ProductId WHERE ([Enabled] = 1) ORDER BY SortOrder"
        Else
            ' The top six are chosen before the Enabled filter, so disabled products can leave
            ' fewer than six rows.
            sql = "SELECT [stat].[ProductID], [Name], [QuantitySolded] FROM [Catalog].[Product] Join (SELECT TOP 6 ProductID, SUM(Quantity) as QuantitySolded FROM [Order].[OrderedCart] GROUP BY ProductID ORDER BY QuantitySolded DESC) AS stat ON Product.ID = stat.ProductID WHERE ([Enabled] = 1) ORDER BY [QuantitySolded] DESC"
        End If

        Dim sda As SqlDataAdapter = New SqlDataAdapter(sql, connectionString)

        Dim dtHome As New DataTable
        Try
            sda.Fill(dtHome)
        Catch ex As Exception
            msgErr(ex.Message & " at Fill")
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try

        Return dtHome
    End Function

End Class
