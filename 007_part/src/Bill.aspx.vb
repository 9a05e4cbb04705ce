' Admin page for a bill payment module that reads and writes its enabled flag and eight text
' settings, each stored under a string key such as "kpp" or "rate". On the first request,
' LoadFormData looks up the module's ID from the module key, reads the enabled state, then runs
' one settings query per key and fills a label, a description label and a textbox for each. On
' Save, btnSave_Click runs three checks in turn: the demo-mode guard, then ValidateFormData, then
' SaveFormData. SaveFormData looks up the same ID and writes the flag and every textbox back. Both
' methods build all their commands first, then open one connection and run the commands strictly
' one after another. Failures are logged and not rethrown.
Imports System.Data
Imports System.Data.SqlClient
Imports LanvoLin
Imports LanvoLin.Core
Imports LanvoLin.Modules
Imports LanvoLin.Modules.Payment
Imports Resources

Partial Class Admin_PaymentMethods_Bill
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs early in the page lifecycle, before controls are created, so the resource strings used
    ''' later in Page_Load and in the button handler resolve in the culture chosen by the shared
    ''' helper.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Fills the form from the database, and Page_Load calls it only on the first request. Commands
    ''' are prepared before the connection opens; after that, each reader is opened, drained and
    ''' closed before the next one starts. This order matters because a plain SqlConnection allows
    ''' only one open reader at a time. Any exception ends the method early, leaving the controls
    ''' that were not yet filled at their markup defaults.
    ''' </summary>
    Private Sub LoadFormData()
        Dim sqlCn As New SqlConnection(Connection.GetConnectionString())
        Dim sqlCmdModuleSettings As SqlCommand

        Dim sqlCmdModuleEnableState As SqlCommand
        Dim sqlCmdGetModuleID As SqlCommand
        Dim sqlCmdGetModulePaymentMethodSettingID As SqlCommand
        Dim SettingReader As SqlDataReader
        Dim moduleID As String = ""
        ' This key is the only link to the module's rows, and SaveFormData uses the same value.
        ' Changing it in one method but not the other would load one module and save another.
        Dim g_ModuleStringID As String = Bill_PaymentModule.ModuleDBKey 'bill - для результатов поиска вставить так

        Try

            'получаем ID платежной системы
            sqlCmdGetModuleID = New SqlCommand
            With sqlCmdGetModuleID
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
            End With

            'поучаем состояние платежной системы: включена/выключена
            sqlCmdModuleEnableState = New SqlCommand
            With sqlCmdModuleEnableState
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                ' The @ModuleID parameter is left off here on purpose; it is appended after the ID
                ' query has run, so this command must not execute before that.
                .Parameters.Clear()
            End With

            'получаем настройки платежной системы

            'название компании
            Dim stringSettingID As String = "company_name"
            ' All eight setting commands call the same procedure and differ only in
            ' @PaymentStringSettingID. AddWithValue stores the current string, so later
            ' reassigning stringSettingID does not change parameters that were already added.
            sqlCmdModuleSettings = New SqlCommand
            With sqlCmdModuleSettings
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", stringSettingID)
            End With

            'кпп
            stringSettingID = "kpp"
            sqlCmdGetModulePaymentMethodSettingID = New SqlCommand
            With sqlCmdGetModulePaymentMethodSettingID
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", stringSettingID)
            End With
            'инн
            stringSettingID = "inn"
            Dim sqlCmdSetting3 As New SqlCommand
            With sqlCmdSetting3
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", stringSettingID)
            End With
            'Оплатить счет
            stringSettingID = "pay_bill"
            Dim sqlCmdSetting4 As New SqlCommand
            With sqlCmdSetting4
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", stringSettingID)
            End With

            'банк
            stringSettingID = "bank_name"
            Dim sqlCmdSetting5 As New SqlCommand
            With sqlCmdSetting5
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", stringSettingID)
            End With

            'БИК 
            stringSettingID = "bik"
            Dim sqlCmdSetting6 As New SqlCommand
            With sqlCmdSetting6
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", stringSettingID)
            End With
            'Nostro-счет
            stringSettingID = "nostro_account"
            Dim sqlCmdSetting7 As New SqlCommand
            With sqlCmdSetting7
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", stringSettingID)
            End With


            'Курс валюты
            stringSettingID = "rate"
            Dim sqlCmdSetting8 As New SqlCommand
            With sqlCmdSetting8
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", stringSettingID)
            End With

            ' The connection opens only after every command has been set up, and all commands
            ' share it.
            sqlCn.Open()

            ' ExecuteScalar returns the first column of the first row. If the key matches no
            ' module, it returns Nothing, ToString then throws, and the Catch block leaves the
            ' form unfilled.
            moduleID = sqlCmdGetModuleID.ExecuteScalar.ToString

            sqlCmdModuleEnableState.Parameters.AddWithValue("@ModuleID", moduleID)
            ' CBool accepts "True"/"False" text and numeric text, where a nonzero value means
            ' True. Any other text throws InvalidCastException, which is logged, and the remaining
            ' settings are then not loaded.
            Me.chkModuleEnabled.Checked = CBool(sqlCmdModuleEnableState.ExecuteScalar.ToString)

            'company_name
            SettingReader = sqlCmdModuleSettings.ExecuteReader()

            ' A key with no row leaves the three controls untouched. If the key returns several
            ' rows, the last row wins because each pass overwrites the previous values.
            Do While SettingReader.Read()
                Me.lCompanyName.Text = SettingReader("SettingName").ToString
                Me.lCompanyNameDescr.Text = SettingReader("SettingDescription").ToString
                Me.txtCompanyName.Text = SettingReader("SettingValue").ToString
            Loop
            ' The reader has to be closed before the next ExecuteReader on the same connection, or
            ' that next call fails.
            SettingReader.Close()

            'kpp
            SettingReader = sqlCmdGetModulePaymentMethodSettingID.ExecuteReader()

            Do While SettingReader.Read()
                Me.lKPP.Text = SettingReader("SettingName").ToString
                Me.lKPPDescr.Text = SettingReader("SettingDescription").ToString
                Me.txtKPP.Text = SettingReader("SettingValue").ToString
            Loop
            SettingReader.Close()
            'инн


            SettingReader = sqlCmdSetting3.ExecuteReader()

            Do While SettingReader.Read()
                Me.lINN.Text = SettingReader("SettingName").ToString
                Me.lINNDescr.Text = SettingReader("SettingDescription").ToString
                Me.txtINN.Text = SettingReader("SettingValue").ToString
            Loop
            SettingReader.Close()
            'Оплатить счет
            SettingReader = sqlCmdSetting4.ExecuteReader()

            Do While SettingReader.Read()
                Me.lPayBill.Text = SettingReader("SettingName").ToString
                Me.lPayBillDescr.Text = SettingReader("SettingDescription").ToString
                Me.txtPayBill.Text = SettingReader("SettingValue").ToString
            Loop
            SettingReader.Close()
            'банк 
            SettingReader = sqlCmdSetting5.ExecuteReader()

            Do While SettingReader.Read()
                Me.lBankName.Text = SettingReader("SettingName").ToString
                Me.lBankNameDescr.Text = SettingReader("SettingDescription").ToString
                Me.txtBankName.Text = SettingReader("SettingValue").ToString
            Loop
            SettingReader.Close()
            'БИК 
            SettingReader = sqlCmdSetting6.ExecuteReader()

            Do While SettingReader.Read()
                Me.lBIK.Text = SettingReader("SettingName").ToString
                Me.lBIKDescr.Text = SettingReader("SettingDescription").ToString
                Me.txtBIK.Text = SettingReader("SettingValue").ToString
            Loop
            SettingReader.Close()
            'Nostro-счет 
            SettingReader = sqlCmdSetting7.ExecuteReader()

            Do While SettingReader.Read()
                Me.lNostroAccount.Text = SettingReader("SettingName").ToString
                Me.lNostroAccountDescr.Text = SettingReader("SettingDescription").ToString
                Me.txtNostroAccount.Text = SettingReader("SettingValue").ToString
            Loop
            SettingReader.Close()


            'Курс валюты
            SettingReader = sqlCmdSetting8.ExecuteReader()

            Do While SettingReader.Read()
                Me.lRate.Text = SettingReader("SettingName").ToString
                Me.lRateDescr.Text = SettingReader("SettingDescription").ToString
                Me.txtRate.Text = SettingReader("SettingValue").ToString
            Loop
            SettingReader.Close()
            ' Closes the connection on the success path. Finally closes it again, and calling
            ' Close on a connection that is already closed does no harm.
            sqlCn.Close()
        Catch ex As Exception
            ' The exception is logged and swallowed, so the page still renders, showing whatever
            ' was filled before the failure.
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            sqlCn.Close()
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The title is rebuilt on every request, postbacks included, from the shop name and two
        ' resource strings.
        Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName(), [Resource].Admin_PaymentMethods_PaymentModule, [Resource].Admin_PaymentMethods_Bill_Header)

        ' On a postback the textboxes hold the admin's edits. The Load event fires before the
        ' button's Click event, so reloading here would overwrite those edits before SaveFormData
        ' reads them.
        If Not IsPostBack Then
            Me.LoadFormData()
        End If

    End Sub

    ''' <summary>
    ''' Writes the form back and returns False only when an exception is caught. The updates run one
    ''' by one without a transaction, so a failure partway through keeps the earlier writes and
    ''' skips the rest.
    ''' </summary>
    Private Function SaveFormData() As Boolean
        Dim sqlCn As New SqlConnection(Connection.GetConnectionString())
        Dim sqlCmdUpdateModuleEnableState As SqlCommand
        Dim sqlCmdGetModuleID As SqlCommand
        Dim RegistrationStringSettingID As String = ""
        Dim moduleID As String = ""
        Dim allResults As Boolean = True
        ' Must match the key used in LoadFormData so the saved values reload on the next visit.
        Dim g_ModuleStringID As String = Bill_PaymentModule.ModuleDBKey 'bill - для результатов поиска вставить так

        Try

            'get module id
            sqlCmdGetModuleID = New SqlCommand
            With sqlCmdGetModuleID
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", g_ModuleStringID)
            End With

            'Save Module setting enable state
            sqlCmdUpdateModuleEnableState = New SqlCommand
            With sqlCmdUpdateModuleEnableState
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' The checkbox state is captured here, while @ModuleID is appended only after the
                ' ID query has run.
                .Parameters.AddWithValue("@Enabled", Me.chkModuleEnabled.Checked)
            End With

            'Update module settings

            'название компании
            RegistrationStringSettingID = "company_name"
            ' Each update command receives its value and setting key now. @PaymentModuleID is
            ' appended after connecting, so the key plus the module ID identify the row to change.
            Dim sqlCmdSetting As New SqlCommand
            With sqlCmdSetting
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", Me.txtCompanyName.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", RegistrationStringSettingID)
            End With


            'кпп
            RegistrationStringSettingID = "kpp"
            Dim sqlCmdSetting2 As New SqlCommand
            With sqlCmdSetting2
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", Me.txtKPP.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", RegistrationStringSettingID)
            End With

            'инн 
            RegistrationStringSettingID = "inn"
            Dim sqlCmdSetting3 As New SqlCommand
            With sqlCmdSetting3
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", Me.txtINN.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", RegistrationStringSettingID)
            End With

            'Оплатить счет
            RegistrationStringSettingID = "pay_bill"
            Dim sqlCmdSetting4 As New SqlCommand
            With sqlCmdSetting4
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", Me.txtPayBill.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", RegistrationStringSettingID)
            End With

            'Банк 
            RegistrationStringSettingID = "bank_name"
            Dim sqlCmdSetting5 As New SqlCommand
            With sqlCmdSetting5
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", Me.txtBankName.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", RegistrationStringSettingID)
            End With

            'БИК 
            RegistrationStringSettingID = "bik"
            Dim sqlCmdSetting6 As New SqlCommand
            With sqlCmdSetting6
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", Me.txtBIK.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", RegistrationStringSettingID)
            End With

            'Nostro-счет
            RegistrationStringSettingID = "nostro_account"
            Dim sqlCmdSetting7 As New SqlCommand
            With sqlCmdSetting7
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", Me.txtNostroAccount.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", RegistrationStringSettingID)
            End With


            'Курс валюты
            RegistrationStringSettingID = "rate"
            Dim sqlCmdSetting8 As New SqlCommand
            With sqlCmdSetting8
                .Connection = sqlCn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", Me.txtRate.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", RegistrationStringSettingID)
            End With
            ' One connection serves the ID lookup and all nine writes in the order they are listed
            ' below.
            sqlCn.Open()
            ' A missing module gives Nothing here, so ToString throws. In that case nothing is
            ' written and the method returns False.
            moduleID = sqlCmdGetModuleID.ExecuteScalar().ToString

            sqlCmdUpdateModuleEnableState.Parameters.AddWithValue("@ModuleID", moduleID)
            ' The enabled flag is written before any text setting. If a later update fails, the
            ' flag change stays in place.
            sqlCmdUpdateModuleEnableState.ExecuteNonQuery()

            'company_name parameter for update set command
            sqlCmdSetting.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            ' Each setting update runs only after its @PaymentModuleID parameter has been added on
            ' the line above; running it without that parameter leaves the procedure incomplete.
            sqlCmdSetting.ExecuteNonQuery()

            'kpp
            sqlCmdSetting2.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            sqlCmdSetting2.ExecuteNonQuery()

            'инн
            sqlCmdSetting3.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            sqlCmdSetting3.ExecuteNonQuery()
            'Оплатить счет
            sqlCmdSetting4.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            sqlCmdSetting4.ExecuteNonQuery()

            'Банк
            sqlCmdSetting5.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            sqlCmdSetting5.ExecuteNonQuery()

            'БИК
            sqlCmdSetting6.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            sqlCmdSetting6.ExecuteNonQuery()

            'Nostro-счет
            sqlCmdSetting7.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            sqlCmdSetting7.ExecuteNonQuery()


            'Курс валюты
            sqlCmdSetting8.Parameters.AddWithValue("@PaymentModuleID", moduleID)
            sqlCmdSetting8.ExecuteNonQuery()

            ' Closes the connection before the master page refresh. Finally closes it again, which
            ' does no harm.
            sqlCn.Close()
            ' Reached only when every write ran without an exception; any failure jumps straight
            ' to Catch and skips this refresh.
            Master.LoadPaymentMethods()

        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, True)
            ' This is the only place the result turns False, so a save that throws is the only way
            ' btnSave_Click ends without a message.
            allResults = False
        Finally
            sqlCn.Close()
        End Try

        Return allResults

    End Function

    ''' <summary>
    ''' Requires seven textboxes to be non-empty. Every check runs, and the caller learns only pass
    ''' or fail, not which field failed. The rate field is not checked, so an empty rate is saved as
    ''' empty text. IsNullOrEmpty accepts text made only of spaces.
    ''' </summary>
    Private Function ValidateFormData() As Boolean
        Dim allReqDataIsOk As Boolean = True

        If String.IsNullOrEmpty(txtBankName.Text) Then
            allReqDataIsOk = False
        End If
        If String.IsNullOrEmpty(txtBIK.Text) Then
            allReqDataIsOk = False
        End If
        If String.IsNullOrEmpty(txtCompanyName.Text) Then
            allReqDataIsOk = False
        End If
        If String.IsNullOrEmpty(txtINN.Text) Then
            allReqDataIsOk = False
        End If

        If String.IsNullOrEmpty(txtKPP.Text) Then
            allReqDataIsOk = False
        End If

        If String.IsNullOrEmpty(txtNostroAccount.Text) Then
            allReqDataIsOk = False
        End If

        If String.IsNullOrEmpty(txtPayBill.Text) Then
            allReqDataIsOk = False
        End If

        Return allReqDataIsOk
    End Function

    ''' <summary>
    ''' Used for both error and success text. The "&lt;br/&gt;" prefix works because a Label writes
    ''' its Text into the page without encoding it.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' The three checks run in order: demo guard, then validation, then save. The first check that
    ''' fails shows its message and stops, so invalid input never reaches the database.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click

        ' Saving is blocked while demo mode is on unless the session's isDebug entry is true. And
        ' does not short-circuit, so the session value is read even when demo mode is off.
        If Demo.isDemoEnabled And Session("isDebug") = False Then
            msgErr([Resource].Admin_PaymentMethods_FuncNotAvailable)
            Exit Sub
        End If

        ' Validation runs only after the demo guard has passed.
        If Not ValidateFormData() Then
            msgErr([Resource].Admin_PaymentMethod_ValidationFail)
            Exit Sub
        End If

        ' The success message is shown only when SaveFormData returns True. A failed save shows no
        ' message here; the error has already been logged inside SaveFormData.
        If Me.SaveFormData() Then
            msgErr([Resource].Admin_PaymentMethod_SaveSuccess)
        End If
    End Sub


End Class
