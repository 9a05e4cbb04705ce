Imports LanvoLin
Imports System.Configuration
Imports System.Data.Common
Imports System.Data.SqlClient

Namespace Global.Selnovia
''' <summary>
''' Wraps one SqlConnection and one shared SqlCommand. Parameters, CommandText and CommandType all
''' act on that shared command, so whatever one call sets stays for the next. Failed opens and
''' executes are retried by recursion up to a configured number of attempts.
''' </summary>
Public Class SQLDataAccess
    Implements IDisposable


#Region " Member Variables "
    Private m_cn As SqlConnection
    Private m_cmd As SqlCommand
    Private m_tran As SqlTransaction
    Private m_useTransaction As Boolean = False

    'Here we need to store the connection string for pooled (transaction)
    Private m_strSqlConnection As String = ""

    'Here we need to store the connection string for non-pooled connections
    Private m_strSqlNonPooledConnection As String = ""

    Private m_enableExecuteLog As Boolean = True

    ''' <summary>
    ''' These field initializers call instance properties that read GetSettingValue; both defaults
    ''' are 3.
    ''' </summary>
    Private m_maxConnectionOpenNumTriesInt As Integer = GetDefaultMaxConnectionOpenTries

    Private m_maxExecuteNumTriesInt As Integer = GetDefaultMaxExecuteTries
    ''' <summary>
    ''' Shared by every Execute method, so one retry chain must finish before another starts on the
    ''' same instance.
    ''' </summary>
    Private m_CurrentExecuteTryNumberInt As Integer
    Private disposedValue As Boolean = False
#End Region

#Region " Properties "
    Public Property MaxConnectionOpenTries() As Integer
        Get
            Return m_maxConnectionOpenNumTriesInt
        End Get
        Set(ByVal value As Integer)
            m_maxConnectionOpenNumTriesInt = value
        End Set
    End Property

    Public ReadOnly Property CurrentConnectionOpenTryNumber() As Integer
        Get
            Return m_CurrentConnectionOpenTryNumberInt
        End Get
    End Property
    Private m_CurrentConnectionOpenTryNumberInt As Integer

    Public ReadOnly Property GetDefaultMaxConnectionOpenTries() As Integer
        Get
            'Default
            Return CInt(GetSettingValue(eSetting.defaultMaxConnectionOpenTries))
        End Get
    End Property



    Public Property MaxExecuteTries() As Integer
        Get
            Return m_maxExecuteNumTriesInt
        End Get
        Set(ByVal value As Integer)
            m_maxExecuteNumTriesInt = value
        End Set
    End Property

    Public ReadOnly Property CurrentExecuteTryNumber() As Integer
        Get
            Return m_CurrentExecuteTryNumberInt

        End Get
    End Property

    Public ReadOnly Property GetDefaultMaxExecuteTries() As Integer
        Get
            'Default

            Return CInt(GetSettingValue(eSetting.defaultMaxExecuteTries))


        End Get
    End Property


    ''' <summary>
    ''' The SqlClient.SqlParameterCollection object.  This will be to set or return the parameters to/from the sql commands you return from CreateCommand, or this will
    ''' be used in ExecuteReader, ExecuteScalar or ExecuteNonQuery
    ''' 
    ''' Use Me.AddInParam, Me.AddOutParam, Me.AddReturnValueParam helper functions to add parameters and Me.ClearParameters ehlper function to clear.
    ''' </summary>
    Public ReadOnly Property Parameters() As SqlParameterCollection
        Get
            ' The parameters belong to the shared command, so they persist until cleared and are
            ' sent with every later execute that uses it.
            Return m_cmd.Parameters
        End Get
    End Property
    Public Property CommandText() As String
        Get
            Return m_cmd.CommandText
        End Get
        Set(ByVal Value As String)
            m_cmd.CommandText = Value
        End Set
    End Property
    Public Property CommandType() As CommandType
        Get
            Return m_cmd.CommandType
        End Get
        Set(ByVal Value As CommandType)
            m_cmd.CommandType = Value
        End Set
    End Property

    Protected Friend ReadOnly Property ConnectionString() As String
        Get
            Return m_strSqlConnection
        End Get
    End Property

    Protected Friend ReadOnly Property ConnectionStringNonPooled() As String
        Get
            Return m_strSqlNonPooledConnection
        End Get
    End Property

#End Region

#Region " Constructors and Destructors "

    ''' <summary>
    ''' An empty or Nothing string falls back to the configured connection string. The connection is
    ''' created with the pooled string; cnOpen switches it to the non-pooled one only on request or
    ''' on retry.
    ''' </summary>
    Private Sub New(ByVal openCnNow As Boolean, ByVal useNonPooledConnection As Boolean, ByVal strConnectionString As String, ByVal strNonPooledConnectionString As String)

        If Not String.IsNullOrEmpty(strConnectionString) Then
            m_strSqlConnection = strConnectionString
        Else
            ' Both setting keys read the same configuration entry, so the two fallbacks are equal.
            m_strSqlConnection = GetSettingValue(eSetting.nonPooledConnectionString)
        End If

        If Not String.IsNullOrEmpty(strNonPooledConnectionString) Then
            m_strSqlNonPooledConnection = strNonPooledConnectionString
        Else
            m_strSqlNonPooledConnection = GetSettingValue(eSetting.defaultConnection)
        End If

        m_cn = New SqlConnection(m_strSqlConnection)
        m_cmd = New SqlCommand

        m_cmd.Connection = m_cn

        If openCnNow = True Then
            cnOpen(useNonPooledConnection)
        End If

    End Sub


    Public Sub New()
        ' Calling new
        Me.New(False, False, "", "")

    End Sub

    Public Sub New(ByVal openCnNow As Boolean)
        ' Calling new
        Me.New(openCnNow, False, "", "")

    End Sub


    Public Sub New(ByVal openCnNow As Boolean, ByVal useNonPooledConnection As Boolean)
        ' Calling new
        Me.New(openCnNow, useNonPooledConnection, "", "")

    End Sub


    ''' <summary>
    ''' The single string serves as both the pooled and the non-pooled connection string.
    ''' </summary>
    Public Sub New(ByVal strConnectionString As String, ByVal boolUseSameForNonPooledConnectionString As Boolean)
        ' Calling new
        Me.New(False, False, strConnectionString, strConnectionString)
    End Sub

    Public Sub New(ByVal strConnectionString As String, ByVal strNonPooledConnectionString As String)
        'calling new
        Me.New(False, False, strConnectionString, strNonPooledConnectionString)

    End Sub

    Public Sub New(ByVal strConnectionString As String, ByVal strNonPooledConnectionString As String, ByVal useNonPooledConnection As Boolean)
        'calling new
        Me.New(False, useNonPooledConnection, strConnectionString, strNonPooledConnectionString)


    End Sub

    Public Sub New(ByVal strConnectionString As String, ByVal strNonPooledConnectionString As String, ByVal useNonPooledConnection As Boolean, ByVal openCnNow As Boolean)
        'calling new
        Me.New(openCnNow, useNonPooledConnection, strConnectionString, strNonPooledConnectionString)

    End Sub


#End Region

#Region " Methods "

#Region " Logging and Error Handling "
    ''' <summary>
    ''' For future use, when intergrating to VB6 code, I convinced him to log to text file.
    ''' </summary>
    Public Sub Log(ByVal strText As String, ByVal strInstanceName As String)

    End Sub

    Private Sub LogError(ByVal ex As Exception)

    End Sub

#End Region

#Region " Command Helper Methods "

    ''' <summary>
    ''' With the flag False the command has no connection and the caller must set one. This command
    ''' is separate from the shared one, so it is enlisted in a transaction only if passed to
    ''' ExecuteNonQuery(command).
    ''' </summary>
    Public Function CreateCommand(ByVal strSql As String, ByVal cmdType As CommandType, Optional ByVal boolUseInternalConnectionToCommand As Boolean = True) As SqlCommand
        Dim cmd As New SqlCommand
        cmd.CommandText = strSql
        cmd.CommandType = cmdType
        If boolUseInternalConnectionToCommand = True Then
            cmd.Connection = m_cn
        End If
        Return cmd
    End Function


    ''' <summary>
    ''' Add floating point In parameter to command, if using your own command.cnn object ( except use SimpleDataAccess.cnDefault ) then pass in your command object instance
    ''' </summary>
    Public Sub AddInParam(ByVal cmdCommand As SqlCommand, ByVal stParameterName As String, ByVal objValue As Object)
        ' This overload always types the parameter as Real (single-precision float) whatever
        ' objValue holds; use the SqlDbType overload for any other type.
        AddParam(cmdCommand, stParameterName, objValue, SqlDbType.Real, ParameterDirection.Input)
    End Sub


    ''' <summary>
    ''' Add In parameter to command, if using your own command.cnn object ( except use SimpleDataAccess.cnDefault ) then pass in your command object instance
    ''' </summary>
    Public Sub AddInParam(ByVal cmdCommand As SqlCommand, ByVal stParameterName As String, ByVal objValue As Object, ByVal dbType As SqlDbType)
        AddParam(cmdCommand, stParameterName, objValue, dbType, ParameterDirection.Input)
    End Sub


    ''' <summary>
    ''' Add floating point Out parameter to command, if using your own command.cnn object ( except use SimpleDataAccess.cnDefault ) then pass in your command object instance
    ''' </summary>
    Public Sub AddOutParam(ByVal cmdCommand As SqlCommand, ByVal stParameterName As String, ByVal objValue As Object)
        AddParam(cmdCommand, stParameterName, objValue, SqlDbType.Real, ParameterDirection.Output)
    End Sub


    ''' <summary>
    ''' Add Out parameter to command, if using your own command.cnn object ( except use SimpleDataAccess.cnDefault ) then pass in your command object instance
    ''' </summary>
    Public Sub AddOutParam(ByVal cmdCommand As SqlCommand, ByVal stParameterName As String, ByVal objValue As Object, ByVal dbType As SqlDbType)
        AddParam(cmdCommand, stParameterName, objValue, dbType, ParameterDirection.Output)
    End Sub

    ''' <summary>
    ''' Add floating point ReturnValue parameter to command, if using your own command.cnn object ( except use SimpleDataAccess.cnDefault ) then pass in your command object instance
    ''' </summary>
    Public Sub AddReturnValueParam(ByVal cmdCommand As SqlCommand, ByVal stParameterName As String, ByVal objValue As Object)
        AddParam(cmdCommand, stParameterName, objValue, SqlDbType.Real, ParameterDirection.ReturnValue)
    End Sub
    ''' <summary>
    ''' Add ReturnValue parameter to command, if using your own command.cnn object ( except use SimpleDataAccess.cnDefault ) then pass in your command object instance
    ''' </summary>
    Public Sub AddReturnValueParam(ByVal cmdCommand As SqlCommand, ByVal stParameterName As String, ByVal objValue As Object, ByVal dbType As SqlDbType)
        AddParam(cmdCommand, stParameterName, objValue, dbType, ParameterDirection.ReturnValue)
    End Sub

    Private Sub AddParam(ByVal cmdCommand As SqlCommand, ByVal strParameterName As String, ByVal objValue As Object, ByVal dbType As SqlDbType, ByVal prdDirection As ParameterDirection)
        Dim prm As SqlParameter = New SqlParameter
        prm.ParameterName = strParameterName
        prm.Value = objValue
        ' Setting SqlDbType explicitly stops SqlClient from inferring the type from the value.
        prm.SqlDbType = dbType
        prm.Direction = prdDirection
        cmdCommand.Parameters.Add(prm)
    End Sub


    Public Overloads Function GetParameterValue(ByVal cmdCommand As SqlCommand, ByVal strParameterName As String) As Object
        ' Output and return-value parameters are filled only after execution completes; with a
        ' reader, only after it is closed.
        Return cmdCommand.Parameters.Item(strParameterName).Value
    End Function


    Public Overloads Sub ClearParam(ByVal cmdCommand As SqlCommand)
        cmdCommand.Parameters.Clear()
    End Sub


#End Region

#Region " Connection Helper Methods "

    ''' <summary>
    ''' Open a Connection object (Default Connection object is cnn ).  use this from your business Layer Method or as it is used from
    ''' ...tblCategoriesDA.vb Class to open connection than use your dataadaper.fill(), dataadaper.update() or what ever in the tblCategoriesDA class
    ''' example usage from tblCategoriesDA  :
    ''' Dim cn As SqlClient.SqlConnection
    ''' cn = Me.OpenPooledConn() ' singleton
    ''' Return da.Select(cn, CommandType.StoredProcedure, Me.DatabasePrefix & "." & "tblCatgories_Select_ByID", id)
    ''' caller...command object is not created yet because we have not wrote sql to databse yet.  So we need to do that.
    ''' Business Layer method calls Me.cmdDefault or CreateCommand and then does command parameter set and execute in Business Layer, use Me.cnDefault from Business layer to get default connection.
    ''' </summary>
    ''' <param name="useNonPooledConnection"></param>
    Public Sub cnOpen(Optional ByVal useNonPooledConnection As Boolean = False)

        If m_enableExecuteLog = True Then
            Log(String.Format("cnOpen(useNonPooledConnection = '{0}')", useNonPooledConnection), "cnOpen")
        End If
        Try

            ' SqlConnection accepts a new ConnectionString only while it is closed.
            If useNonPooledConnection = True AndAlso m_cn.State = ConnectionState.Closed Then
                m_cn.ConnectionString = m_strSqlNonPooledConnection
            End If
            ' Open() on an already open connection throws, so an open connection is left as is.
            If m_cn.State <> ConnectionState.Open Then
                m_cn.Open()
            End If
            m_CurrentConnectionOpenTryNumberInt = 0
        Catch ex As Exception
            If m_enableExecuteLog = True Then
                Log(String.Format("Err = '{0}')", ex.Message), "cnOpen")
                Log(String.Format("_maxNumTriesInt = '{0}')", m_maxConnectionOpenNumTriesInt), "cnOpen")
                Log(String.Format("_CurrentTryNumberInt = '{0}')", m_CurrentConnectionOpenTryNumberInt), "cnOpen")
            End If
            ' The counter is compared after the increment, so with the default of 3 the open is
            ' attempted three times: failures 1 and 2 retry, failure 3 throws. Every retry passes
            ' True, so retries always use the non-pooled string.
            m_CurrentConnectionOpenTryNumberInt += 1
            If m_CurrentConnectionOpenTryNumberInt < m_maxConnectionOpenNumTriesInt Then
                cnOpen(True)
            Else
                LogError(ex)
                Throw ex
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Close Connection object (Default Connection object is cnDefault ), use this from your business Layer Method, you can use it from your dataregistry c
    ''' because Dataregistry.cnDefault is SAME Connection object that is BL.Command/OpenPooledConn() object's connection-
    ''' the simple data access singleton's connection object.
    ''' </summary>
    Public Sub cnClose()
        If m_enableExecuteLog = True Then
            Log("cnClose()", "cnClose")
        End If
        If Not (m_cn Is Nothing) AndAlso m_cn.State <> ConnectionState.Closed Then
            m_cn.Close()
        End If

    End Sub

    ''' <summary>
    ''' Get Status of Connection object (Default Connection object is cnn ), you can use it from your dataregistry class
    ''' because dataregistry.cnDefault is SAME Connection object that is BL.Command/OpenPooledConn() object's connection-
    ''' so we can use dataregistry.cnDefault.State  / cnStatus property.
    ''' </summary>
    Public Function cnStatus() As ConnectionState
        Return m_cn.State
    End Function

#End Region


#Region " ExecuteReader Function Overloads "


    ''' <summary>
    ''' Executes the CommandText against the Connection and builds an SqlClient.SqlDataReader.
    ''' </summary>
    ''' <param name="cmdText"></param>
    ''' <param name="cmdType"></param>
    ''' <returns>A reader</returns>
    ''' <remarks>See the docs for SqlClient.SqlCommand.ExecuteReader for details.</remarks>
    Public Function ExecuteReader(ByVal cmdText As String, ByVal cmdType As CommandType) _
      As SqlDataReader

        Return ExecuteReaderFull(cmdText, cmdType)
    End Function


    ''' <summary>
    ''' Overwrites the shared command's text and type; parameters already on it are still sent.
    ''' </summary>
    Private Function ExecuteReaderFull(ByVal cmdText As String, ByVal cmdType As CommandType, Optional ByVal resetNumTries As Boolean = True) As SqlDataReader
        If m_enableExecuteLog = True Then
            Log(String.Format("ExecuteReaderFull(cmdText='{0}', cmdType='{1}', resetNumTries='{2}') CurrentExecuteTryNumberInt = '{3}'", cmdText, cmdType, resetNumTries, m_CurrentExecuteTryNumberInt), "ExecuteReaderFull")
        End If

        Dim reader As SqlDataReader
        m_cmd.CommandText = cmdText
        m_cmd.CommandType = cmdType
        If m_useTransaction Then m_cmd.Transaction = m_tran
        Try
            reader = m_cmd.ExecuteReader()
        Catch ex As Exception
            ' Retries pass resetNumTries False so all attempts share one counter. With
            ' MaxExecuteTries 3 the command runs at most three times.
            m_CurrentExecuteTryNumberInt += 1
            If m_CurrentExecuteTryNumberInt < m_maxExecuteNumTriesInt Then
                reader = ExecuteReaderFull(cmdText, cmdType, False)
            Else
                LogError(ex)
                m_CurrentExecuteTryNumberInt = 0
                Throw ex
            End If
        End Try
        ' After a success only the outermost call resets the counter; a final failure resets it before throwing.
        If resetNumTries = True Then
            m_CurrentExecuteTryNumberInt = 0
        End If
        Return reader
    End Function

    ''' <summary>
    ''' Executes the CommandText (passed in AddType function) against the Connection and builds an SqlClient.SqlDataReader.
    ''' </summary>
    ''' <returns>A reader</returns>
    ''' <remarks>See the docs for SqlClient.SqlCommand.ExecuteReader for details.</remarks>
    Public Function ExecuteReader() As IDataReader

        ' Runs the shared command as set up through CommandText, CommandType and Parameters.
        If m_useTransaction Then m_cmd.Transaction = m_tran
        Return ExecuteReaderFull(m_cmd, True)
    End Function


    ''' <summary>
    ''' Executes the CommandText against the Connection and builds an SqlClient.SqlDataReader.
    ''' </summary>
    ''' <returns>A reader</returns>
    ''' <remarks>See the docs for SqlClient.SqlCommand.ExecuteReader for details.</remarks>
    Public Function ExecuteReader(ByVal command As SqlCommand) As IDataReader

        Return ExecuteReaderFull(command, True)
    End Function


    ''' <summary>
    ''' An open reader keeps the connection busy; without MultipleActiveResultSets, other commands
    ''' on the same connection fail until the reader is closed.
    ''' </summary>
    Private Function ExecuteReaderFull(ByVal cmd As SqlCommand, ByVal resetNumTries As Boolean) As IDataReader
        If m_enableExecuteLog = True Then
            Log(String.Format("ExecuteReaderFull(resetNumTries='{0}') CurrentExecuteTryNumberInt = '{1}'", resetNumTries, m_CurrentExecuteTryNumberInt), "ExecuteReaderFull")
        End If
        Dim reader As SqlDataReader
        Try
            reader = cmd.ExecuteReader()
        Catch ex As Exception
            m_CurrentExecuteTryNumberInt += 1
            If m_CurrentExecuteTryNumberInt < m_maxExecuteNumTriesInt Then
                ' The recursive call returns the SqlDataReader it created, typed as IDataReader,
                ' so the cast back matches.
                reader = CType(ExecuteReaderFull(cmd, False), SqlDataReader)
            Else
                LogError(ex)
                m_CurrentExecuteTryNumberInt = 0
                Throw ex
            End If
        End Try
        If resetNumTries = True Then
            m_CurrentExecuteTryNumberInt = 0
        End If
        Return reader
    End Function

#End Region

#Region " ExecuteScalar Function Overloads "


    Public Function ExecuteSeparateScalar(ByVal cmdText As String, ByVal cmdType As CommandType) As Object
        Return ExecuteSeparateScalarFull(cmdText, cmdType, True)
    End Function

    Private Function ExecuteSeparateScalarFull(ByVal cmdText As String, ByVal cmdType As CommandType, ByVal resetNumTries As Boolean) As Object
        If m_enableExecuteLog = True Then
            Log(String.Format("ExecuteSeparateScalarFull(cmdText='{0}', cmdType='{1}', resetNumTries='{2}') CurrentExecuteTryNumberInt = '{3}'", cmdText, cmdType, resetNumTries, m_CurrentExecuteTryNumberInt), "ExecuteSeparateScalarFull")
            End If

        ' The placeholder object is always replaced by the result, or the method throws.
        Dim objValue As Object = New Object
        ' A fresh command on the shared connection leaves the shared command's text, type and
        ' parameters untouched; it is not enlisted in any transaction.
        Dim cmd As New SqlCommand
        With cmd
            .CommandText = cmdText
            .CommandType = cmdType
            .Connection = m_cn
        End With
        Try
            ' ExecuteScalar returns the first column of the first row, Nothing when there are no
            ' rows and DBNull.Value when that cell is NULL.
            objValue = cmd.ExecuteScalar()
        Catch ex As Exception 'Just retry connection to the database for some errors
            m_CurrentExecuteTryNumberInt += 1
            If m_CurrentExecuteTryNumberInt < m_maxExecuteNumTriesInt Then
                objValue = ExecuteSeparateScalarFull(cmdText, cmdType, False)
            Else
                LogError(ex)
                m_CurrentExecuteTryNumberInt = 0
                Throw ex
            End If
        End Try
        If resetNumTries = True Then
            m_CurrentExecuteTryNumberInt = 0
        End If
        Return objValue

    End Function

    Public Function ExecuteScalar(ByVal cmdText As String, ByVal cmdType As CommandType) As Object
        Return ExecuteScalarFull(cmdText, cmdType, True)
    End Function

    Private Function ExecuteScalarFull(ByVal cmdText As String, ByVal cmdType As CommandType, ByVal resetNumTries As Boolean) As Object
        If m_enableExecuteLog = True Then
            Log(String.Format("ExecuteScalarFull(cmdText='{0}', cmdType='{1}', resetNumTries='{2}') CurrentExecuteTryNumberInt = '{3}'", cmdText, cmdType, resetNumTries, m_CurrentExecuteTryNumberInt), "ExecuteScalarFull")
        End If

        Dim objValue As Object = New Object
        ' Overwrites the shared command's text and type; parameters already on it are still sent.
        m_cmd.CommandText = cmdText
        m_cmd.CommandType = cmdType
        If m_useTransaction Then m_cmd.Transaction = m_tran
        Try
            objValue = m_cmd.ExecuteScalar()
        Catch ex As Exception 'Just retry connection to the database for some errors
            m_CurrentExecuteTryNumberInt += 1
            If m_CurrentExecuteTryNumberInt < m_maxExecuteNumTriesInt Then
                objValue = ExecuteScalarFull(cmdText, cmdType, False)
            Else
                LogError(ex)
                m_CurrentExecuteTryNumberInt = 0
                Throw ex
            End If
        End Try
        If resetNumTries = True Then
            m_CurrentExecuteTryNumberInt = 0
        End If
        Return objValue
    End Function


    ''' <summary>
    ''' Executes the CommandText (passed in AddType function) against the Connection and builds an SqlClient.SqlDataReader.
    ''' </summary>
    ''' <returns>A reader</returns>
    ''' <remarks>See the docs for SqlClient.SqlCommand.ExecuteScalar for details.</remarks>
    Public Function ExecuteScalar(Optional ByVal withOutTransaction As Boolean = False) As Object
        ' SqlClient rejects a command on a connection with a pending local transaction unless its
        ' Transaction is set, so the shared command is enlisted while a transaction is active.
        If m_useTransaction And Not withOutTransaction Then
            m_cmd.Transaction = m_tran
        End If

        Return ExecuteScalarFull(True)
    End Function

    Private Function ExecuteScalarFull(ByVal resetNumTries As Boolean) As Object
        If m_enableExecuteLog = True Then
            Log(String.Format("ExecuteScalarFull(resetNumTries='{0}') CurrentExecuteTryNumberInt = '{1}'", resetNumTries, m_CurrentExecuteTryNumberInt), "ExecuteScalarFull")
        End If
        Dim objValue As Object = New Object
        Try
            objValue = m_cmd.ExecuteScalar()
        Catch ex As Exception 'Just retry connection to the database for some errors
            m_CurrentExecuteTryNumberInt += 1
            If m_CurrentExecuteTryNumberInt < m_maxExecuteNumTriesInt Then
                objValue = ExecuteScalarFull(False)
            Else
                LogError(ex)
                m_CurrentExecuteTryNumberInt = 0
                Throw ex
            End If
        End Try
        If resetNumTries = True Then
            m_CurrentExecuteTryNumberInt = 0
        End If
        Return objValue
    End Function

#End Region

#Region " ExecuteNonQuery Function Overloads "


    ''' <summary>
    ''' Executes the CommandText (passed in AddType function) against the Connection and builds an SqlClient.SqlDataReader.
    ''' </summary>
    ''' <remarks>See the docs for SqlClient.SqlCommand.ExecuteNonQuery for details.</remarks>
    Public Function ExecuteNonQuery(Optional ByVal withOutTransaction As Boolean = False) As Int32
        ' Same enlistment rule as ExecuteScalar(); withOutTransaction=True skips setting the
        ' transaction here.
        If m_useTransaction And Not withOutTransaction Then
            m_cmd.Transaction = m_tran
        End If

        Return DoExecuteNonQuery(m_cmd, True)
    End Function

    ''' <summary>
    ''' Executes the CommandText against the Connection and builds an SqlClient.SqlDataReader.
    ''' </summary>
    ''' <remarks>See the docs for SqlClient.SqlCommand.ExecuteNonQuery for details.</remarks>
    Public Function ExecuteNonQuery(ByVal command As SqlCommand, Optional ByVal withOutTransaction As Boolean = False) As Int32
        ' The caller's command is enlisted in the active transaction unless withOutTransaction is
        ' True.
        If m_useTransaction And Not withOutTransaction Then
            command.Transaction = m_tran
        End If

        Return DoExecuteNonQuery(command, True)
    End Function

    Private Function DoExecuteNonQuery(ByVal command As SqlCommand, ByVal resetNumTries As Boolean) As Int32
        If m_enableExecuteLog = True Then
            Log(String.Format("DoExecuteNonQuery(command='{0}', resetNumTries='{1}') CurrentExecuteTryNumberInt = '{2}'", command.CommandText, resetNumTries, m_CurrentExecuteTryNumberInt), "ExecuteScalarFull")
        End If
        Dim cnt As Int32 = 0
        Try
            ' Returns rows affected; with SET NOCOUNT ON or for statements that change no rows it
            ' returns -1.
            cnt = command.ExecuteNonQuery()

        Catch ex As Exception 'Just retry connection to the database for some errors
            m_CurrentExecuteTryNumberInt += 1
            If m_CurrentExecuteTryNumberInt < m_maxExecuteNumTriesInt Then
                ' A retry re-sends the whole statement on the same command with its current
                ' parameters.
                cnt = DoExecuteNonQuery(command, False)
            Else
                LogError(ex)
                m_CurrentExecuteTryNumberInt = 0
                Throw ex
            End If
        End Try
        If resetNumTries = True Then
            m_CurrentExecuteTryNumberInt = 0
        End If
        Return cnt
    End Function

#End Region

#Region " Transaction Methods "


    ''' <summary>
    ''' Begin a Transaction on a Connection (Default is Default Connection object cn), use this from your business Layer Method or as it is used from
    ''' ...tblCategoriesDA.vb Class to begin the transaction on a connection, the dataaccesslayer, then use your dataadaper.fill(), dataadaper.update() or what ever in the tblCategoriesDA class
    ''' example usage from tblCategoriesDA  :
    ''' Dim cn As SqlClient.SqlConnection
    ''' Dim tran As SqlClient.SqlTransaction
    ''' cn = Me.OpenPooledConn() 'open connection singleton
    ''' tran = Me.BeginTransaction(cn) 'begin transaction on singleton connection.
    ''' Return da.Select(cn, tran, CommandType.StoredProcedure, Me.DatabasePrefix & "." & "tblCatgories_Select_ByID", id)
    ''' 
    ''' </summary>
    Public Sub BeginTransaction()
        ' SqlConnection.BeginTransaction throws on a closed connection, so call cnOpen first. The
        ' flag makes the parameterless ExecuteScalar and both ExecuteNonQuery overloads attach
        ' m_tran.
        m_useTransaction = True
        BeginTransaction(m_cn)
    End Sub

    ''' <summary>
    ''' Ends a Transaction on a Connection Object
    ''' </summary>
    Public Sub RollbackTransaction()
        ' The flag is cleared before the rollback, so later commands are no longer enlisted even
        ' if Rollback throws.
        m_useTransaction = False
        RollbackTransaction(m_tran)
    End Sub

    ''' <summary>
    ''' Commits a Transaction on a Connection Object
    ''' </summary>
    Public Sub CommitTransaction()
        ' The flag is cleared before the commit, so later commands are no longer enlisted even if
        ' Commit throws.
        m_useTransaction = False
        CommitTransaction(m_tran)
    End Sub

    Private Sub BeginTransaction(ByRef connection As SqlConnection)
        ' SqlClient allows one local transaction per connection; a second BeginTransaction before
        ' commit or rollback throws.
        m_tran = connection.BeginTransaction()

    End Sub

    Private Sub RollbackTransaction(ByRef tran As SqlTransaction)
        tran.Rollback()

    End Sub

    Private Sub CommitTransaction(ByRef tran As SqlTransaction)
        tran.Commit()

    End Sub

#End Region

#End Region


    ''' <summary>
    ''' Used only as keys for GetSettingValue.
    ''' </summary>
    Private Enum eSetting
        defaultConnection = 0
        nonPooledConnectionString = 1
        defaultMaxConnectionOpenTries = 2
        defaultMaxExecuteTries = 3
    End Enum

    ''' <summary>
    ''' An unmatched key returns "". The try-count values are converted with CInt by the Default
    ''' properties.
    ''' </summary>
    Private Function GetSettingValue(ByVal eKey As eSetting) As String

        Dim strReturn As String = ""

            Select Case eKey
                Case eSetting.defaultConnection
                ' ConnectionStrings returns Nothing for a missing name, so reading
                ' ConnectionString then throws NullReferenceException.
                strReturn = ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString

                Case eSetting.nonPooledConnectionString
                strReturn = ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString

                Case eSetting.defaultMaxConnectionOpenTries
                strReturn = "3"

                Case eSetting.defaultMaxExecuteTries
                strReturn = "3"

            End Select
            Return strReturn
    End Function
#Region "IDisposable Support"
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The connection and command references are dropped, so any later member call on
                ' this instance throws NullReferenceException.
                If (m_cn.State <> ConnectionState.Closed) Then
                    m_cn.Close()
                End If
                m_cn = Nothing
                m_cmd = Nothing
                If Me.m_enableExecuteLog Then
                    Me.Log("Dispose()", "Dispose")
                End If


            End If

        End If
        ' Set on every path, so repeated Dispose calls do nothing.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
