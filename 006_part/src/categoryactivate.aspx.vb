Imports System.Data.SqlClient

Imports LanvoLin.Controls
Imports LanvoLin.Core
Imports System.Drawing

Partial Public Class categoryactivate
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET calls InitializeCulture before it creates the page's controls, so the culture set up
    ''' by LanvoLin.Culture is in place before Page_Load reads any Resources.Resource string.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Client_CategoryActivate_Links)

        ' The page does nothing unless ActivateCode is present, non-empty and at most 100
        ' characters long; a 101-character code leaves the title without a suffix and the label
        ' untouched. OrElse stops the Length check from running on a missing value.
        If Not ((Request("ActivateCode") Is Nothing) OrElse (Request("ActivateCode").Length > 100)) And Not String.IsNullOrEmpty(Request("ActivateCode")) Then

            Dim mySqlConnection As New SqlConnection
            Dim mySqlCommand As SqlCommand
            ' Only cmd=del, in any letter case, deletes; any other value, or no cmd at all,
            ' activates.
            If (Not Request("cmd") Is Nothing) AndAlso (Request("cmd").ToLower = "del") Then

                Page.Title &= " - " & Resources.Resource.Client_CategoryActivate_DeletingCategory
                Try

                    mySqlConnection.ConnectionString = LanvoLin.Connection.GetConnectionString()
                    mySqlCommand = New SqlCommand
                    With mySqlCommand
                        .Connection = mySqlConnection
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[SEO].[sp_DeleteCategoryByActivateCode]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("ActivateCode", Request("ActivateCode"))
                        .Connection.Open()
                        ' The procedure's result is not read, so the success message shows
                        ' whenever no exception occurs, even if no category matched the code.
                        .ExecuteNonQuery()
                        .Connection.Close()
                        labelEnabelActivate.ForeColor = System.Drawing.Color.Black
                        labelEnabelActivate.Text = Resources.Resource.Client_CategoryActivate_CategoryDeleted
                    End With
                Catch ex As Exception
                    labelEnabelActivate.ForeColor = System.Drawing.Color.Red
                    labelEnabelActivate.Text = Resources.Resource.Client_CategoryActivate_CategoryNotDeleted
                    Debug.LogError(ex, sender, e)
                Finally
                    ' This is reached when an exception fires between Open and Close, and it
                    ' releases the connection that the With block would otherwise have left open.
                    If (Not mySqlConnection Is Nothing) AndAlso (mySqlConnection.State = ConnectionState.Open) Then
                        mySqlConnection.Close()
                    End If
                End Try
            Else
                Try
                    Page.Title &= " - " & Resources.Resource.Client_CategoryActivate_CategoryActivation
                    mySqlConnection.ConnectionString = LanvoLin.Connection.GetConnectionString()
                    mySqlCommand = New SqlCommand
                    Dim IDCategory As Integer
                    With mySqlCommand
                        .Connection = mySqlConnection
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[SEO].[sp_activateCategory]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("ActivateCode", Request("ActivateCode"))
                        .Connection.Open()
                        ' The procedure's scalar is taken as the category ID. A missing result
                        ' (Nothing) becomes 0 through CInt and takes the wrong-code branch, while
                        ' a DBNull result makes CInt throw and ends in the "not activated"
                        ' message.
                        IDCategory = CInt(.ExecuteScalar())
                        .Connection.Close()
                        If Not IDCategory = 0 Then
                            labelEnabelActivate.ForeColor = System.Drawing.Color.Black
                            labelEnabelActivate.Text = Resources.Resource.Client_CategoryActivate_CategoryActivated
                        Else
                            labelEnabelActivate.ForeColor = System.Drawing.Color.Red
                            labelEnabelActivate.Text = Resources.Resource.Client_CategoryActivate_WrongCode
                        End If
                    End With
                Catch ex As Exception
                    labelEnabelActivate.ForeColor = System.Drawing.Color.Red
                    labelEnabelActivate.Text = Resources.Resource.Client_CategoryActivate_CategoryNotActivated
                    Debug.LogError(ex, sender, e)
                Finally

                    ' This closes the connection only if an exception left it open; on the normal
                    ' path it was already closed inside the With block.
                    If (Not mySqlConnection Is Nothing) AndAlso (mySqlConnection.State = ConnectionState.Open) Then
                        mySqlConnection.Close()
                    End If
                End Try
            End If
        End If
    End Sub
End Class
