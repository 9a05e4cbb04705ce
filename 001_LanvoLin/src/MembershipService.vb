' Checks whether a customer login is already taken, and changes a customer's password. The check
' counts Customer rows whose Login equals the given value, and the password change calls the
' stored procedure Customers.sp_ChangePassword. Both open and close their connection through a
' Core.SQLDataAccess held in a Using block, and both bind caller values as command parameters.
' Both log failures with Core.Debug before rethrowing.
Imports System.Web
Imports System.Web.HttpContext
Imports System.Data.SqlClient
Public Class MembershipService

    ''' <summary>
    ''' A null or empty login returns False without querying. A count of one or more returns True,
    ''' so a login stored on several rows still counts as taken.
    ''' </summary>
    Public Shared Function isUserLoginExist(ByVal strUserLogin As String) As Boolean
        If String.IsNullOrEmpty(strUserLogin) Then Return False

        Dim result As Boolean = False
        Try
            Using sda As New Core.SQLDataAccess()
                With sda.cmd
                    .CommandText = "SELECT COUNT(ID) FROM [Customers].[Customer] WHERE [Login] = @LOGIN;"
                    .CommandType = CommandType.Text
                    ' Clearing first leaves @LOGIN as the only parameter the command sends.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@LOGIN", strUserLogin)
                    sda.cnOpen()
                    If CInt(sda.cmd.ExecuteScalar()) >= 1 Then result = True Else result = False
                    sda.cnClose()
                End With
            End Using
        Catch ex As Exception
            ' Errors are logged and passed on, so a failed query never reports the login as free.
            Core.Debug.LogError(ex, strUserLogin)
            Throw
        End Try

        Return result
    End Function

    ''' <summary>
    ''' The id and password are passed to the procedure as given, with no checks here, and the id
    ''' goes in as a string parameter.
    ''' </summary>
    Public Shared Sub SetUserPassword(ByVal id As String, ByVal password As String)
        Try
            Using sda As New Core.SQLDataAccess()
                With sda.cmd
                    .CommandText = "[Customers].[sp_ChangePassword]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@CustomerID", id)
                    .Parameters.AddWithValue("@Password", password)
                    sda.cnOpen()
                    .ExecuteNonQuery()
                    sda.cnClose()
                End With
            End Using
        Catch ex As Exception
            ' Errors are logged and passed on, so the caller knows the password did not change.
            Core.Debug.LogError(ex, id)
            Throw
        End Try
    End Sub

End Class
