' Fetches single per-product values from stored procedures in the Catalog schema. Each of the
' three shared functions builds a new connection from LanvoLin.Connection.GetConnectionString(),
' opens it, and runs one procedure with @ProductID through ExecuteScalar. It then closes the
' connection in Finally and turns a missing result into a default. No connection is shared between
' calls, and because Open runs before the Try, a failed Open throws before the Finally is reached.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient


Public Class SQLDataCustomize

    Public Shared Function GetRepairDescription(ByVal ProductID As String) As String
        Dim myConnection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        myConnection.Open()

        Dim myCommand As New SqlClient.SqlCommand
        Dim resDB As String
        Try
            With myCommand
                .Connection = myConnection
                .CommandText = "[Catalog].[sp_GetRepairDescription]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ProductID", ProductID)
                Dim scalar As Object = .ExecuteScalar
                ' ExecuteScalar gives DBNull for a NULL column and Nothing when no row comes back.
                ' In both cases resDB ends up Nothing, so the caller receives an empty string
                ' instead of an exception.
                If Not IsDBNull(scalar) Then resDB = CStr(scalar)
            End With
        Finally
            myConnection.Close()
        End Try
        If resDB Is Nothing Then
            GetRepairDescription = ""
        Else
            GetRepairDescription = resDB
        End If
    End Function

    Public Shared Function GetLocationMap(ByVal ProductID As String) As String
        Dim myConnection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        myConnection.Open()

        Dim myCommand As New SqlClient.SqlCommand
        Dim resDB As String
        Try
            With myCommand
                .Connection = myConnection
                .CommandText = "[Catalog].[sp_GetLocationMap]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ProductID", ProductID)
                Dim scalar As Object = .ExecuteScalar
                ' Same handling as GetRepairDescription: a NULL column or no row leaves resDB as
                ' Nothing, which becomes an empty string below.
                If Not IsDBNull(scalar) Then resDB = CStr(scalar)
            End With
        Finally
            myConnection.Close()
        End Try
        If resDB Is Nothing Then
            GetLocationMap = ""
        Else
            GetLocationMap = resDB
        End If
    End Function

    Public Shared Function GetPanoramPhotosCount(ByVal ProductID As String) As Integer
        Dim myConnection As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())
        myConnection.Open()

        Dim myCommand As New SqlClient.SqlCommand
        Dim resDB As String
        Try
            With myCommand
                .Connection = myConnection
                .CommandText = "[Catalog].[sp_GetPanoramPhotosCount]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ProductID", ProductID)
                ' The result is converted to text first. When no row is returned, CStr gives
                ' Nothing and the check below yields 0; a result of 3 becomes "3", and CInt then
                ' turns it back into 3.
                resDB = CStr(.ExecuteScalar)
            End With
        Finally
            myConnection.Close()
        End Try
        If resDB Is Nothing Then
            GetPanoramPhotosCount = 0
        Else
            GetPanoramPhotosCount = CInt(resDB)
        End If
    End Function


End Class
