' Reads the order status names from a database view and deletes single orders through a stored
' procedure. GetOrderStatuses goes through the SQLDataAccess helper, which supplies the command
' and opens the connection. DeleteOrder builds its own SqlConnection from
' Connection.GetConnectionString. Both methods log exceptions instead of rethrowing them.
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Web
Imports LanvoLin.Helpers

Namespace Core
    Public Class OrderService

        Public Shared Function GetOrderStatuses() As List(Of String)
            Dim res As New List(Of String)
            Dim count As Integer

            Try
                Using SqlHelper As New SQLDataAccess()
                    SqlHelper.cmd.CommandText = "SELECT * FROM [Order].[view_GetOrderStatus]"
                    SqlHelper.cmd.CommandType = CommandType.Text

                    SqlHelper.cnOpen()

                    Dim reader As SqlDataReader = SqlHelper.cmd.ExecuteReader
                    count = 0
                    While reader.Read
                        ' Names are trimmed. They come back in whatever order the view yields,
                        ' because the query has no ORDER BY.
                        res.Add(SQLDataHelper.GetString(reader, "StatusName").Trim)
                        count = count + 1
                    End While
                    reader.Close()
                    SqlHelper.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            ' The list is never Nothing. After an error it holds only the rows read before the
            ' failure, possibly none.
            Return res
        End Function

        Public Shared Sub DeleteOrder(ByVal id As Integer)
            Dim con As New SqlConnection
            Try
                con.ConnectionString = Connection.GetConnectionString()
                Dim cmd As New SqlCommand
                With cmd
                    .Connection = con
                    .CommandText = "[Order].[sp_DeleteOrder]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@OrderID", id)

                    con.Open()
                    .ExecuteNonQuery()
                    con.Close()
                End With
            Catch ex As Exception
                Debug.LogError(ex, id)
            Finally
                ' Closing here again also releases the connection when ExecuteNonQuery throws.
                ' SqlConnection allows Close on a connection that is already closed.
                con.Close()
            End Try
        End Sub
    End Class
End Namespace
