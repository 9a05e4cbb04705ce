' Admin page for the Yandex Money payment module: it shows and edits the module's enabled flag and
' six stored settings (shop_id, scid, bank_id, customer_number, method_id, rate). On the first
' request, LoadFormData resolves the module's database ID from its string key, reads the enabled
' state, then runs one settings query per key to fill a name label, a description label and a
' textbox. On save, btnSave_Click checks the demo gate, ValidateFormData requires all six boxes to
' be filled, and SaveFormData resolves the ID again, writes the flag and each value, then
' refreshes the master page's method list. In both methods every command shares one connection,
' and commands that need the module ID only get that parameter after the ID query has run.
Imports System.Web
Imports System.Data
Imports System.Data.SqlClient
Imports LanvoLin.Modules.Payment
Imports LanvoLin.Core

Partial Class Admin_PaymentMethods_Yandex
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' ASP.NET calls this before control events and Load, so the culture is set before Page_Load
    ''' and the handlers read localized resource strings.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Builds all commands first, then opens the connection once and runs them in order. Controls
    ''' whose query returns no row keep their markup defaults.
    ''' </summary>
    Private Sub LoadFormData()

        Dim connection As New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim commandModuleId As SqlCommand
        Dim commandModuleSettings As SqlCommand
        Dim commandGetEnableState As SqlCommand
        Dim reader As SqlDataReader

        Dim ModuleID As String = ""
        ' The same string key drives both the module ID lookup and every per-setting query, so all
        ' of them target the same module.
        Dim ModuleStringID As String = YandexMoney_PaymentModule.ModuleDBKey
        Dim SettingStringID As String = ""

        Try
            commandModuleId = New SqlCommand
            With commandModuleId
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
            End With

            ' The enable-state command is built without @ModuleID, because that value exists only
            ' after commandModuleId has run, and it is added at that point.
            commandGetEnableState = New SqlCommand
            With commandGetEnableState
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
            End With

            ' SettingStringID is reused for every key. AddWithValue stores the current string, so
            ' reassigning the variable later does not change parameters already added.
            SettingStringID = "shop_id"
            commandModuleSettings = New SqlCommand
            With commandModuleSettings
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "scid"
            Dim commandModuleSettings1 As New SqlCommand
            With commandModuleSettings1
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "bank_id"
            Dim commandModuleSettings2 As New SqlCommand
            With commandModuleSettings2
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "customer_number"
            Dim commandModuleSettings3 As New SqlCommand
            With commandModuleSettings3
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "method_id"
            Dim commandModuleSettings4 As New SqlCommand
            With commandModuleSettings4
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "rate"
            Dim commandModuleSettings5 As New SqlCommand
            With commandModuleSettings5
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            ' All commands share this one connection. Each reader must be closed before the next
            ' ExecuteReader, because SqlClient allows only one open reader per connection unless
            ' multiple active result sets are enabled.
            connection.Open()

            ' If no module matches the key, ExecuteScalar returns Nothing and ToString throws. The
            ' Catch then logs the error and the form stays unfilled.
            ModuleID = commandModuleId.ExecuteScalar.ToString()
            commandGetEnableState.Parameters.AddWithValue("@ModuleID", ModuleID)
            ' A bit column comes back as "True" or "False" through ToString, and CType turns that
            ' string back into a Boolean for the checkbox.
            chkModuleEnabled.Checked = CType(commandGetEnableState.ExecuteScalar.ToString(), Boolean)

            ' If the procedure returns several rows, each row overwrites the controls, so the last
            ' row is the one shown.
            reader = commandModuleSettings.ExecuteReader
            While reader.Read()
                lShopId.Text = reader("SettingName").ToString()
                lShopIdDescr.Text = reader("SettingDescription").ToString()
                txt_shopId.Text = reader("SettingValue").ToString()
            End While
            reader.Close()
            reader = commandModuleSettings1.ExecuteReader
            While reader.Read()
                lSCID.Text = reader("SettingName").ToString()
                lSCIDDescr.Text = reader("SettingDescription").ToString()
                txt_scid.Text = reader("SettingValue").ToString()
            End While
            reader.Close()
            reader = commandModuleSettings2.ExecuteReader
            While reader.Read()
                lBankId.Text = reader("SettingName").ToString()
                lBankIdDescr.Text = reader("SettingDescription").ToString()
                txt_bankid.Text = reader("SettingValue").ToString()
            End While
            reader.Close()
            reader = commandModuleSettings3.ExecuteReader
            While reader.Read()
                lCustomerNumber.Text = reader("SettingName").ToString()
                lCustomerNumberDescr.Text = reader("SettingDescription").ToString()
                txt_customernumber.Text = reader("SettingValue").ToString()
            End While
            reader.Close()
            reader = commandModuleSettings4.ExecuteReader
            While reader.Read()
                lMethodId.Text = reader("SettingName").ToString()
                lMethodIdDescr.Text = reader("SettingDescription").ToString()
                txt_method_id.Text = reader("SettingValue").ToString()
            End While
            reader.Close()
            reader = commandModuleSettings5.ExecuteReader
            While reader.Read()
                lRate.Text = reader("SettingName").ToString()
                lRateDescr.Text = reader("SettingDescription").ToString()
                txtRate.Text = reader("SettingValue").ToString()
            End While
            reader.Close()

            ' Closing here and again in Finally is harmless, since Close on an already closed
            ' connection does nothing. Finally also covers the exception path.
            connection.Close()
        Catch ex As Exception
            Debug.LogError(ex, True)
        Finally
            connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Load runs before button click events. The IsPostBack guard keeps a postback from overwriting
    ''' the admin's edits with database values before btnSave_Click reads them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_PaymentMethods_PaymentModule, Resources.Resource.Admin_PaymentMethods_WorldPay_Header)

        If (Not IsPostBack) Then
            LoadFormData()
        End If
    End Sub

    ''' <summary>
    ''' Used for errors and also for the success message. The leading break tag puts the text on its
    ''' own line, because the Label renders Text as HTML.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)

        lblError.Visible = True
        lblError.Text = "<br/>" & messageText

    End Sub

    ''' <summary>
    ''' Checks every box without stopping at the first failure and returns one overall result. Only
    ''' emptiness is tested, so a value such as " " in txtRate passes and is saved as is.
    ''' </summary>
    Private Function ValidateFormData() As Boolean

        Dim Result As Boolean = True

        If String.IsNullOrEmpty(txt_shopId.Text) Then
            Result = False
        End If

        If String.IsNullOrEmpty(txt_scid.Text) Then
            Result = False
        End If

        If String.IsNullOrEmpty(txt_bankid.Text) Then
            Result = False
        End If

        If String.IsNullOrEmpty(txt_customernumber.Text) Then
            Result = False
        End If

        If String.IsNullOrEmpty(txt_method_id.Text) Then
            Result = False
        End If

        If String.IsNullOrEmpty(txtRate.Text) Then
            Result = False
        End If

        Return Result
    End Function

    ''' <summary>
    ''' The function's own name is its result variable. It starts True and becomes False only when
    ''' an exception reaches the Catch.
    ''' </summary>
    Private Function SaveFormData() As Boolean

        SaveFormData = True

        Dim connection As New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim command As SqlCommand
        Dim cmdGetModuleID As SqlCommand
        Dim SettingStringID As String = ""
        Dim ModuleID As String = ""

        Dim ModuleStringID As String = YandexMoney_PaymentModule.ModuleDBKey

        Try

            cmdGetModuleID = New SqlCommand
            With cmdGetModuleID
                .Connection = connection
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
            End With

            Dim cmdUpdateModuleEnable As New SqlCommand
            With cmdUpdateModuleEnable
                .Connection = connection
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' The checkbox value is captured here, and @ModuleID is added later, once the ID
                ' query has run on the open connection.
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
            End With

            SettingStringID = "shop_id"
            command = New SqlCommand
            With command
                .Connection = connection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' Every update command gets its value and key now, and @PaymentModuleID only after
                ' the module ID is known.
                .Parameters.AddWithValue("@SettingValue", txt_shopId.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "scid"
            Dim command1 As New SqlCommand
            With command1
                .Connection = connection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txt_scid.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "bank_id"
            Dim command2 As New SqlCommand
            With command2
                .Connection = connection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txt_bankid.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "customer_number"
            Dim command3 As New SqlCommand
            With command3
                .Connection = connection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txt_customernumber.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "method_id"
            Dim command4 As New SqlCommand
            With command4
                .Connection = connection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txt_method_id.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            SettingStringID = "rate"
            Dim command5 As New SqlCommand
            With command5
                .Connection = connection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtRate.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", SettingStringID)
            End With

            ' The connection opens only after every command is built, so it stays open for the
            ' shortest time.
            connection.Open()

            ' The ID is resolved by string key on each save rather than kept from LoadFormData,
            ' because page fields do not survive between requests.
            ModuleID = cmdGetModuleID.ExecuteScalar.ToString()
            cmdUpdateModuleEnable.Parameters.AddWithValue("@ModuleID", ModuleID)
            ' Each ExecuteNonQuery commits on its own. If a later command throws, the updates
            ' already run stay applied and the function returns False.
            cmdUpdateModuleEnable.ExecuteNonQuery()

            ' All six updates get the same module ID, so each value is written to this module's
            ' row for its key and not to another module with the same setting name.
            command.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            command.ExecuteNonQuery()
            command1.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            command1.ExecuteNonQuery()
            command2.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            command2.ExecuteNonQuery()
            command3.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            command3.ExecuteNonQuery()
            command4.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            command4.ExecuteNonQuery()
            command5.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            command5.ExecuteNonQuery()

            connection.Close()

            ' Reached only after every update succeeds, so the master page's list is rebuilt from
            ' the saved state.
            Master.LoadPaymentMethods()
        Catch ex As Exception
            ' The exception is logged and not rethrown. The caller sees only the False result.
            Debug.LogError(ex, True)
            SaveFormData = False
        Finally
            connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Save sequence: demo gate, then validation, then save. Messages come from resources, so they
    ''' follow the culture set in InitializeCulture.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' And evaluates both sides. When no "isDebug" session value exists, late-bound Nothing =
        ' False is True, so in demo mode saving stays blocked unless that flag is set to True.
        If (LanvoLin.Demo.isDemoEnabled And Session("isDebug") = False) Then
            msgErr(Resources.Resource.Admin_PaymentMethods_FuncNotAvailable)
            Exit Sub
        End If
        If Not ValidateFormData() Then
            msgErr(Resources.Resource.Admin_PaymentMethod_ValidationFail)
        Else
            ' On failure nothing is shown here. The error was already logged inside SaveFormData,
            ' and lblError keeps its earlier state.
            If SaveFormData() Then
                msgErr(Resources.Resource.Admin_PaymentMethod_SaveSuccess)
            End If
        End If
    End Sub
End Class
