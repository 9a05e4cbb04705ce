' Records product photos in the database through two stored procedures. Each call opens its own
' SQLDataAccess connection, runs one non-query and closes it. Any exception is caught and passed
' to Debug.LogError along with the inputs, so callers get neither an exception nor a success
' signal.
Namespace Core

    Public Class PhotoService

        Public Sub AddPhoto(productId As String, url As String, description As String)
            Try
                Using sqlDataAccess As New SQLDataAccess()
                    With sqlDataAccess.cmd
                        .CommandText = "[Catalog].[sp_AddProductPhoto]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.AddWithValue("@ProductId", productId)
                        ' The url argument is sent as the procedure's @path parameter.
                        .Parameters.AddWithValue("@path", url)
                        .Parameters.AddWithValue("@Description", description)
                        sqlDataAccess.cnOpen()
                        ' If this throws, cnClose is skipped and control passes to the Catch once
                        ' the Using block has disposed sqlDataAccess.
                        .ExecuteNonQuery()
                        sqlDataAccess.cnClose()
                    End With
                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId, url, description)
            End Try
        End Sub

        Public Sub SetProductMainPhoto(photoId As Integer?)
            Try
                Using sqlDataAccess As New SQLDataAccess()
                    With sqlDataAccess.cmd
                        .CommandText = "[Catalog].[sp_SetProductMainPhoto]"
                        .CommandType = CommandType.StoredProcedure
                        ' CObj gives both If branches the type Object, so an Integer and DBNull
                        ' fit one expression, and a photoId of Nothing is sent as SQL NULL.
                        .Parameters.AddWithValue("@PhotoId", If(photoId.HasValue, CObj(photoId.Value), DBNull.Value))
                        sqlDataAccess.cnOpen()
                        .ExecuteNonQuery()
                        sqlDataAccess.cnClose()
                    End With
                End Using
            Catch ex As Exception
                Debug.LogError(ex, photoId)
            End Try
        End Sub
    End Class
End Namespace
