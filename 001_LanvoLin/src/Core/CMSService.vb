' Loads page data from SQL Server through SQLDataAccess. One function runs a stored procedure for
' an auxiliary page's title and meta tags, and the other runs a parameterized query for a page
' part by key. Both open the connection, read rows with a SqlDataReader and map columns into a
' fresh object through SQLDataHelper. Exceptions are logged with Debug.LogError and swallowed, so
' callers always get an object back and cannot tell a missing row from a failure.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports LanvoLin.Data
Imports LanvoLin.Helpers

Namespace Core
Public Class CMSService

    Public Shared Function GetPageContent(ByVal id As Integer) As PageContent
        Dim res As New PageContent
        Try
            Using DA As New SQLDataAccess()
                With DA.cmd
                    .CommandText = "[Settings].[sp_GetAuxPage]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    ' The id goes straight into @AuxPageID with no range check, so an unknown id
                    ' simply returns no rows.
                    .Parameters.AddWithValue("@AuxPageID", id)

                    DA.cnOpen()

                    Dim reader As SqlDataReader = DA.cmd.ExecuteReader()
                    ' Every returned row overwrites the same fields, so with several rows the last
                    ' one wins; with none, the result keeps PageContent's empty-string defaults.
                    While reader.Read()
                        res.Title = SQLDataHelper.GetString(reader, "PageTitle")
                        res.MetaKeywords = SQLDataHelper.GetString(reader, "AuxMetaKeyWords")
                        res.MetaDescription = SQLDataHelper.GetString(reader, "AuxMetaKeyDescription")
                    End While
                    reader.Close()

                    DA.cnClose()
                End With
            End Using
        Catch ex As Exception
            Debug.LogError(ex, True)
        End Try
        Return res
    End Function

    Public Shared Function GetPagePart(ByVal key As String) As PagePart
        Dim res As New PagePart

        Try
            Using DA As New SQLDataAccess()
                With DA.cmd
                    .CommandText = "SELECT [Id], [Key], [Title], [Content], [Added], [Modified] FROM [CMS].[PagePart] WHERE [Key]=@key"
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@key", key)

                    DA.cnOpen()

                    Dim reader As SqlDataReader = DA.cmd.ExecuteReader()
                    ' Only the first matching row is read; if the key matches nothing, the default
                    ' PagePart created at the top is returned unchanged.
                    If (reader.Read()) Then
                        ' The result is rebuilt through the Id constructor, so nothing from the
                        ' default instance carries over.
                        res = New PagePart(SQLDataHelper.GetInt(reader, "Id"))
                        res.Key = SQLDataHelper.GetString(reader, "key")
                        res.InnerName = SQLDataHelper.GetString(reader, "Title")
                        res.Content = SQLDataHelper.GetString(reader, "Content")
                        res.Added = SQLDataHelper.GetDateTime(reader, "Added")
                        res.Modified = SQLDataHelper.GetDateTime(reader, "Modified")
                    End If
                    reader.Close()

                    DA.cnClose()
                End With
            End Using
        Catch ex As Exception
            Debug.LogError(ex, True)
        End Try

        Return res
    End Function

End Class
End Namespace
