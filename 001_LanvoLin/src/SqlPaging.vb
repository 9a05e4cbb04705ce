''' <summary>
''' Pages a SELECT of the added fields over TableName (a FROM clause). Fields are listed, filtered
''' and sorted in the order they were added; every read of PageItems, TotalRowsCount or PageCount
''' runs its query again. Serializable because pages keep it in ViewState.
''' </summary>
<Serializable()> _
Public Class SqlPaging
    Private _Fields As New Dictionary(Of String, Data.Field)

    Public Property TableName As String
    Public Property ItemsPerPage As Integer
    Public Property CurrentPageIndex As Integer = 1

    Public ReadOnly Property Fields As IDictionary(Of String, Data.Field)
        Get
            Return _Fields
        End Get
    End Property

    Public Sub AddField(ByVal f As Data.Field)
        _Fields.Add(f.Name, f)
    End Sub

    Public ReadOnly Property TotalRowsCount As Integer
        Get
            Using cn As New SqlClient.SqlConnection(Connection.GetConnectionString())
                Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(*) FROM " & TableName & GetWhere(), cn)
                cn.Open()
                Return CInt(cmd.ExecuteScalar())
            End Using
        End Get
    End Property

    Public ReadOnly Property PageCount As Integer
        Get
            Return CInt(Math.Ceiling(TotalRowsCount / ItemsPerPage))
        End Get
    End Property

    ''' <summary>
    ''' Columns are named as the database names the selected fields, e.g. "ID" for
    ''' "[Product].[ID]" and "Photo" for "Path AS Photo".
    ''' </summary>
    Public ReadOnly Property PageItems As DataTable
        Get
            Dim sorted = From f In _Fields.Values Where f.Sorting.HasValue
                         Select f.Name & If(f.Sorting.Value = Web.UI.WebControls.SortDirection.Ascending, " ASC", " DESC")
            Dim sql = "SELECT " & String.Join(", ", _Fields.Keys) & " FROM " & TableName & GetWhere()
            If sorted.Any() Then sql &= " ORDER BY " & String.Join(", ", sorted)
            sql &= String.Format(" OFFSET {0} ROWS FETCH NEXT {1} ROWS ONLY", (CurrentPageIndex - 1) * ItemsPerPage, ItemsPerPage)
            Dim dt As New DataTable()
            Using da As New SqlClient.SqlDataAdapter(sql, Connection.GetConnectionString())
                da.Fill(dt)
            End Using
            Return dt
        End Get
    End Property

    Private Function GetWhere() As String
        Dim conds = From f In _Fields.Values Where f.Filter IsNot Nothing
                    Select c = f.Filter.GetSqlCondition(f.Name) Where c <> ""
        Return If(conds.Any(), " WHERE " & String.Join(" AND ", conds), "")
    End Function
End Class
