Namespace Core
    Public Class DataBaseService

        ''' <summary>
        ''' True when the database can be opened and answers a query. A failed open is logged by
        ''' SQLDataAccess.cnOpen.
        ''' </summary>
        Public Shared Function PingDateBase() As Boolean
            Try
                Using sda As New SQLDataAccess()
                    sda.cmd.CommandText = "SELECT 1"
                    sda.cnOpen()
                    sda.cmd.ExecuteScalar()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class
End Namespace
