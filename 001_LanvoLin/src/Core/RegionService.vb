' Reads and maintains the Customers.Country and Customers.Region tables through shared methods,
' each of which creates its own SQLDataAccess, opens the connection, reads or executes, then
' closes it. Lookup methods return name/value lists for cascading drop-downs or single ids and
' names. On any exception they log through Debug.LogError and return whatever was gathered, such
' as an empty list, 0 or "". The grid methods share one layout: SelectRegionTable binds the
' regions plus a trailing blank row, UpdateRegionTable saves every row but that last one, and
' InsertRegionTable reads the new region from it, so the grid must be bound by SelectRegionTable
' first.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Services
Imports System.Web.UI.WebControls
Namespace Core

    Public Class RegionService
        ''' <summary>
        ''' Returns every country as a pair with CountryName as the display text and CountryID as
        ''' the value. If reading fails partway, the rows added before the error are still returned.
        ''' </summary>
        Public Shared Function GetCoutries() As List(Of AjaxControlToolkit.CascadingDropDownNameValue)
            Dim lst As New List(Of AjaxControlToolkit.CascadingDropDownNameValue)
            Try
                Using cmd As SQLDataAccess = New SQLDataAccess()
                    ' There is no ORDER BY here, so countries come back in whatever order the
                    ' server returns them.
                    cmd.cmd.CommandText = "SELECT * FROM Customers.Country"
                    cmd.cmd.CommandType = CommandType.Text
                    Dim reader As SqlDataReader
                    Dim contryName As String
                    Dim countryId As String
                    cmd.cnOpen()
                    reader = cmd.cmd.ExecuteReader()
                    While reader.Read()
                        contryName = reader("CountryName").ToString()
                        countryId = reader("CountryID").ToString()
                        lst.Add(New AjaxControlToolkit.CascadingDropDownNameValue(contryName, countryId))
                    End While
                    reader.Close()
                    cmd.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
            Return lst
        End Function
        ''' <summary>
        ''' Returns the regions of one country, ordered by RegionSort, for the dependent drop-down.
        ''' An unknown CountryID gives an empty list.
        ''' </summary>
        Public Shared Function GetRegions(ByVal CountryID As String) As List(Of AjaxControlToolkit.CascadingDropDownNameValue)
            Dim lst As New List(Of AjaxControlToolkit.CascadingDropDownNameValue)
            Try
                Using cmd As SQLDataAccess = New SQLDataAccess()
                    cmd.cmd.CommandText = "SELECT * FROM Customers.Region WHERE CountryID = @Id ORDER BY RegionSort"
                    cmd.cmd.CommandType = CommandType.Text
                    cmd.cmd.Parameters.AddWithValue("@Id", CountryID)

                    Dim reader As SqlDataReader
                    Dim regionName, regionId As String
                    cmd.cnOpen()
                    reader = cmd.cmd.ExecuteReader()
                    While reader.Read()
                        regionName = reader("RegionName").ToString()
                        regionId = reader("RegionID").ToString

                        lst.Add(New AjaxControlToolkit.CascadingDropDownNameValue(regionName, regionId))
                    End While
                    reader.Close()
                    cmd.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
            Return lst
        End Function

        ''' <summary>
        ''' Looks up a country by its exact name. If several rows match, the loop keeps the last one
        ''' read. With no match or an error, the result stays at the Integer default of 0.
        ''' </summary>
        Public Shared Function GetCountryIdByName(ByVal CountryName As String) As Integer
            Dim CountryID As Integer
            Try
                Using cmd As SQLDataAccess = New SQLDataAccess()
                    cmd.cmd.CommandText = "SELECT * FROM Customers.Country WHERE CountryName = @name"
                    cmd.cmd.CommandType = CommandType.Text
                    cmd.cmd.Parameters.AddWithValue("@name", CountryName)
                    Dim reader As SqlDataReader
                    cmd.cnOpen()
                    reader = cmd.cmd.ExecuteReader()
                    While reader.Read()
                        CountryID = Convert.ToInt32(reader("CountryID"))
                    End While
                    reader.Close()
                    cmd.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
            Return CountryID
        End Function

        ''' <summary>
        ''' Inverse of GetCountryIdByName. The stored name is trimmed before it is returned, and ""
        ''' is returned when no row matches.
        ''' </summary>
        Public Shared Function GetCountryNameById(ByVal CountryId As Integer) As String
            Dim CountryName As String = ""
            Try
                Using cmd As SQLDataAccess = New SQLDataAccess()
                    cmd.cmd.CommandText = "SELECT * FROM Customers.Country WHERE CountryID = @id"
                    cmd.cmd.CommandType = CommandType.Text
                    cmd.cmd.Parameters.AddWithValue("@id", CountryId)
                    Dim reader As SqlDataReader
                    cmd.cnOpen()
                    reader = cmd.cmd.ExecuteReader()
                    While reader.Read()
                        CountryName = Convert.ToString(reader("CountryName")).Trim
                    End While
                    reader.Close()
                    cmd.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
            Return CountryName
        End Function

        ''' <summary>
        ''' Region names are not scoped by country here, so a name used in two countries yields the
        ''' RegionID of whichever row is read last. No match gives 0.
        ''' </summary>
        Public Shared Function GetRegionIdByName(ByVal RegionName As String) As Integer
            Dim RegionId As Integer = 0
            Try
                Using cmd As SQLDataAccess = New SQLDataAccess()
                    cmd.cmd.CommandText = "SELECT * FROM Customers.Region WHERE RegionName = @name"
                    cmd.cmd.CommandType = CommandType.Text
                    cmd.cmd.Parameters.AddWithValue("@name", RegionName)
                    Dim reader As SqlDataReader
                    cmd.cnOpen()
                    reader = cmd.cmd.ExecuteReader()
                    While reader.Read()
                        RegionId = Convert.ToInt32(reader("RegionID"))
                    End While
                    reader.Close()
                    cmd.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
            Return RegionId
        End Function

        ''' <summary>
        ''' Binds the regions of a country to the grid with an empty row for a new region at the end.
        ''' </summary>
        Public Shared Sub SelectRegionTable(ByVal gridView As GridView, ByVal countryId As String, _
                                                Optional ByVal isValidationFail As Boolean = False)
            Try
                Using SqlDa As SQLDataAccess = New SQLDataAccess()

                    SqlDa.cmd.CommandText = "SELECT * FROM Customers.Region WHERE CountryID = @CountryID ORDER BY RegionSort"
                    SqlDa.cmd.CommandType = CommandType.Text
                    ' Convert.ToInt32 throws on a non-numeric countryId before any query runs. The
                    ' exception is logged and the grid is left unbound.
                    SqlDa.cmd.Parameters.AddWithValue("@CountryID", Convert.ToInt32(countryId))

                    ' Load regions of the country
                    Dim da As New SqlDataAdapter(SqlDa.cmd)
                    Dim ds As New DataSet
                    ' The table is stored under the key "Customers.Region" inside the DataSet, and
                    ' the next lines read it back by that same key.
                    da.Fill(ds, "Customers.Region")

                    ' Add empty row to data table
                    Dim m_Tables As DataTable
                    m_Tables = ds.Tables("Customers.Region")
                    ' Rows.Add() with no values appends a row of DBNull fields. It becomes the
                    ' last grid row, which InsertRegionTable reads from and UpdateRegionTable
                    ' skips.
                    m_Tables.Rows.Add()

                    ' Init data source of gridview
                    gridView.DataSource = m_Tables
                    gridView.DataBind()

                    ' Find "Add region" link button
                    Dim addRow As GridViewRow = gridView.Rows(gridView.Rows.Count - 1)
                    Dim addCell As TableCell = addRow.Cells(addRow.Cells.Count - 1)
                    Dim myControl As LinkButton = CType(addCell.Controls(0), LinkButton)
                    ' After a rejected insert, the three inputs of the blank row get the
                    ' InvalidTextBox class, which shows the user which row to correct.
                    If isValidationFail Then
                        Dim tbRegionName = CType(addRow.FindControl("TextBoxRegionName"), TextBox)
                        Dim tbRegionCode = CType(addRow.FindControl("TextBoxRegionCode"), TextBox)
                        Dim tbRegionSortIndex = CType(addRow.FindControl("TextBoxRegionSortIndex"), TextBox)
                        tbRegionName.CssClass = "InvalidTextBox"
                        tbRegionCode.CssClass = "InvalidTextBox"
                        tbRegionSortIndex.CssClass = "InvalidTextBox"

                    End If
                    ' The button in the blank row is given the "addRegion" command name and a
                    ' localized label, so a click on it can be told apart from the commands of the
                    ' data rows.
                    myControl.CommandName = "addRegion"
                    myControl.Text = Resources.Resource.Admin_Region_Add
                    addCell.Controls.Add(myControl)

                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Writes every grid row except the last back as an UPDATE keyed by the hidden RegionID.
        ''' Each row runs as its own statement without a transaction. An error therefore returns
        ''' False after logging, while the rows before it stay saved. True means every row was
        ''' executed.
        ''' </summary>
        Public Shared Function UpdateRegionTable(ByVal gridView As GridView) As Boolean

            Dim counter, num As Integer
            Dim formRow As GridViewRow
            Dim dataReader As SqlDataReader
            Dim regionName, regionCode, regionId, regionSort As String

            Try
                Using sqlDA As SQLDataAccess = New SQLDataAccess()

                    counter = 0
                    ' The bound Rows.Count - 2 leaves out the blank add row. When the grid holds
                    ' only that row (a count of 1), the loop runs zero times and True is returned.
                    For num = 0 To gridView.Rows.Count - 2
                        formRow = gridView.Rows(num)

                        ' One command object is reused for all rows and its parameters are never
                        ' cleared, so each name carries the row index to stay unique. Row 0 uses
                        ' @RegionName0 and row 1 uses @RegionName1, while the earlier row's
                        ' parameters stay attached but unused.
                        sqlDA.cmd.CommandText = "UPDATE Customers.Region SET RegionName = @RegionName" & num.ToString() & _
                                                ", RegionCode = @RegionCode" & num.ToString() & _
                                                ", RegionSort = @RegionSort" & num.ToString() & _
                                                " WHERE RegionID = @RegionID" & num.ToString()

                        sqlDA.cmd.CommandType = CommandType.Text
                        regionId = CType(formRow.FindControl("TextBoxRegionID"), HiddenField).Value.ToString()
                        regionName = CType(formRow.FindControl("TextBoxRegionName"), TextBox).Text
                        regionCode = CType(formRow.FindControl("TextBoxRegionCode"), TextBox).Text
                        regionSort = CType(formRow.FindControl("TextBoxRegionSortIndex"), TextBox).Text
                        ' All four values are sent as text, so any conversion to the column types
                        ' happens on the server. A value it cannot convert raises an error that
                        ' stops the loop and returns False.
                        sqlDA.cmd.Parameters.AddWithValue("@RegionID" & num.ToString(), regionId)
                        sqlDA.cmd.Parameters.AddWithValue("@RegionName" & num.ToString(), regionName)
                        sqlDA.cmd.Parameters.AddWithValue("@RegionCode" & num.ToString(), regionCode)
                        sqlDA.cmd.Parameters.AddWithValue("@RegionSort" & num.ToString(), regionSort)

                        sqlDA.cnOpen()
                        ' ExecuteReader only serves to run the UPDATE here. The reader is closed
                        ' straight away and nothing is read from it.
                        dataReader = sqlDA.cmd.ExecuteReader()
                        dataReader.Close()
                        sqlDA.cnClose()
                    Next
                End Using

                Return True
            Catch ex As Exception
                Debug.LogError(ex, True)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Inserts the region typed into the last grid row under countryId. It returns False when
        ''' the name box is empty, in which case nothing is inserted, or on error, and True after
        ''' the insert. The code and sort index are not checked.
        ''' </summary>
        Public Shared Function InsertRegionTable(ByVal gridView As GridView, ByVal countryId As Integer) As Boolean
            Dim formRow As GridViewRow
            Dim myData As SqlDataReader
            Try
                Using sqlDa As SQLDataAccess = New SQLDataAccess()

                    sqlDa.cmd.CommandText = "INSERT INTO Customers.Region (CountryID, RegionName, RegionCode, RegionSort)" & _
                                        "VALUES (@CountryID, @RegionName, @RegionCode, @RegionSort)"
                    sqlDa.cmd.CommandType = CommandType.Text

                    formRow = gridView.Rows(gridView.Rows.Count - 1)

                    sqlDa.cmd.Parameters.AddWithValue("@CountryID", countryId)
                    sqlDa.cmd.Parameters.AddWithValue("@RegionName", CType(formRow.FindControl("TextBoxRegionName"), TextBox).Text)
                    sqlDa.cmd.Parameters.AddWithValue("@RegionCode", CType(formRow.FindControl("TextBoxRegionCode"), TextBox).Text)
                    sqlDa.cmd.Parameters.AddWithValue("@RegionSort", CType(formRow.FindControl("TextBoxRegionSortIndex"), TextBox).Text)

                    sqlDa.cnOpen()

                    ' Only the name is validated, and only after the connection is open. The early
                    ' Return leaves the Using block, which disposes sqlDa.
                    If CType(formRow.FindControl("TextBoxRegionName"), TextBox).Text <> String.Empty Then
                        myData = sqlDa.cmd.ExecuteReader()
                    Else
                        Return False
                    End If

                    myData.Close()
                    sqlDa.cnClose()

                End Using
                Return True
            Catch ex As Exception
                Debug.LogError(ex, True)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes one region by id. A non-numeric regionId throws in Convert.ToInt32 and gives
        ''' False. True is returned even when no row matched, because the affected-row count is not
        ''' checked.
        ''' </summary>
        Public Shared Function DeleteRegionTable(ByVal regionId As String) As Boolean
            Try
                Using sqlDa As SQLDataAccess = New SQLDataAccess()

                    sqlDa.cmd.CommandText = "DELETE FROM Customers.Region" & _
                                      " WHERE RegionID = @RegionID"
                    sqlDa.cmd.CommandType = CommandType.Text
                    sqlDa.cmd.Parameters.AddWithValue("@regionID", Convert.ToInt32(regionId))
                    sqlDa.cnOpen()
                    Dim reader As SqlDataReader
                    reader = sqlDa.cmd.ExecuteReader()
                    reader.Close()
                    sqlDa.cnClose()
                End Using
                Return True
            Catch ex As Exception
                Debug.LogError(ex, True)
                Return False
            End Try

        End Function

        Public Shared Function GetCountryIdByIP(ByVal ip_ As String) As List(Of Integer)
            Dim ipnum As Long
            Try
                Dim ArrIP As String() = ip_.Split(New Char() {"."c})
                ipnum = CLng(ArrIP(0)) * 16777216 + CLng(ArrIP(1)) * 65536 + CLng(ArrIP(2)) * 256 + CLng(ArrIP(3))
            Catch ex As Exception
                ' Any parse failure falls back to this fixed number instead of aborting the
                ' lookup. Examples are fewer than four parts or a part that is not numeric.
                ipnum = 2130706433
            End Try

            Dim Countries As New List(Of Integer)
            Try
                Using sqlDa As SQLDataAccess = New SQLDataAccess()
                    ' The scalar subquery needs the number to fall into at most one GeoIP range.
                    ' Two matches make the server raise an error, which is logged and leaves the
                    ' list empty. No match gives NULL, which matches no country. The result is a
                    ' list because several Country rows may share one ISO2 code.
                    sqlDa.cmd.CommandText = "SELECT * FROM Customers.Country WHERE CountryISO2 = " & _
                                                        "(SELECT country_code FROM Customers.GeoIP WHERE begin_num <= @IP AND end_num >= @IP)"

                    sqlDa.cmd.CommandType = CommandType.Text
                    sqlDa.cmd.Parameters.AddWithValue("@IP", ipnum)
                    Dim reader As SqlDataReader
                    sqlDa.cnOpen()
                    reader = sqlDa.cmd.ExecuteReader()
                    While reader.Read()
                        Countries.Add(Convert.ToInt32(reader("CountryID")))
                    End While
                    reader.Close()
                    sqlDa.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
            Return Countries
        End Function

        ''' <summary>
        ''' Builds a substring search where each non-empty argument adds a CHARINDEX test and the
        ''' tests are joined with OR. For example, name "land" with iso3 "FIN" matches countries
        ''' whose name contains "land" or whose ISO3 contains "FIN". With all three empty no
        ''' condition follows WHERE, so the server's error is logged and the empty DataTable is
        ''' returned.
        ''' </summary>
        Public Shared Function GetSearchResult(ByVal name As String, ByVal iso2 As String, ByVal iso3 As String) As DataTable
            Dim dr As SqlDataReader
            Dim dt As New DataTable()
            Try
                Using sqlDA As SQLDataAccess = New SQLDataAccess()

                    Dim Query As String = "SELECT * FROM [Customers].[Country] WHERE"
                    Dim searchStarted As Boolean = False

                    ' In VB a Nothing string compares equal to String.Empty, so a Nothing argument
                    ' is skipped just like "".
                    If name <> String.Empty Then
                        Query = String.Format("{0} CHARINDEX(@name, CountryName) > 0", Query)
                        sqlDA.cmd.Parameters.AddWithValue("@name", name)
                        searchStarted = True
                    End If

                    If iso2 <> String.Empty Then
                        ' searchStarted decides whether OR is needed. The first condition added
                        ' gets an empty connector so the clause reads WHERE CHARINDEX(...).
                        Query = String.Format("{0} {1} CHARINDEX(@iso2, CountryISO2) > 0", Query, If(searchStarted, "OR", ""))
                        sqlDA.cmd.Parameters.AddWithValue("@iso2", iso2)
                        searchStarted = True
                    End If

                    If iso3 <> String.Empty Then
                        Query = String.Format("{0} {1} CHARINDEX(@iso3, CountryISO3) > 0", Query, If(searchStarted, "OR", ""))
                        ' searchStarted is not updated here, because no condition follows the ISO3
                        ' test.
                        sqlDA.cmd.Parameters.AddWithValue("@iso3", iso3)
                    End If

                    sqlDA.cmd.CommandText = Query
                    sqlDA.cmd.CommandType = CommandType.Text

                    sqlDA.cnOpen()
                    dr = sqlDA.cmd.ExecuteReader()
                    ' DataTable.Load takes its columns from the reader, so the result has every
                    ' column of the Country table.
                    dt.Load(dr)
                    dr.Close()
                    sqlDA.cnClose()

                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            Return dt

        End Function


    End Class
End Namespace
