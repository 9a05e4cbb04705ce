Namespace Data
<Serializable()> _
Public Class InSetFieldFilter
    Inherits FieldFilter

    Public Property IncludeValues() As Boolean
    Public Property Values() As String()

    ''' <summary>
    ''' Each value is quoted like EqualFieldFilter does it; a Nothing entry becomes ''.
    ''' </summary>
    Public Overrides Function GetSqlCondition(fieldName As String) As String
        Dim cond = fieldName & If(IncludeValues, " IN (", " NOT IN (") & String.Join(", ", Values.Select(Function(v) "'" & If(v, String.Empty).Replace("'", "''") & "'")) & ")"
        Return cond
    End Function
End Class
End Namespace
