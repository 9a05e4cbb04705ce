' Enforces fixed trial quotas on products, news, aux pages and orders. Each check counts the rows
' in one table dated on or after a shared start date string and reports whether that count has
' reached its limit. Every check runs its query through GetSqlScalarResult_int, which opens and
' closes its own connection per call. When trial is disabled, the checks return False without
' querying the database.
Imports System.Data.SqlClient
Imports LanvoLin.Core
Imports LanvoLin.Core.FilePath

Public Class TrialLimit

    Private Shared _ProductLimit As Integer = 5
    Private Shared _NewsLimit As Integer = 5
    Private Shared _AuxLimit As Integer = 5
    Private Shared _OrderLimit As Integer = 5
    Private Shared _isTrialEnabled As Boolean = True
    ''' <summary>
    ''' This string is inserted into each check's WHERE clause and compared there against that
    ''' table's date column.
    ''' </summary>
    Private Shared _strTrialStartDate As String = "20100517"

    Public Shared Function isTrialEnabled() As Boolean
        Return _isTrialEnabled
    End Function

    Public Shared Function isProductTrialLimitOver() As Boolean
        If isTrialEnabled() = False Then Return False
        Dim strSql As String = String.Format("SELECT COUNT(ID) AS Expr1 FROM [Catalog].[Product] WHERE ([DateAdded] >= '{0}')", _strTrialStartDate)
        ' Because the test is ">=", the limit counts as reached once the count equals it; for
        ' example, 5 products added since the start date return True.
        Return GetSqlScalarResult_int(strSql) >= _ProductLimit
    End Function

    Public Shared Function isNewsTrialLimitOver() As Boolean
        If isTrialEnabled() = False Then Return False
        Dim strSql As String = String.Format("SELECT COUNT(NewsID) AS Expr1 FROM [Settings].[News] WHERE ([AddDate] >= '{0}')", _strTrialStartDate)
        Return GetSqlScalarResult_int(strSql) >= _NewsLimit
    End Function

    Public Shared Function isAuxTrialLimitOver() As Boolean
        If isTrialEnabled() = False Then Return False
        Dim strSql As String = String.Format("SELECT COUNT(AuxPageID) AS Expr1 FROM [Settings].[AuxPage] WHERE ([AddDate] >= '{0}')", _strTrialStartDate)
        Return GetSqlScalarResult_int(strSql) >= _AuxLimit
    End Function
    Public Shared Function isOrderTrialLimitOver() As Boolean
        If isTrialEnabled() = False Then Return False
        Dim strSql As String = String.Format("SELECT COUNT(OrderID) AS Expr1 FROM [Order].[Order] WHERE (OrderDate >= '{0}')", _strTrialStartDate)
        Return GetSqlScalarResult_int(strSql) >= _OrderLimit
    End Function


    ''' <summary>
    ''' Any failure is logged with the SQL text and yields 0, which makes the calling limit check
    ''' report False.
    ''' </summary>
    Public Shared Function GetSqlScalarResult_int(ByVal strSql As String) As Integer
        Dim resulting_int As Integer = 0
        Try
            Using dataAccess As New SQLDataAccess

                With dataAccess.cmd
                    .CommandText = strSql
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    dataAccess.cnOpen()
                    ' COUNT always returns one row. If the value will not parse, TryParse sets
                    ' resulting_int to 0.
                    Integer.TryParse(.ExecuteScalar().ToString, resulting_int)
                    ' If an exception skips this line, Dispose at the end of the Using block still
                    ' closes the connection.
                    dataAccess.cnClose()
                End With
            End Using
        Catch ex As Exception
            Debug.LogError(ex, strSql)
        End Try

        Return resulting_int
    End Function

End Class
