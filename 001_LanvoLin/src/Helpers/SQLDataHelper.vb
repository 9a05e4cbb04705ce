' Reads typed values from the current row of an IDataReader by column name and turns a database
' NULL into a fixed default instead of throwing. Every method follows the same path: it resolves
' the ordinal with GetOrdinal, checks IsDBNull, and only then reads Item and converts it. The
' reader must already be positioned on a row by Read. The non-nullable getters map NULL to values
' that real data can also hold (False, 0, DateTime.MinValue, Guid.Empty, String.Empty), so the
' nullable variants are the ones to use when NULL must be told apart.
Imports Microsoft.VisualBasic
Imports System.Data

Namespace Helpers

    ''' <summary>
    ''' Contains Data Helper used to safely read columns with reader
    ''' </summary>
    Public Class SQLDataHelper

        ''' <summary>
        ''' Get Boolean value
        ''' </summary>
        Public Shared Function GetBoolean(ByVal rdr As IDataReader, ByVal columnName As String) As Boolean

            ' GetOrdinal throws IndexOutOfRangeException for an unknown column, so a misspelled
            ' name fails here rather than returning False.
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                Return False
            Else
                ' Convert.ToBoolean accepts bit and numeric values, where nonzero is True, as well
                ' as the strings "True" and "False".
                Return Convert.ToBoolean(rdr.Item(ordinal))
            End If
        End Function

        ''' <summary>
        ''' Get Byte array
        ''' </summary>
        Public Shared Function GetBytes(ByVal rdr As IDataReader, ByVal columnName As String) As Byte()
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                Return Nothing
            Else
                ' DirectCast needs the value to already be a Byte array, as binary and varbinary
                ' columns provide. Any other type throws InvalidCastException.
                Return DirectCast(rdr.Item(ordinal), Byte())
            End If
        End Function

        ''' <summary>
        ''' Get DateTime
        ''' </summary>
        Public Shared Function GetDateTime(ByVal rdr As IDataReader, ByVal columnName As String) As DateTime
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                ' MinValue stands for NULL, so callers must compare against it rather than test
                ' for Nothing.
                Return DateTime.MinValue
            Else
                ' DirectCast requires the provider to return a DateTime; a date held in a text
                ' column throws instead of being parsed.
                Return DirectCast(rdr.Item(ordinal), DateTime)
            End If
        End Function

        ''' <summary>
        ''' Get UTC DateTime
        ''' </summary>
        ''' <remarks>Type DateTimeKind.Utc</remarks>
        Public Shared Function GetUtcDateTime(ByVal rdr As IDataReader, ByVal columnName As String) As DateTime
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                ' If the column is null just return the primitive values default
                Return DateTime.MinValue
            Else
                ' SpecifyKind only relabels the Kind as Utc and does not shift the clock time, so
                ' a stored 10:00 comes back as 10:00 UTC. The column must therefore already hold
                ' UTC values.
                Return DateTime.SpecifyKind(DirectCast(rdr.Item(ordinal), DateTime), DateTimeKind.Utc)
            End If
        End Function

        ''' <summary>
        ''' Get nullable DateTime
        ''' </summary>
        Public Shared Function GetNullableDateTime(ByVal rdr As IDataReader, ByVal columnName As String) As DateTime?
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                ' Returning Nothing from a DateTime? function gives an empty nullable, not
                ' DateTime.MinValue.
                Return Nothing
            Else
                Return DirectCast(rdr.Item(ordinal), DateTime)
            End If
        End Function

        ''' <summary>
        ''' Get nullable UTC DateTime
        ''' </summary>
        ''' <remarks>Type DateTimeKind.Utc</remarks>
        Public Shared Function GetNullableUtcDateTime(ByVal rdr As IDataReader, ByVal columnName As String) As DateTime?
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                Return Nothing
            Else
                Return DateTime.SpecifyKind(DirectCast(rdr.Item(ordinal), DateTime), DateTimeKind.Utc)
            End If
        End Function

        ''' <summary>
        ''' Get Decimal
        ''' </summary>
        Public Shared Function GetDecimal(ByVal rdr As IDataReader, ByVal columnName As String) As Decimal
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                ' If the column is null just return the primitive values default
                Return 0
            Else
                ' Convert.ToDecimal also widens int, float and money values, so any numeric column
                ' works here.
                Return Convert.ToDecimal(rdr.Item(ordinal))
            End If
        End Function

        ''' <summary>
        ''' Get Double
        ''' </summary>
        Public Shared Function GetDouble(ByVal rdr As IDataReader, ByVal columnName As String) As Double
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                ' If the column is null just return the primitive values default
                Return 0.0
            Else
                ' The Object is converted to Double by an implicit late-bound conversion, which
                ' accepts numeric values and numeric strings.
                Return (rdr.Item(ordinal))
            End If
        End Function

        ''' <summary>
        ''' Get ID (GUID)
        ''' </summary>
        Public Shared Function GetGuid(ByVal rdr As IDataReader, ByVal columnName As String) As Guid
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                Return Guid.Empty
            Else
                ' Requires a uniqueidentifier column. Guid.Empty doubles as the NULL result.
                Return DirectCast(rdr.Item(ordinal), Guid)
            End If
        End Function

        ''' <summary>
        ''' Get Int
        ''' </summary>
        Public Shared Function GetInt(ByVal rdr As IDataReader, ByVal columnName As String) As Integer
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                Return 0
            Else
                ' Implicit conversion from Object to Integer; a bigint value outside the Integer
                ' range throws OverflowException.
                Return rdr.Item(ordinal)
            End If
        End Function

        ''' <summary>
        ''' Get nullable Int
        ''' </summary>
        Public Shared Function GetNullableInt(ByVal rdr As IDataReader, ByVal columnName As String) As Integer?
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                Return Nothing
            Else
                ' CInt rounds a fractional value to the nearest even integer, so 2.5 becomes 2 and
                ' 3.5 becomes 4.
                Return CInt(rdr.Item(ordinal))
            End If
        End Function

        ''' <summary>
        ''' Get String
        ''' </summary>
        Public Shared Function GetString(ByVal rdr As IDataReader, ByVal columnName As String) As String
            Dim ordinal As Integer = rdr.GetOrdinal(columnName)
            If rdr.IsDBNull(ordinal) Then
                ' NULL becomes String.Empty, so an empty text value and a NULL read the same.
                Return String.Empty
            Else
                ' DirectCast needs a string-typed column; a numeric column throws instead of being
                ' formatted.
                Return DirectCast(rdr.Item(ordinal), String)
            End If
        End Function

    End Class
End Namespace
