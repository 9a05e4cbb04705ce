' Admin page that reads and saves the per-kilogram shipping module's enabled flag and its price
' setting through stored procedures. Page_Load fills the checkbox and price box on the first
' request only. btnSave_Click writes both values back, then asks the admin master page to reload
' its shipping methods. All four procedure calls use module ID 3, and load and save use the same
' setting name string, which must match for a saved price to be read back.
Imports System.Data
Imports System.Data.SqlClient
Imports LanvoLin
Imports System
Imports LanvoLin.Core

Partial Public Class Admin_ShippingMethod_PerKG
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Typed access to the master page so LoadShippingMethods can be called; the cast throws if the
    ''' page runs under a different master type.
    ''' </summary>
    Public Shadows ReadOnly Property Master() As MasterPageAdmin
        Get
            Return CType(MyBase.Master, MasterPageAdmin)
        End Get
    End Property

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the text after a line break and makes the label visible.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_ShippingMethod_PerKG_SubHeader)
        ' Loading only on the first request matters because Page_Load runs before the click
        ' handler, so reloading would overwrite the typed price before btnSave_Click reads it.
        If Not IsPostBack Then
            Dim myConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString)
            Try
                myConnection.Open()
                Dim myCommand As New SqlCommand()

                With myCommand
                    .Connection = myConnection
                    .CommandText = "[Settings].[sp_GetShippingModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 3)
                    ' A null result makes CBool throw, which sends control to the Catch block and
                    ' disables saving.
                    chkModuleEnabled.Checked = CBool(.ExecuteScalar)

                    ' Without clearing, a second @ModuleID would be added to the command for the
                    ' next procedure.
                    .Parameters.Clear()

                    .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 3)

                    Dim myReader As SqlDataReader = .ExecuteReader()
                    While myReader.Read()
                        ' Rows with other setting names are ignored; if none match, the price box
                        ' stays empty.
                        Select Case CStr(myReader("SettingName"))
                            Case "Стоимость доставки 1 кг."
                                txt1kgPrice.Text = CStr(myReader("SettingValue"))
                        End Select
                    End While
                    myReader.Close()
                End With
                myConnection.Close()
            Catch exc As Exception
                ' Load errors are logged and shown; saving is turned off so blank fields are not stored.
                btnSave.Enabled = False
                msgErr(exc.Message & " atPage_Load")
                Debug.LogError(exc, sender, e)
            Finally
                ' Close on an already closed connection does nothing, so the repeated closes are
                ' harmless.
                myConnection.Close()
            End Try
        End If
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim myConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            myConnection.Open()
            Dim myCommand As New SqlCommand()

            With myCommand
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdateShippingModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 3)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                .ExecuteNonQuery()

                .CommandText = "[Settings].[sp_UpdateShippingModuleSettings]"
                .CommandType = CommandType.StoredProcedure

                ' The parameters are cleared so that @Enabled from the first call is not passed to
                ' the settings procedure.
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 3)
                .Parameters.AddWithValue("@SettingName", "Стоимость доставки 1 кг.")
                ' The text is stored exactly as typed, with no numeric check in this handler.
                .Parameters.AddWithValue("@SettingValue", txt1kgPrice.Text)
                .ExecuteNonQuery()
            End With
            myConnection.Close()
            ' This line is reached only after both updates succeed; a failure skips the master
            ' refresh and shows the error instead.
            Master.LoadShippingMethods()
        Catch exc As Exception
            myConnection.Close()
            msgErr(exc.Message & " atbtnSave_Click")
            Debug.LogError(exc, sender, e)
        Finally
            myConnection.Close()
        End Try
    End Sub
End Class
