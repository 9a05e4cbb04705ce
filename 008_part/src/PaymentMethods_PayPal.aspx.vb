' Provides an admin page for editing the PayPal payment module's settings: whether it is enabled,
' the PayPal email ID, the payment success URL and a currency rate. On the first request,
' LoadFormData looks up the module's numeric ID from its string key and fills the checkbox, labels
' and text boxes from stored procedures. On Save, btnSave_Click checks demo mode, then
' ValidateFormData, then SaveFormData, which writes the enabled state and the three settings back
' under the same module ID. Both database methods report failures through msgErr and the error log
' rather than throwing.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports LanvoLin.Modules.Payment


Partial Class Admin_PaymentMethods_PayPal
    Inherits Page

    ''' <summary>
    ''' ASP.NET calls this early in the page lifecycle, before controls are built, so the resource
    ''' strings used for the title and messages resolve under the culture set here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

#Region " Private Declarations "
    ''' <summary>
    ''' Both branches hide the label; only Clean = True also empties its text, so a later call to
    ''' the String overload replaces it anyway.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The same label carries errors, validation messages and the save-success message; the leading
    ''' line break separates it from the content above.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" + messageText
    End Sub
    Private Function isDemoMode() As Boolean
        ' Saving is blocked only when demo mode is on and the session's debug flag compares equal
        ' to False.
        isDemoMode = LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False
    End Function
#End Region

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_PaymentMethods_PaymentModule, Resources.Resource.Admin_PaymentMethods_PayPal_Header)
        ' Loading only on the first request keeps the user's edits in the text boxes on postback,
        ' so btnSave_Click reads the submitted values rather than the stored ones.
        If (Not Page.IsPostBack) Then
            LoadFormData()
        End If
    End Sub

#Region " Methods "
    Private Sub LoadFormData()
        Dim DBConnection As New SqlConnection
        Dim DBCommand As SqlCommand
        Dim DBCommand_GetModuleID As SqlCommand
        Dim DBCommand_GetModuleEnabledState As SqlCommand
        Dim DBDataReader As SqlDataReader

        Dim moduleID As String = ""
        Dim moduleStringID As String = PayPal_PaymentModule.ModuleDBKey
        Dim paymentStringSettingID As String = ""

        ' All commands are built first and run on one connection opened once; their order matters
        ' because every later command needs the module ID returned by the first.
        Try
            DBConnection.ConnectionString = Connection.GetConnectionString()

            DBCommand_GetModuleID = New SqlCommand
            With DBCommand_GetModuleID
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringID)
            End With

            ' The @ModuleID parameter is added only after the ID lookup runs, further down.
            DBCommand_GetModuleEnabledState = New SqlCommand
            With DBCommand_GetModuleEnabledState
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
            End With

            'paypal_email_id
            paymentStringSettingID = "paypal_email_id"
            DBCommand = New SqlCommand
            With DBCommand
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", paymentStringSettingID)
            End With

            'payment_success_url
            paymentStringSettingID = "payment_success_url"
            Dim DBCommand_paypalSuccessURL As New SqlCommand
            With DBCommand_paypalSuccessURL
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", paymentStringSettingID)
            End With

            'payment_cur_rate
            paymentStringSettingID = "payment_cur_rate"
            Dim DBCommand_paypalCurrencyRate As New SqlCommand
            With DBCommand_paypalCurrencyRate
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", paymentStringSettingID)
            End With

            DBConnection.Open()

            ' If the lookup returns no row, ExecuteScalar yields Nothing and ToString throws,
            ' which sends control to the Catch block with the form left partly filled.
            moduleID = DBCommand_GetModuleID.ExecuteScalar.ToString
            DBCommand_GetModuleEnabledState.Parameters.AddWithValue("@ModuleID", moduleID)
            ' The scalar is converted through its string form; a value that CBool cannot read
            ' throws and is reported by the Catch block.
            chkModuleEnabled.Checked = CBool(DBCommand_GetModuleEnabledState.ExecuteScalar.ToString)

            'paypal_email_id
            DBDataReader = DBCommand.ExecuteReader
            ' Each reader is read to the end, so if several rows match, the last row's name,
            ' description and value are what the form shows; with no rows the controls keep their
            ' markup defaults.
            Do While DBDataReader.Read
                lblSettingName_paypal_email_id.Text = DBDataReader("SettingName").ToString
                lblSettingDescription_paypal_email_id.Text = DBDataReader("SettingDescription").ToString
                txtValue_paypal_email_id.Text = DBDataReader("SettingValue").ToString
            Loop
            ' A reader must be closed before the next command can run on the same connection.
            DBDataReader.Close()

            'payment_success_url
            DBDataReader = DBCommand_paypalSuccessURL.ExecuteReader
            Do While DBDataReader.Read
                lblSettingName_payment_success_url.Text = DBDataReader("SettingName").ToString
                lblSettingDescription_payment_success_url.Text = DBDataReader("SettingDescription").ToString
                txtValue_payment_success_url.Text = DBDataReader("SettingValue").ToString
            Loop
            DBDataReader.Close()

            'payment_cur_rate
            DBDataReader = DBCommand_paypalCurrencyRate.ExecuteReader
            Do While DBDataReader.Read
                lblSettingName_payment_cur_rate.Text = DBDataReader("SettingName").ToString
                lblSettingDescription_payment_cur_rate.Text = DBDataReader("SettingDescription").ToString
                txtValue_payment_cur_rate.Text = DBDataReader("SettingValue").ToString
            Loop
            DBDataReader.Close()

            DBConnection.Close()

        Catch ex As Exception
            msgErr(ex.Message + " at LoadFormData")
            ' The message is shown on the page and logged; the Finally block still closes the
            ' connection, and closing an already-closed connection has no effect.
            LanvoLin.Core.Debug.LogError(ex, "LoadFormData")
        Finally
            'close connection to DB
            DBConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only if every update ran; on any exception it returns False after showing the
    ''' error, so the caller shows no success message.
    ''' </summary>
    Private Function SaveFormData() As Boolean
        Dim DBConnection As New SqlConnection
        Dim DBCommand As SqlCommand
        Dim DBCommand_GetModuleID As SqlCommand
        Dim DBCommand_SetModuleEnabledState As SqlCommand

        Dim moduleID As String = ""
        Dim isSuccess As Boolean = True
        Dim moduleStringID As String
        Dim paymentStringSettingID As String = ""

        moduleStringID = PayPal_PaymentModule.ModuleDBKey

        Try
            DBConnection.ConnectionString = Connection.GetConnectionString()

            DBCommand_GetModuleID = New SqlCommand
            With DBCommand_GetModuleID
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringID)
            End With

            DBCommand_SetModuleEnabledState = New SqlCommand
            With DBCommand_SetModuleEnabledState
                .Connection = DBConnection
                ' Only the enabled flag is set here; the module ID is added after the lookup runs.
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
            End With

            'paypal_email_id
            paymentStringSettingID = "paypal_email_id"
            ' The update commands identify the module by @PaymentModuleID rather than the string
            ' key, so each gets that parameter once moduleID is known.
            DBCommand = New SqlCommand
            With DBCommand
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtValue_paypal_email_id.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", paymentStringSettingID)
            End With

            'payment_success_url
            paymentStringSettingID = "payment_success_url"
            Dim DBCommand_paypalSuccessURL As New SqlCommand
            With DBCommand_paypalSuccessURL
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtValue_payment_success_url.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", paymentStringSettingID)
            End With

            'payment_cur_rate
            paymentStringSettingID = "payment_cur_rate"
            Dim DBCommand_paypalRateOfExchange As New SqlCommand
            With DBCommand_paypalRateOfExchange
                .Connection = DBConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtValue_payment_cur_rate.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", paymentStringSettingID)
            End With

            DBConnection.Open()

            moduleID = DBCommand_GetModuleID.ExecuteScalar.ToString
            DBCommand_SetModuleEnabledState.Parameters.AddWithValue("@ModuleID", moduleID)
            ' The enabled state is written before the settings, and the four updates run as
            ' separate statements, so an exception partway leaves the earlier updates applied.
            DBCommand_SetModuleEnabledState.ExecuteNonQuery()

            DBCommand.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            DBCommand.ExecuteNonQuery()

            DBCommand_paypalSuccessURL.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            DBCommand_paypalSuccessURL.ExecuteNonQuery()

            DBCommand_paypalRateOfExchange.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            DBCommand_paypalRateOfExchange.ExecuteNonQuery()

            DBConnection.Close()

            ' Runs only after every update succeeds, so the master page's payment-method list
            ' reflects the saved state.
            Master.LoadPaymentMethods()
        Catch ex As Exception
            isSuccess = False
            msgErr(ex.Message + " at SaveFormData")
            LanvoLin.Core.Debug.LogError(ex, "SaveFormData")
        Finally
            'close connection to DB
            DBConnection.Close()
        End Try
        Return isSuccess
    End Function

    ''' <summary>
    ''' Checks only that each of the three text boxes is non-empty; format and content are not
    ''' checked, so a value of only spaces passes.
    ''' </summary>
    Private Function ValidateFormData() As Boolean
        Dim isValid As Boolean = True
        If String.IsNullOrEmpty(txtValue_payment_cur_rate.Text) Then isValid = False
        If String.IsNullOrEmpty(txtValue_payment_success_url.Text) Then isValid = False
        If String.IsNullOrEmpty(txtValue_paypal_email_id.Text) Then isValid = False
        Return isValid
    End Function
#End Region

#Region " Button Handlers "
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' Demo mode wins over everything else: the form is neither validated nor saved.
        If isDemoMode() Then
            msgErr(Resources.Resource.Admin_PaymentMethods_FuncNotAvailable)
        Else
            If Not ValidateFormData() Then
                msgErr(Resources.Resource.Admin_PaymentMethods_PayPal_ValidationFail)
            Else
                ' On failure SaveFormData has already put the error text in the label, so only the
                ' success case sets a message here.
                If SaveFormData() Then
                    msgErr(Resources.Resource.Admin_PaymentMethods_PayPal_SaveSuccess)
                End If
            End If
        End If
    End Sub
#End Region

End Class
