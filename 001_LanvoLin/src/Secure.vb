Public Class Secure
    Private Shared ReadOnly _logLock As New Object()

    ''' <summary>
    ''' Lowercase hex of SHA-256 over the UTF-8 bytes, as stored in [Customers].[Customer].Password.
    ''' </summary>
    Public Shared Function GetPasswordHash(ByVal password As String) As String
        Using sha As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create()
            Return BitConverter.ToString(sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(password))).Replace("-", "").ToLowerInvariant()
        End Using
    End Function

    ''' <summary>
    ''' True only for the account set in the appSettings DebugLogin and DebugPasswordHash; False
    ''' when either is missing. With isHash the password is already hashed.
    ''' </summary>
    Public Shared Function isDebugAccount(ByVal login As String, ByVal password As String, ByVal isHash As Boolean) As Boolean
        Dim debugLogin As String = System.Configuration.ConfigurationManager.AppSettings("DebugLogin")
        Dim debugHash As String = System.Configuration.ConfigurationManager.AppSettings("DebugPasswordHash")
        If String.IsNullOrEmpty(debugLogin) OrElse String.IsNullOrEmpty(debugHash) OrElse login <> debugLogin Then Return False
        Return String.Equals(If(isHash, password, GetPasswordHash(password)), debugHash, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Appends "date TAB login TAB success TAB isAdmin" to ~/App_Data/userlog.log. Never throws.
    ''' </summary>
    Public Shared Sub AddUserLog(ByVal login As String, ByVal success As Boolean, ByVal isAdmin As Boolean)
        Try
            Dim folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data")
            IO.Directory.CreateDirectory(folder)
            SyncLock _logLock
                IO.File.AppendAllText(IO.Path.Combine(folder, "userlog.log"), _
                    String.Format("{0:yyyy-MM-dd HH:mm:ss}{1}{2}{1}{3}{1}{4}", Date.Now, vbTab, login, success, isAdmin) & Environment.NewLine)
            End SyncLock
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub ChangePassword(ByVal customerId As String, ByVal password As String)
        MembershipService.SetUserPassword(customerId, GetPasswordHash(password))
    End Sub
End Class
