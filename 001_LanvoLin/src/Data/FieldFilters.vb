' Builds SQL WHERE-clause fragments for a single column. Each FieldFilter subclass holds its
' criteria in properties, and GetSqlCondition joins them with the column name the caller passes
' in, which is inserted exactly as given. String criteria have single quotes doubled before going
' into quoted literals.
Namespace Data
''' <summary>
''' Represents filter for some field
''' </summary>
<Serializable()> _
Public MustInherit Class FieldFilter

    ''' <summary>
    ''' Returns sql condition part
    ''' </summary>
    Public Overridable Function GetSqlCondition(fieldName As String) As String
        ' Subclasses that do not override this get the column name alone as their condition.
        Return fieldName
    End Function

End Class


<Serializable()> _
Public Class RangeFieldFilter
    Inherits FieldFilter

    Public Property From() As Integer?
    Public Property [To]() As Integer?

    ''' <summary>
    ''' Either bound may be missing. For example, From=5 and To=10 on "Age" gives "Age &gt;= 5 AND
    ''' Age &lt;= 10", only To gives "Age &lt;= 10", and neither gives an empty string.
    ''' </summary>
    Public Overrides Function GetSqlCondition(fieldName As String) As String
        Dim cond = String.Empty
        If From.HasValue Then
            cond += fieldName & " >= " & From.Value
        End If
        If [To].HasValue Then
            ' The AND is added only when a From part has already been written.
            If [String].IsNullOrEmpty(cond) Then
                cond += fieldName & " <= " & [To].Value
            Else
                cond += " AND " & fieldName & " <= " & [To].Value
            End If
        End If
        Return cond
    End Function

End Class

<Serializable()> _
Public Class CompareFieldFilter
    Inherits FieldFilter

    Public Property Expression() As String

    Public Overrides Function GetSqlCondition(fieldName As String) As String
        ' Expression "O'Br" on Name gives "Name LIKE '%O''Br%'". Nothing becomes an empty pattern.
        Dim cond = fieldName + " LIKE '%" + If(Expression, String.Empty).Replace("'", "''") + "%'"
        Return cond
    End Function

End Class

<Serializable()> _
Public Class NullFieldFilter
    Inherits FieldFilter

    Public Property [Null]() As Boolean


    Public Overrides Function GetSqlCondition(fieldName As String) As String
        ' Null=True gives "X IS NULL", and False gives "NOT X IS NULL".
        Dim cond = If([Null], String.Empty, "NOT ") + fieldName + " IS NULL"
        Return cond
    End Function

End Class

<Serializable()> _
Public Class EqualFieldFilter
    Inherits FieldFilter

    Public Property Value() As String

    Public Overrides Function GetSqlCondition(fieldName As String) As String
        ' A Nothing Value compares against the empty string, not against SQL NULL.
        Dim cond = fieldName & " = '" & If(Value, String.Empty).Replace("'", "''") & "'"
        Return cond
    End Function

End Class

<Serializable()> _
Public Class DateTimeRangeFieldFilter
    Inherits FieldFilter

    Public Property [From]() As DateTime?
    Public Property [To]() As DateTime?

    ''' <summary>
    ''' Uses the same bound logic as RangeFieldFilter. Dates are written by DateTime.ToString in the
    ''' current culture and wrapped in quotes.
    ''' </summary>
    Public Overrides Function GetSqlCondition(fieldName As String) As String
        Dim cond = String.Empty
        If From.HasValue Then
            cond += fieldName & " >= '" + From.Value.ToString() + "'"
        End If

        If [To].HasValue Then
            If [String].IsNullOrEmpty(cond) Then
                cond += fieldName & " <= '" + [To].Value.ToString() + "'"
            Else
                cond += " AND " & fieldName & " <= '" + [To].Value.ToString() + "'"
            End If
        End If
        Return cond
    End Function

End Class


''' <summary>
''' Filters field value by list of child categories for given categoryId
''' </summary>
<Serializable()> _
Public Class InChildCategoriesFieldFilter
    Inherits FieldFilter

    Public Property CategoryId() As String

    Public Overrides Function GetSqlCondition(fieldName As String) As String
        ' Keeps rows whose field is among the ids the table function returns for CategoryId.
        ' Nothing becomes ''.
        Dim cond = fieldName & " IN (SELECT id FROM [Settings].[GetChildCategoryByParent]('" & If(CategoryId, String.Empty).Replace("'", "''") & "'))"
        Return cond
    End Function
End Class

End Namespace
