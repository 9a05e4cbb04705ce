' Loads and saves the settings of one payment module on an admin page. The module is found by the
' key in Bill3_PaymentModule.ModuleDBKey, and it has fourteen string-keyed settings plus an
' enabled flag. On the first request Page_Load calls LoadFormData, which resolves the key to a
' module ID through a stored procedure. It then fills a name label, a description label and a
' value control for each setting. A save click passes a demo-mode guard and ValidateFormData, then
' SaveFormData resolves the ID again and writes each control's value back through a single update
' procedure, so the database is the only state carried between requests.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Imports LanvoLin
Imports System.Data
Imports System.Data.SqlClient
Imports LanvoLin.Modules.Payment


Partial Class Admin_PaymentMethods_Bill3

    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET calls this override early in the page lifecycle, before Page_Load and the click
    ''' handler run, so the culture chosen by the shared helper is already in place when the title
    ''' and message resources are read.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Загрузка данных формы
    ''' </summary>
    Private Sub LoadFormData()

        ' One reader variable is reused for every setting query. Each reader is closed before the
        ' next ExecuteReader on the same connection, because a connection normally allows only one
        ' open reader at a time.
        Dim dr As SqlDataReader
        ' strModuleID receives the ID text from the lookup procedure. strInSQL is set to each
        ' setting key just before the command that uses it is built. AddWithValue takes the string
        ' it holds at that moment, so later reassignments leave earlier commands unchanged.
        Dim strModuleID As String = "", strInSQL As String = ""

        ' Every query below is keyed by this value, so all labels and values come from the same
        ' module's setting rows.
        Dim xke As String = Bill3_PaymentModule.ModuleDBKey

        ' A single connection is shared by all commands. It is opened once, after every command
        ' has been built, and the Finally block closes it on both success and failure.
        Dim connSqlF As New SqlConnection(Connection.GetConnectionString)
        Try

            ' получение ModuleID по Key
            Dim cmdGetModuleID As New SqlCommand
            ' задаем параметры объекта cmdGetModuleID
            With cmdGetModuleID
                .Connection = connSqlF
                ' This procedure returns a single value, the module ID. It is read with
                ' ExecuteScalar and passed as text to the enable-state query.
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
            End With

            ' состояние вкл/выкл
            Dim cmdGetModuleEnableState As New SqlCommand
            ' задаем параметры объекта cmdGetModuleEnableState
            With cmdGetModuleEnableState
                .Connection = connSqlF
                ' No @ModuleID parameter is added here, because its value exists only after
                ' cmdGetModuleID has run. It is appended just before ExecuteScalar further down.
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()

            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "company_name"
            ' Each setting gets its own command to the same procedure, differing only in
            ' @PaymentStringSettingID. The result is read through a reader whose SettingName,
            ' SettingDescription and SettingValue columns fill a matching label, description label
            ' and input.
            Dim cmdGetModuleSettings_CompanyName As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_CompanyName
            With cmdGetModuleSettings_CompanyName
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                ' The key sent here must equal the key SaveFormData uses for the same control. For
                ' example, "company_name" both loads into and saves from txtCompanyName; if the
                ' two keys drift apart, a saved value won't be the one shown on the next load.
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "company_address"
            Dim cmdGetModuleSettings_CompanyAddr As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_CompanyAddr
            With cmdGetModuleSettings_CompanyAddr
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "phone"
            Dim cmdGetModuleSettings_CompanyPhone As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_CompanyPhone
            With cmdGetModuleSettings_CompanyPhone
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "kpp"
            Dim cmdGetModuleSettings_CompanyKPP As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_CompanyKPP
            With cmdGetModuleSettings_CompanyKPP
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                ' Commands are built in one order and read in another (KPP and INN are read before
                ' address and phone). The order doesn't affect results, because each command is
                ' independent and only shares the open connection.
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "inn"
            Dim cmdGetModuleSettings_CompanyINN As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_CompanyINN
            With cmdGetModuleSettings_CompanyINN
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "pay_bill"
            Dim cmdGetModuleSettings_PayBill As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_PayBill
            With cmdGetModuleSettings_PayBill
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "bank_name"
            Dim cmdGetModuleSettings_BankName As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_BankName
            With cmdGetModuleSettings_BankName
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "bik"
            Dim cmdGetModuleSettings_BankBik As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_BankBik
            With cmdGetModuleSettings_BankBik
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "nostro_account"
            Dim cmdGetModuleSettings_NostroAccount As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_NostroAccount
            With cmdGetModuleSettings_NostroAccount
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "rate"
            ' The "rate" value is loaded as plain text into txtRate. No numeric parsing happens on
            ' this page, so whatever text is stored is shown unchanged.
            Dim cmdGetModuleSettings_Rate As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_Rate
            With cmdGetModuleSettings_Rate
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "nds_rate"
            Dim cmdGetModuleSettings_NdsRate As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_NdsRate
            With cmdGetModuleSettings_NdsRate
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "is_nds_included"
            Dim cmdGetModuleSettings_IsNdsIncluded As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_IsNdsIncluded
            With cmdGetModuleSettings_IsNdsIncluded
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "rucovoditel_name"
            Dim cmdGetModuleSettings_RucovoditelName As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_RucovoditelName
            With cmdGetModuleSettings_RucovoditelName
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' инициализация переменной значением по-у И ЗАПРОС
            strInSQL = "buhgalter_name"
            Dim cmdGetModuleSettings_BuhgalterName As New SqlCommand
            ' задаем параметры объекта cmdGetModuleSettings_BuhgalterName
            With cmdGetModuleSettings_BuhgalterName
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' The connection opens only after every command is prepared, so it stays open just for
            ' the execution phase. From here on, any exception jumps to the Catch and skips every
            ' read after the failing one.
            connSqlF.Open()

            ' Получаем ModuleID
            strModuleID = cmdGetModuleID.ExecuteScalar.ToString()

            ' Получаем состояние вкл/выкл
            cmdGetModuleEnableState.Parameters.AddWithValue("@ModuleID", strModuleID)
            ' The module-ID lookup just above calls ToString on the ExecuteScalar result, so it
            ' throws when no row matches the key. The enabled state comes back as text and is
            ' turned into a checkbox value with CBool, so text such as "True" or "1" checks the
            ' box. Empty or non-Boolean text throws, and the Catch then leaves every setting
            ' control at its markup default.
            chkModuleEnabled.Checked = CBool(cmdGetModuleEnableState.ExecuteScalar.ToString())

            ' If the procedure returns no row, the loop body never runs and the three controls
            ' keep their markup text. If it returns several rows, the last one wins, because each
            ' pass overwrites the same controls.
            dr = cmdGetModuleSettings_CompanyName.ExecuteReader()
            While dr.Read()
                lCompanyName.Text = dr.Item("SettingName").ToString
                lCompanyNameDescr.Text = dr.Item("SettingDescription").ToString
                txtCompanyName.Text = dr.Item("SettingValue").ToString
            End While
            ' Closing here releases the connection for the next ExecuteReader. Leaving any reader
            ' open would make the following ExecuteReader throw and skip all later settings.
            dr.Close()

            dr = cmdGetModuleSettings_CompanyKPP.ExecuteReader()
            While dr.Read()
                lKPP.Text = dr.Item("SettingName").ToString
                lKPPDescr.Text = dr.Item("SettingDescription").ToString
                txtKPP.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_CompanyINN.ExecuteReader()
            While dr.Read()
                lINN.Text = dr.Item("SettingName").ToString
                lINNDescr.Text = dr.Item("SettingDescription").ToString
                txtINN.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_PayBill.ExecuteReader()
            While dr.Read()
                lPayBill.Text = dr.Item("SettingName").ToString
                lPayBillDescr.Text = dr.Item("SettingDescription").ToString
                txtPayBill.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_BankName.ExecuteReader()
            While dr.Read()
                lBankName.Text = dr.Item("SettingName").ToString
                lBankNameDescr.Text = dr.Item("SettingDescription").ToString
                txtBankName.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_BankBik.ExecuteReader()
            While dr.Read()
                lBIK.Text = dr.Item("SettingName").ToString
                lBIKDescr.Text = dr.Item("SettingDescription").ToString
                txtBIK.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_NostroAccount.ExecuteReader()
            While dr.Read()
                lNostroAccount.Text = dr.Item("SettingName").ToString
                lNostroAccountDescr.Text = dr.Item("SettingDescription").ToString
                txtNostroAccount.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_Rate.ExecuteReader()
            While dr.Read()
                lRate.Text = dr.Item("SettingName").ToString
                lRateDescr.Text = dr.Item("SettingDescription").ToString
                txtRate.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            ' Address and phone are read late, but they use commands built near the start, each
            ' with its own key captured when it was created.
            dr = cmdGetModuleSettings_CompanyAddr.ExecuteReader()
            While dr.Read()
                lAddress.Text = dr.Item("SettingName").ToString
                lAddressDescr.Text = dr.Item("SettingDescription").ToString
                txtAddress.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_CompanyPhone.ExecuteReader()
            While dr.Read()
                lPhone.Text = dr.Item("SettingName").ToString
                lPhoneDescr.Text = dr.Item("SettingDescription").ToString
                txtPhone.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_NdsRate.ExecuteReader()
            While dr.Read()
                lNDS.Text = dr.Item("SettingName").ToString
                lNDSDescr.Text = dr.Item("SettingDescription").ToString
                txtNDS.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            ' This setting feeds a checkbox instead of a text box, so its value goes through CBool
            ' rather than being shown as text.
            dr = cmdGetModuleSettings_IsNdsIncluded.ExecuteReader()
            While dr.Read()
                lIsNDSIncluded.Text = dr.Item("SettingName").ToString
                lIsNDSIncludedDescr.Text = dr.Item("SettingDescription").ToString
                ' Stored text that is neither a Boolean word nor a number makes CBool throw. The
                ' reads for the two name settings below then never run, and their controls keep
                ' their markup defaults.
                chbIsNDSIncludedDescr.Checked = CBool(dr.Item("SettingValue").ToString)
            End While
            dr.Close()

            dr = cmdGetModuleSettings_RucovoditelName.ExecuteReader()
            While dr.Read()
                lblRucovoditel.Text = dr.Item("SettingName").ToString
                lblRucovoditelDescription.Text = dr.Item("SettingDescription").ToString
                txtRucovoditel.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            dr = cmdGetModuleSettings_BuhgalterName.ExecuteReader()
            While dr.Read()
                lblBuhgalter.Text = dr.Item("SettingName").ToString
                lblBuhgalterDescription.Text = dr.Item("SettingDescription").ToString
                txtBuhgalter.Text = dr.Item("SettingValue").ToString
            End While
            dr.Close()

            ' This explicit close covers the success path. The Finally block closes again, which
            ' is harmless because Close on an already closed connection does nothing.
            connSqlF.Close()

        Catch ex As Exception

            ' Errors are logged, not shown to the admin. The page still renders with whatever
            ' controls were filled before the failure, and the rest keep their markup values.
            LanvoLin.Core.Debug.LogError(ex, True)

        Finally

            ' Runs after both success and failure, so the connection is released even when a query
            ' or a CBool conversion throws partway through.
            connSqlF.Close()

        End Try

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The title joins the shop name with two resource strings. For a shop named S and
        ' resources A and B, it reads "S - A B".
        Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_PaymentMethods_PaymentModule, Resources.Resource.Admin_PaymentMethods_Bill_Header)
        ' Loading only on the first request matters. On a postback the controls already hold the
        ' admin's edits from the posted form, and reloading here would overwrite them before
        ' btnSave_Click reads them.
        If Not IsPostBack Then
            LoadFormData()
        End If
    End Sub

    ''' <summary>
    ''' Сохранение введеных данных
    ''' </summary>
    Private Function SaveFormData() As Boolean

        ' strInSQL follows the same pattern as in LoadFormData: it is set to a setting key before
        ' each command, and AddWithValue captures its value at that moment.
        Dim strModuleID As String = "", strInSQL As String = ""
        ' Starts True and is set to False only in the Catch. The function therefore reports
        ' failure only when an exception occurred, not when a procedure updated zero rows.
        Dim blnResult As Boolean = True

        ' This is the same key LoadFormData uses, so values saved here land in the rows the form
        ' was loaded from.
        Dim xke As String = Bill3_PaymentModule.ModuleDBKey
        Dim connSqlF As New SqlConnection(Connection.GetConnectionString)

        Try

            ' получение ModuleID по Key
            Dim cmdGetModuleID As New SqlCommand
            ' задаем параметры объекта cmdGetModuleID
            With cmdGetModuleID
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", xke)
            End With

            ' состояние вкл/выкл
            Dim cmdUpdateModuleEnableState As New SqlCommand
            ' задаем параметры объекта cmdUpdateModuleEnableState
            With cmdUpdateModuleEnableState
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                ' As with the load side, @ModuleID is appended only after the ID lookup has run on
                ' the open connection.
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры
                .Parameters.Clear()
                ' The checkbox state is captured while the command is built. Control values don't
                ' change during the click handler, so building every command before opening the
                ' connection sends the submitted values.
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
            End With

            ' КОМПАНИЯ
            strInSQL = "company_name"
            ' Each update command carries the control's value and the setting key. The module's
            ' @PaymentModuleID is appended later, once the lookup has returned it. These keys must
            ' stay identical to those in LoadFormData.
            Dim cmdUpdateCompany_Company_Name As New SqlCommand
            ' задаем параметры объекта cmdUpdateCompany_Company_Name
            With cmdUpdateCompany_Company_Name
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtCompanyName.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' КОМПАНИЯ КПП
            strInSQL = "kpp"
            Dim cmdUpdateCompany_Company_KPP As New SqlCommand
            ' задаем параметры объекта cmdUpdateCompany_Company_KPP
            With cmdUpdateCompany_Company_KPP
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtKPP.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With


            ' КОМПАНИЯ ИНН
            strInSQL = "inn"
            Dim cmdUpdateCompany_Company_IIN As New SqlCommand
            ' задаем параметры объекта cmdUpdateCompany_Company_IIN
            With cmdUpdateCompany_Company_IIN
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtINN.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            strInSQL = "pay_bill"
            Dim cmdUpdateBank_PayBill As New SqlCommand
            ' задаем параметры объекта cmdUpdateBank_PayBill
            With cmdUpdateBank_PayBill
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtPayBill.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' БАНК НАЗВАНИЕ
            strInSQL = "bank_name"
            Dim cmdUpdateBank_Name As New SqlCommand
            ' задаем параметры объекта cmdUpdateBank_Name
            With cmdUpdateBank_Name
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtBankName.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' БАНК БИК
            strInSQL = "bik"
            Dim cmdUpdateBank_BIK As New SqlCommand
            ' задаем параметры объекта cmdUpdateBank_BIK
            With cmdUpdateBank_BIK
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtBIK.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' БАНК НОСТРО СЧЕТ
            strInSQL = "nostro_account"
            Dim cmdUpdateBank_Account As New SqlCommand
            ' задаем параметры объекта cmdUpdateBank_Account
            With cmdUpdateBank_Account
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtNostroAccount.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' СУММА
            strInSQL = "rate"
            Dim cmdUpdateBank_Rate As New SqlCommand
            ' задаем параметры объекта cmdUpdateBank_Rate
            With cmdUpdateBank_Rate
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                ' The rate text is saved as typed, with no parsing. ValidateFormData doesn't
                ' require it, so an empty string can be stored.
                .Parameters.AddWithValue("@SettingValue", txtRate.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' КОМПАНИЯ АДРЕС
            strInSQL = "company_address"
            Dim cmdUpdateCompany_Company_Address As New SqlCommand
            ' задаем параметры объекта cmdUpdateCompany_Company_Address
            With cmdUpdateCompany_Company_Address
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtAddress.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' КОМПАНИЯ ТЕЛЕФОН
            strInSQL = "phone"
            Dim cmdUpdateCompany_Company_Phone As New SqlCommand
            ' задаем параметры объекта cmdUpdateCompany_Company_Phone
            With cmdUpdateCompany_Company_Phone
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtPhone.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' Ставка НДС
            strInSQL = "nds_rate"
            Dim cmdUpdateCompany_Company_NdsRate As New SqlCommand
            ' задаем параметры объекта cmdUpdateCompany_Company_NdsRate
            With cmdUpdateCompany_Company_NdsRate
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtNDS.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' Ставка НДС включена в цену
            strInSQL = "is_nds_included"
            Dim cmdUpdateCompany_Company_chbIsNDSIncludedDescr As New SqlCommand
            ' задаем параметры объекта cmdUpdateCompany_Company_chbIsNDSIncludedDescr
            With cmdUpdateCompany_Company_chbIsNDSIncludedDescr
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                ' This one passes a Boolean instead of text. LoadFormData reads it back through
                ' ToString and CBool, so the stored form must convert back to a Boolean, or the
                ' next load stops at this setting.
                .Parameters.AddWithValue("@SettingValue", chbIsNDSIncludedDescr.Checked)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' Директор
            strInSQL = "rucovoditel_name"
            Dim cmdUpdateBank_RucovoditelName As New SqlCommand
            ' задаем параметры объекта cmdUpdateBank_RucovoditelName
            With cmdUpdateBank_RucovoditelName
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                ' The two name fields are not checked by ValidateFormData, so blank text boxes are
                ' saved as empty values.
                .Parameters.AddWithValue("@SettingValue", txtRucovoditel.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' Бухгалтер
            strInSQL = "buhgalter_name"
            Dim cmdUpdateBank_BuhgalterName As New SqlCommand
            ' задаем параметры объекта cmdUpdateBank_BuhgalterName
            With cmdUpdateBank_BuhgalterName
                .Connection = connSqlF
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure

                ' добавим параметры с значениями, собранными из формы
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtBuhgalter.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strInSQL)
            End With

            ' открываем соединение
            connSqlF.Open()

            ' Получаем ModuleID
            strModuleID = cmdGetModuleID.ExecuteScalar.ToString()

            ' Обновляем состояние вкл/выкл - у-ду id модуля polozhil
            cmdUpdateModuleEnableState.Parameters.AddWithValue("@ModuleID", strModuleID)
            ' The enabled flag is written first. The updates below are separate calls with no
            ' shared transaction, so if one throws, the earlier ones stay written and the later
            ' ones are skipped.
            cmdUpdateModuleEnableState.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateCompany_Company_Name.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            ' Every setting update follows the same two steps: append the module ID captured
            ' above, then run the procedure. The ID is passed as the text returned by the lookup.
            cmdUpdateCompany_Company_Name.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateCompany_Company_KPP.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateCompany_Company_KPP.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateCompany_Company_IIN.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateCompany_Company_IIN.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateBank_PayBill.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateBank_PayBill.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateBank_Name.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateBank_Name.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateBank_BIK.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateBank_BIK.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateBank_Account.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateBank_Account.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateBank_Rate.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateBank_Rate.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateCompany_Company_Address.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateCompany_Company_Address.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateCompany_Company_Phone.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateCompany_Company_Phone.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateCompany_Company_NdsRate.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateCompany_Company_NdsRate.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateCompany_Company_chbIsNDSIncludedDescr.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            ' This write stores the Boolean from the checkbox under "is_nds_included", the same
            ' key the load side turns back into the checkbox state.
            cmdUpdateCompany_Company_chbIsNDSIncludedDescr.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateBank_RucovoditelName.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            cmdUpdateBank_RucovoditelName.ExecuteNonQuery()

            ' обновляем значение - ду параметр ID модуля передал
            cmdUpdateBank_BuhgalterName.Parameters.AddWithValue("@PaymentModuleID", strModuleID)
            ' After this last update, the connection is closed and the master page's payment list
            ' is refreshed. Both steps are skipped if any update threw, because the exception
            ' jumps straight to the Catch.
            cmdUpdateBank_BuhgalterName.ExecuteNonQuery()

            ' закрываем соединение
            connSqlF.Close()

            ' обновляем список платежек
            Master.LoadPaymentMethods()

        Catch ex As Exception

            ' The failure is logged and reported to the caller as False. btnSave_Click then shows
            ' no message, so a failed save is visible only in the log.
            LanvoLin.Core.Debug.LogError(ex, True)
            blnResult = False

        Finally

            ' Releases the connection whether the updates finished or stopped partway.
            connSqlF.Close()

        End Try

        ' True only if the ID lookup, every update and the master refresh all completed without an
        ' exception.
        Return blnResult

    End Function

    ''' <summary>
    ''' Проверка корректности данных на форме
    ''' </summary>
    Private Function ValidateFormData() As Boolean

        ' Each check only clears the flag and never returns early, so every check runs and the
        ' result is False if any listed field is empty. Ten text boxes are required; the rate and
        ' the two name fields may be blank.
        Dim blnResult As Boolean = True

        ' String.IsNullOrEmpty accepts whitespace, so a field holding only spaces counts as filled
        ' and is saved as spaces.
        If String.IsNullOrEmpty(txtBankName.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtBIK.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtCompanyName.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtNDS.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtINN.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtKPP.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtNostroAccount.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtPayBill.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtAddress.Text) Then
            blnResult = False
        End If
        If String.IsNullOrEmpty(txtPhone.Text) Then
            blnResult = False
        End If

        ' True means only that the ten required fields are non-empty. No format, length or numeric
        ' checks happen before saving.
        Return blnResult

    End Function

    ''' <summary>
    ''' Used for failure and success messages alike, so a label named for errors also shows the
    ''' save-success text.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)

        lblError.Visible = True
        ' Label text is written to the page as markup, so the leading <br/> puts a line break
        ' before the message, and any markup inside messageText is rendered as well.
        lblError.Text = "<br/>" + messageText

    End Sub

    ''' <summary>
    ''' The checks run in order (demo guard, validation, then save), and each earlier check exits
    ''' before anything is written to the database.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' And evaluates both sides (unlike AndAlso), so the session value is read even when demo
        ' mode is off. Saving is blocked only when demo mode is on and the session's isDebug value
        ' compares equal to False.
        If (Demo.isDemoEnabled And Session("isDebug") = False) Then
            msgErr(Resources.Resource.Admin_PaymentMethods_FuncNotAvailable)
            Return
        End If

        ' On a validation failure a message is shown and no database call is made, so none of the
        ' stored settings change.
        If Not ValidateFormData() Then
            msgErr(Resources.Resource.Admin_PaymentMethod_ValidationFail)
            Exit Sub
        End If

        ' The success message appears only when SaveFormData returns True. On failure nothing is
        ' written to lblError here, and the error goes only to the log.
        If SaveFormData() Then
            msgErr(Resources.Resource.Admin_PaymentMethod_SaveSuccess)
        End If

    End Sub

End Class
