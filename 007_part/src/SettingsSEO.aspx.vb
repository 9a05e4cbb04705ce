' Edits two SEO settings, SiteLinksURL and EmailActivate, that are stored as name/value rows in
' SEO.Settings. On the first request LoadData reads each value into its text box and inserts an
' empty row for any name that is not there yet. Save passes each value to a stored procedure,
' reusing one command and its parameters, then reloads the boxes. Failures in either path show the
' exception message in red on the label and are logged. Finally blocks close the connection if an
' exception left it open.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports LanvoLin

Partial Class Admin_SettingsSEO
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        lblMessage.Visible = False
        ' Resets the colour first so a red error from an earlier attempt does not carry over to a
        ' success message.
        lblMessage.ForeColor = Drawing.Color.Blue
        Dim myConnection As New SqlConnection
        Try
            myConnection.ConnectionString = Connection.GetConnectionString()
            Dim myCommand As New SqlCommand

            'задаем параметры запроса
            With myCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[SEO].[sp_Update_SettingsSEO]"
                .Parameters.Clear()
                .Parameters.AddWithValue("ParamName", "SiteLinksURL")
                .Parameters.AddWithValue("ParamValue", txtCodeSite.Text)
                .Connection.Open()
                .ExecuteNonQuery()
                ' The second call reuses the same parameter objects and changes only their values,
                ' so both settings go through identical parameter names.
                .Parameters("ParamName").Value = "EmailActivate"
                .Parameters("ParamValue").Value = txtEmail.Text
                .ExecuteNonQuery()
                .Connection.Close()

                lblMessage.Visible = True
                lblMessage.Text = Resources.Resource.Admin_SettingsSEO_SavedSuccessfully
                ' Reloads so the boxes show the values as now stored.
                LoadData()
            End With
        Catch ex As Exception
            lblMessage.Visible = True
            lblMessage.ForeColor = Drawing.Color.Red
            lblMessage.Text = Resources.Resource.Admin_SettingsSEO_NotSaved & vbLf & ex.Message
            LanvoLin.Core.Debug.LogError(ex, sender, e)
        Finally
            ' Only reached with an open connection when an exception hit between Open and Close.
            If (myConnection IsNot Nothing AndAlso myConnection.State = ConnectionState.Open) Then
                myConnection.Close()
            End If
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = LanvoLin.Settings.GetShopName
        ' Loading only on the first request keeps the posted text box values on postback, so
        ' btnSave saves the user's edits rather than the stored values.
        If Not IsPostBack Then
            LoadData()
        End If
    End Sub

    Protected Sub LoadData()
        Dim myConnection As New SqlConnection
        Try
            myConnection.ConnectionString = Connection.GetConnectionString
            Dim myCommand As New SqlCommand

            'задаем параметры запроса
            With myCommand
                .Connection = myConnection
                .CommandType = CommandType.Text
                .CommandText = "SELECT ParamValue FROM SEO.Settings WHERE ParamName = 'SiteLinksURL'"
                .Connection.Open()

                ' ExecuteScalar returns Nothing when no row matches, and the query runs a second
                ' time to fetch the value.
                If (.ExecuteScalar() IsNot Nothing) Then
                    txtCodeSite.Text = CStr(.ExecuteScalar)
                Else
                    ' Creates the missing row with an empty value and leaves the text box
                    ' unchanged.
                    .CommandText = "INSERT INTO SEO.Settings (ParamName, ParamValue) VALUES ('SiteLinksURL','')"
                    .ExecuteNonQuery()
                End If
                ' The same open command is reused, with only its text swapped for the second
                ' setting.
                .CommandText = "SELECT ParamValue FROM SEO.Settings WHERE ParamName = 'EmailActivate'"
                If (.ExecuteScalar() IsNot Nothing) Then
                    txtEmail.Text = CStr(.ExecuteScalar)
                Else
                    .CommandText = "INSERT INTO SEO.Settings (ParamName, ParamValue) VALUES ('EmailActivate','')"
                    .ExecuteNonQuery()
                End If


                .Connection.Close()
            End With
        Catch ex As Exception
            lblMessage.Visible = True
            lblMessage.ForeColor = Drawing.Color.Red
            lblMessage.Text = Resources.Resource.Admin_SettingsSEO_NotLoaded & vbLf & ex.Message
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            If (myConnection IsNot Nothing AndAlso myConnection.State = ConnectionState.Open) Then
                myConnection.Close()
            End If
        End Try
    End Sub
End Class
