Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Caching
Imports System.Web.HttpServerUtility


Partial Class DeleteMessage
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' Sets the culture before the page's controls and resource strings load, so the localized
    ''' title and messages follow it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = Resources.Resource.Client_DeleteMessage_Title
        ' Request searches query string, form, cookies and server variables; a missing key yields
        ' Nothing, which VB treats as equal to "", so missing and empty IDs both redirect.
        If Not (Me.Page.Request("MessID") = "") Then
            DelMessage(Me.Page.Request("MessID"))
        Else
            Response.Redirect("Default.aspx")
        End If
    End Sub

    ''' <summary>
    ''' One command and connection serve both stored procedures in turn.
    ''' </summary>
    Protected Sub DelMessage(ByVal MessID As String)
        lblInfo.Visible = False
        Try
            Using myConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString())
                Dim myCommand As New SqlCommand
                With myCommand

                    .Connection = myConnection
                    myConnection.Open()

                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_GetCOUNTProductMessageByID]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@IDCode", MessID)
                    ' A count of 0 shows the failure text without deleting; 1 or more deletes by
                    ' the same ID, after clearing parameters so @IDCode isn't added twice.
                    If .ExecuteScalar() >= 1 Then
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Catalog].[sp_DeleteProductDiscussionByCodeID]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@IDCode", MessID)
                        .ExecuteNonQuery()
                        lblInfo.Visible = True
                        lblInfo.Text = Resources.Resource.Client_DeleteMessage_DeleteSuccess
                    Else
                        lblInfo.Visible = True
                        lblInfo.Text = Resources.Resource.Client_DeleteMessage_DeleteFaild
                    End If
                    myConnection.Close()
                End With
            End Using
        Catch exc As Exception
            ' Errors from connecting, counting or deleting are shown with the method name appended
            ' and logged with the requested ID.
            lblMessage.Visible = True
            lblMessage.Text = exc.Message & " at DelMessage"
            LanvoLin.Core.Debug.LogError(exc, MessID)
        End Try
    End Sub
End Class
