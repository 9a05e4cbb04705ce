Namespace Core
''' <summary>
''' Holds one connection and one command bound to it. After Dispose both fields are Nothing, so the
''' instance cannot be reused.
''' </summary>
Public Class SQLDataAccess
    Implements IDisposable
    Public cn As SqlClient.SqlConnection
    Public cmd As SqlClient.SqlCommand

    Sub New()
        cn = New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString)
        cmd = New SqlClient.SqlCommand
        cmd.Connection = cn
    End Sub
    Sub New(ByVal strConnectionString As String)
        cn = New SqlClient.SqlConnection(strConnectionString)
        cmd = New SqlClient.SqlCommand
        cmd.Connection = cn
    End Sub
    Public Sub cnOpen()
        Try
            ' Skips Open when the connection is already open, so calling cnOpen repeatedly on one
            ' instance does not throw.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As Exception
            ' Logs the server and database names with the error, then rethrows to the caller.
            Debug.LogError(ex, cn.DataSource & "/" & cn.Database)
            Throw ex
        End Try
    End Sub
    Public Sub cnClose()
        If Not cn Is Nothing Then
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End If
    End Sub
    Public Function cnStatus() As ConnectionState
        Return cn.State
    End Function

#Region "IDisposable Support"
    'Используется для определения лишних вызовов.
    Private disposedValue As Boolean = False

    'IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
                cn = Nothing
                cmd = Nothing
            End If
        End If
        ' Set even when disposing is False, so a second Dispose does nothing.
        Me.disposedValue = True
    End Sub

    '    Этот код добавлен редактором Visual Basic для правильной реализации шаблона высвобождаемого класса.
    Public Sub Dispose() Implements IDisposable.Dispose
        'Не изменяйте данный код. Используйте метод Dispose (disposing As Boolean) для размещения кода очистки выше.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
