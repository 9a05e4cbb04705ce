' Admin page for viewing and saving the eWAY payment module's settings: an enabled flag, a
' customer ID, a rate and a return URL. On the first load, LoadFormData looks up the module's ID
' from its string key, then fills the checkbox, labels and textboxes from the database. On Save,
' btnSave_Click checks the demo-mode gate and that all three textboxes are filled before it calls
' SaveFormData. SaveFormData writes the enabled flag and the three values under the same looked-up
' ID, then asks the master page to reload its payment methods. Both database methods run their
' commands in order on one connection and log exceptions instead of throwing them.
Imports System.Data
Imports System.Data.SqlClient
Imports LanvoLin
Imports LanvoLin.Modules.Payment

Partial Class Admin_PaymentMethods_eWAY
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture is set before the page builds its controls, so the resource strings used in
    ''' Page_Load and btnSave_Click follow it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Private Sub LoadFormData()

        Dim conn As New SqlConnection(Connection.GetConnectionString())
        Dim reader As SqlDataReader
        Dim cmdGetModuleEnableState As SqlCommand
        Dim cmd_selCustomerID As SqlCommand
        Dim cmd_selRate As SqlCommand
        Dim cmd_selReturnURL As SqlCommand
        Dim cmdGetModuleIDByModuleStringID As SqlCommand
        Dim ModuleID As String = ""
        ' Every read here is keyed either by this string key or by the numeric ID looked up from
        ' it.
        Dim ModuleDBKey As String = eWAY_PaymentModule.ModuleDBKey
        Dim str_sel As String = ""

        Try
            cmdGetModuleIDByModuleStringID = New SqlCommand
            With cmdGetModuleIDByModuleStringID
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
            End With

            ' @ModuleID is left off here and added at 81, once the ID lookup has run.
            cmdGetModuleEnableState = New SqlCommand
            With cmdGetModuleEnableState
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
            End With

            ' str_sel is reused for each command, but AddWithValue takes its current value at the
            ' time of the call, so each command keeps its own setting name.
            str_sel = "customer_id"
            cmd_selCustomerID = New SqlCommand
            With cmd_selCustomerID
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", str_sel)
            End With

            str_sel = "rate"
            cmd_selRate = New SqlCommand
            With cmd_selRate
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", str_sel)
            End With

            str_sel = "return_url"
            cmd_selReturnURL = New SqlCommand
            With cmd_selReturnURL
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", str_sel)
            End With

            conn.Open()

            ' If the lookup returns no row, ExecuteScalar gives Nothing and ToString throws. The
            ' Catch handles it, and every control keeps its markup default.
            ModuleID = cmdGetModuleIDByModuleStringID.ExecuteScalar.ToString()
            cmdGetModuleEnableState.Parameters.AddWithValue("@ModuleID", ModuleID)
            ' CBool accepts "True"/"False" as well as numeric text. For example, "1" checks the
            ' box and "0" clears it.
            chkModuleEnabled.Checked = CBool(cmdGetModuleEnableState.ExecuteScalar.ToString())

            'CustomerID
            reader = cmd_selCustomerID.ExecuteReader()
            ' If several rows come back, the last one wins. If none come back, the three controls
            ' are left unchanged.
            While reader.Read()
                lCustomerID.Text = reader("SettingName").ToString()
                lCustomerIDDescr.Text = reader("SettingDescription").ToString()
                txtCustomerID.Text = reader("SettingValue").ToString()
            End While
            ' Only one reader can be open on a connection, so each reader is closed before the
            ' next ExecuteReader.
            reader.Close()

            'Rate
            reader = cmd_selRate.ExecuteReader()
            While reader.Read()
                lRate.Text = reader("SettingName").ToString()
                lRateDescr.Text = reader("SettingDescription").ToString()
                txtRate.Text = reader("SettingValue").ToString()
            End While
            reader.Close()

            'ReturnURL
            reader = cmd_selReturnURL.ExecuteReader()
            While reader.Read()
                lReturnURL.Text = reader("SettingName").ToString()
                lReturnURLDescr.Text = reader("SettingDescription").ToString()
                txtReturnURL.Text = reader("SettingValue").ToString()
            End While
            reader.Close()
        Catch ex As Exception
            ' Controls filled before the failure keep their values, and the page still renders.
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            conn.Close()
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_PaymentMethods_PaymentModule, Resources.Resource.Admin_PaymentMethods_eWAY_Header)
        ' Data is loaded only on the first request, so a postback keeps what the user typed
        ' instead of reloading the database values over it.
        If Not IsPostBack Then
            LoadFormData()
        End If
    End Sub

    ''' <summary>
    ''' Only checks that each field is present. Any non-empty text passes, including " " or a
    ''' non-numeric rate.
    ''' </summary>
    Private Function ValidateFormData() As Boolean
        Dim _r As Boolean = True

        If String.IsNullOrEmpty(txtCustomerID.Text) Then
            _r = False
        End If

        If String.IsNullOrEmpty(txtRate.Text) Then
            _r = False
        End If

        If String.IsNullOrEmpty(txtReturnURL.Text) Then
            _r = False
        End If

        Return _r
    End Function

    ''' <summary>
    ''' Used for both failure and success messages. A Label writes its text as markup, so the
    ''' leading &lt;br/&gt; starts the message on a new line.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" + messageText
    End Sub

    ''' <summary>
    ''' Returns True unless an exception is raised anywhere in the writes or in the master-page
    ''' refresh.
    ''' </summary>
    Private Function SaveFormData() As Boolean
        Dim _r As Boolean

        Dim conn As New SqlConnection(Connection.GetConnectionString())

        Dim cmd_UpdateCustomerID As SqlCommand
        Dim cmd_UpdateRate As SqlCommand
        Dim cmd_UpdateReturnURL As SqlCommand
        Dim str_sel As String = ""

        Dim cmdGetModuleEnableState As SqlCommand
        Dim cmdGetModuleIDByModuleStringID As SqlCommand

        Dim ModuleDBKey As String
        Dim ModuleID As String = ""
        _r = True

        ModuleDBKey = eWAY_PaymentModule.ModuleDBKey

        Try
            cmdGetModuleIDByModuleStringID = New SqlCommand
            With cmdGetModuleIDByModuleStringID
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
            End With

            ' Despite its name, this command updates the enabled flag from the checkbox. Its
            ' @ModuleID is added at 221.
            cmdGetModuleEnableState = New SqlCommand
            With cmdGetModuleEnableState
                .Connection = conn
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
            End With

            str_sel = "customer_id"
            cmd_UpdateCustomerID = New SqlCommand
            With cmd_UpdateCustomerID
                .Connection = conn
                ' The update commands identify the module by @PaymentModuleID, which is added
                ' after the lookup, rather than by the string key used when loading.
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtCustomerID.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", str_sel)
            End With

            str_sel = "rate"
            cmd_UpdateRate = New SqlCommand
            With cmd_UpdateRate
                .Connection = conn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtRate.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", str_sel)
            End With

            str_sel = "return_url"
            cmd_UpdateReturnURL = New SqlCommand
            With cmd_UpdateReturnURL
                .Connection = conn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtReturnURL.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", str_sel)
            End With

            conn.Open()

            ' The ID must be resolved before any update can run. The four writes share no
            ' transaction, so a failure partway through leaves the earlier ones saved.
            ModuleID = cmdGetModuleIDByModuleStringID.ExecuteScalar.ToString()
            cmdGetModuleEnableState.Parameters.AddWithValue("@ModuleID", ModuleID)
            cmdGetModuleEnableState.ExecuteNonQuery()

            cmd_UpdateCustomerID.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            cmd_UpdateCustomerID.ExecuteNonQuery()

            cmd_UpdateRate.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            cmd_UpdateRate.ExecuteNonQuery()

            cmd_UpdateReturnURL.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            cmd_UpdateReturnURL.ExecuteNonQuery()

            ' Closing again in Finally has no effect on an already closed connection.
            conn.Close()

            ' Runs only after all four writes succeed. An exception here still makes the method
            ' return False.
            Master.LoadPaymentMethods()

        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, True)
            _r = False
        Finally
            conn.Close()
        End Try

        Return _r
    End Function

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' In demo mode, saving is blocked unless the session's isDebug is True. A missing session
        ' value compares equal to False, so it also blocks. And evaluates both sides.
        If Demo.isDemoEnabled() And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Return
        End If

        ' Validation failure returns before any database work.
        If Not ValidateFormData() Then
            msgErr(Resources.Resource.Admin_PaymentMethod_ValidationFail)
            Return
        End If
        ' A failed save shows no message; the exception is only logged by SaveFormData.
        If SaveFormData() Then
            msgErr(Resources.Resource.Admin_PaymentMethod_SaveSuccess)
        End If
    End Sub

End Class
