' Serves an admin page that reads and edits the payment module settings for Assist_PaymentModule,
' which are stored in the database and reached only through stored procedures. On the first
' request, Page_Load calls LoadFormData. It resolves the module's numeric ID from its string key,
' reads the enabled flag and seven named settings, and fills the labels, text boxes and check
' boxes. When Save is clicked, btnSave_Click checks demo mode and validates the input, then calls
' SaveFormData, which writes the same eight values back under the resolved module ID. Both methods
' build all their commands first, then open one connection and run the commands in order, because
' later commands need the ID returned by the first one.
Imports System.Data
Imports System.Data.SqlClient

Partial Class Admin_PaymentMethods_Assist
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET calls this override early in the page lifecycle, before controls are built and
    ''' before Load. The culture set here therefore applies to the resource strings used in
    ''' Page_Load and btnSave_Click.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Fills the form from the database. Each setting's name, description and value go into a
    ''' label, a description label and an input control. Any exception is logged and stops the
    ''' filling, so controls after the failing step keep their markup defaults.
    ''' </summary>
    Private Sub LoadFormData()
        Dim dataReader As SqlDataReader
        Dim sqlConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim moduleFirstKey As String = ""
        ' This string key identifies the module to the stored procedures. The numeric ID that the
        ' enable-state procedure needs is looked up from it at run time.
        Dim moduleStringKey As String = LanvoLin.Modules.Payment.Assist_PaymentModule.ModuleDBKey
        Dim moduleSettingKey As String = ""

        Try
            Dim sqlCommandToGetModuleFirstKey As New SqlCommand
            With sqlCommandToGetModuleFirstKey
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKey)
            End With

            Dim sqlCommandToGetEnableStateModule As New SqlCommand
            With sqlCommandToGetEnableStateModule
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
            End With

            moduleSettingKey = "shop_idp"
            Dim sqlCommandToGetModuleSettingsShopIDP As New SqlCommand
            With sqlCommandToGetModuleSettingsShopIDP
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "delay"
            Dim sqlCommandToGetModuleSettingsPreAuth As New SqlCommand
            With sqlCommandToGetModuleSettingsPreAuth
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "test_mode"
            Dim sqlCommandToGetModuleSettingsTestMode As New SqlCommand
            With sqlCommandToGetModuleSettingsTestMode
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "currency"
            Dim sqlCommandToGetModuleSettingsCurrency As New SqlCommand
            With sqlCommandToGetModuleSettingsCurrency
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "rate"
            Dim sqlCommandToGetModuleSettingsRate As New SqlCommand
            With sqlCommandToGetModuleSettingsRate
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "success_url"
            Dim sqlCommandToGetModuleSettingsSuccessURL As New SqlCommand
            With sqlCommandToGetModuleSettingsSuccessURL
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "failed_url"
            Dim sqlCommandToGetModuleSettingsFailedURL As New SqlCommand
            With sqlCommandToGetModuleSettingsFailedURL
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            ' The connection opens only after every command is prepared, and all queries below
            ' share it.
            sqlConnection.Open()

            ' If the procedure returns no row, ExecuteScalar returns Nothing and ToString throws.
            ' The Catch block then logs the error, and no control is filled.
            moduleFirstKey = sqlCommandToGetModuleFirstKey.ExecuteScalar().ToString()
            sqlCommandToGetEnableStateModule.Parameters.AddWithValue("@ModuleID", moduleFirstKey)
            ' CBool converts the returned text, such as "True" or "False". Text it cannot convert
            ' throws InvalidCastException, which skips all the settings below.
            chkModuleEnabled.Checked = CBool(sqlCommandToGetEnableStateModule.ExecuteScalar().ToString())

            ' Every setting block follows the same pattern. If there are no rows, the controls
            ' stay unchanged. If there are several rows, the last row's values win because the
            ' loop overwrites them.
            dataReader = sqlCommandToGetModuleSettingsShopIDP.ExecuteReader()
            While dataReader.Read
                lShopIDP.Text = dataReader("SettingName").ToString()
                lShopIDPDescr.Text = dataReader("SettingDescription").ToString()
                txtShopIDP.Text = dataReader("SettingValue").ToString()
            End While
            ' The reader must be closed before the next ExecuteReader on the same connection,
            ' because a connection allows only one open reader at a time unless multiple active
            ' result sets are enabled.
            dataReader.Close()

            dataReader = sqlCommandToGetModuleSettingsPreAuth.ExecuteReader()
            While dataReader.Read
                lPreAuth.Text = dataReader("SettingName").ToString()
                lPreAuthDescr.Text = dataReader("SettingDescription").ToString()
                ' The stored setting value is text and becomes a check box state through CBool.
                ' For example, "True" checks the box, and a value CBool cannot convert aborts the
                ' remaining reads.
                chkPreAuth.Checked = CBool(dataReader("SettingValue").ToString())
            End While
            dataReader.Close()

            dataReader = sqlCommandToGetModuleSettingsTestMode.ExecuteReader()
            While dataReader.Read
                lTestMode.Text = dataReader("SettingName").ToString()
                lTestModeDescr.Text = dataReader("SettingDescription").ToString()
                chkIsTest.Checked = CBool(dataReader("SettingValue").ToString())
            End While
            dataReader.Close()

            dataReader = sqlCommandToGetModuleSettingsCurrency.ExecuteReader()
            While dataReader.Read
                lCurrency.Text = dataReader("SettingName").ToString()
                lCurrencyDescr.Text = dataReader("SettingDescription").ToString()
                txtCurrency.Text = dataReader("SettingValue").ToString()
            End While
            dataReader.Close()

            dataReader = sqlCommandToGetModuleSettingsRate.ExecuteReader()
            While dataReader.Read
                lRate.Text = dataReader("SettingName").ToString()
                lRateDescr.Text = dataReader("SettingDescription").ToString()
                txtRate.Text = dataReader("SettingValue").ToString()
            End While
            dataReader.Close()

            dataReader = sqlCommandToGetModuleSettingsSuccessURL.ExecuteReader()
            While dataReader.Read
                lSuccessURL.Text = dataReader("SettingName").ToString()
                lSuccessURLDescr.Text = dataReader("SettingDescription").ToString()
                txtSuccessURL.Text = dataReader("SettingValue").ToString()
            End While
            dataReader.Close()

            dataReader = sqlCommandToGetModuleSettingsFailedURL.ExecuteReader()
            While dataReader.Read
                lFailedURL.Text = dataReader("SettingName").ToString()
                lFailedURLDescr.Text = dataReader("SettingDescription").ToString()
                txtFailedURL.Text = dataReader("SettingValue").ToString()
            End While
            dataReader.Close()

            ' The Finally block closes the connection again. Closing an already closed
            ' SqlConnection does nothing, so the double call is harmless.
            sqlConnection.Close()

        Catch ex As Exception
            ' Errors are logged and not shown on the page, so a failed load gives the admin no
            ' message.
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            sqlConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The title joins the shop name and two resource strings with spaces and a dash, in the form
    ''' "Shop - PaymentModule Header".
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_PaymentMethods_PaymentModule, Resources.Resource.Admin_PaymentMethods_Assist_Header)
        ' Data is loaded only on the first request. On a postback, the posted control values are
        ' kept for btnSave_Click to read instead of being overwritten from the database.
        If Not IsPostBack Then
            LoadFormData()
        End If
    End Sub

    ''' <summary>
    ''' Only the shop_idp text box is required. Currency, rate and the two URL fields pass
    ''' validation even when empty.
    ''' </summary>
    Private Function ValidateFormData() As Boolean
        Dim result As Boolean = True
        If String.IsNullOrEmpty(txtShopIDP.Text) Then
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' This method shows both error and success messages. The text is placed after a line break and
    ''' is not encoded, so it is rendered as HTML.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' The demo block applies only when demo mode is on and the session's isDebug value compares
    ''' equal to False. Both conditions are evaluated because And does not short-circuit.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If LanvoLin.Demo.isDemoEnabled And Session("isDebug") = False Then
            msgErr(Resources.Resource.Admin_PaymentMethods_FuncNotAvailable)
        Else
            If ValidateFormData() = False Then
                msgErr(Resources.Resource.Admin_PaymentMethod_ValidationFail)
            Else
                ' Only success produces a message. When SaveFormData returns False, the error is
                ' logged and the page shows nothing new.
                If SaveFormData() Then
                    msgErr(Resources.Resource.Admin_PaymentMethod_SaveSuccess)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the form back to the database and returns True only if every statement and the master
    ''' page call finish without an exception.
    ''' </summary>
    Private Function SaveFormData() As Boolean
        Dim result As Boolean = True
        Dim moduleFirstKey As String = ""
        Dim moduleStringKeyFORDB As String = LanvoLin.Modules.Payment.Assist_PaymentModule.ModuleDBKey
        Dim moduleSettingKey As String = ""

        Dim sqlConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString)

        Try
            Dim sqlCommandToGetModuleFirstKey As New SqlCommand
            With sqlCommandToGetModuleFirstKey
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", moduleStringKeyFORDB)
            End With

            Dim sqlCommandToUpdateStatusOfModule As New SqlCommand
            With sqlCommandToUpdateStatusOfModule
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
            End With

            moduleSettingKey = "shop_idp"
            ' The update commands identify the module by the numeric @PaymentModuleID, not the
            ' string key. That parameter is added after the ID query runs.
            Dim sqlCommandToUpdateModuleSettingShopIDP As New SqlCommand
            With sqlCommandToUpdateModuleSettingShopIDP
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtShopIDP.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "delay"
            Dim sqlCommandToUpdateModuleSettingPreAuth As New SqlCommand
            With sqlCommandToUpdateModuleSettingPreAuth
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' The check box state is sent as a Boolean parameter. LoadFormData later reads the
                ' stored value back through CBool.
                .Parameters.AddWithValue("@SettingValue", chkPreAuth.Checked)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "test_mode"
            Dim sqlCommandToUpdateModuleSettingTestMode As New SqlCommand
            With sqlCommandToUpdateModuleSettingTestMode
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", chkIsTest.Checked)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "currency"
            Dim sqlCommandToUpdateModuleSettingCurrency As New SqlCommand
            With sqlCommandToUpdateModuleSettingCurrency
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtCurrency.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "rate"
            Dim sqlCommandToUpdateModuleSettingRate As New SqlCommand
            With sqlCommandToUpdateModuleSettingRate
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' Rate is sent as the raw text box string with no numeric check, so any text the
                ' procedure accepts is stored.
                .Parameters.AddWithValue("@SettingValue", txtRate.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "success_url"
            Dim sqlCommandToUpdateModuleSettingSuccessURL As New SqlCommand
            With sqlCommandToUpdateModuleSettingSuccessURL
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtSuccessURL.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            moduleSettingKey = "failed_url"
            Dim sqlCommandToUpdateModuleSettingFailedURL As New SqlCommand
            With sqlCommandToUpdateModuleSettingFailedURL
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtFailedURL.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", moduleSettingKey)
            End With

            ' One connection serves the ID lookup and all eight updates, which run in a fixed
            ' order.
            sqlConnection.Open()

            ' A missing module row makes ToString throw here, before any update runs. The method
            ' then returns False and nothing is written.
            moduleFirstKey = sqlCommandToGetModuleFirstKey.ExecuteScalar().ToString

            ' Each update runs as its own statement with no transaction. If, for example, the
            ' currency update throws, the enable state, shop_idp, delay and test_mode updates stay
            ' saved and the later ones are skipped.
            sqlCommandToUpdateStatusOfModule.Parameters.AddWithValue("@ModuleID", moduleFirstKey)
            sqlCommandToUpdateStatusOfModule.ExecuteNonQuery()
            sqlCommandToUpdateModuleSettingShopIDP.Parameters.AddWithValue("@PaymentModuleID", moduleFirstKey)
            sqlCommandToUpdateModuleSettingShopIDP.ExecuteNonQuery()
            sqlCommandToUpdateModuleSettingPreAuth.Parameters.AddWithValue("@PaymentModuleID", moduleFirstKey)
            sqlCommandToUpdateModuleSettingPreAuth.ExecuteNonQuery()
            sqlCommandToUpdateModuleSettingTestMode.Parameters.AddWithValue("@PaymentModuleID", moduleFirstKey)
            sqlCommandToUpdateModuleSettingTestMode.ExecuteNonQuery()
            sqlCommandToUpdateModuleSettingCurrency.Parameters.AddWithValue("@PaymentModuleID", moduleFirstKey)
            sqlCommandToUpdateModuleSettingCurrency.ExecuteNonQuery()
            sqlCommandToUpdateModuleSettingRate.Parameters.AddWithValue("@PaymentModuleID", moduleFirstKey)
            sqlCommandToUpdateModuleSettingRate.ExecuteNonQuery()
            sqlCommandToUpdateModuleSettingSuccessURL.Parameters.AddWithValue("@PaymentModuleID", moduleFirstKey)
            sqlCommandToUpdateModuleSettingSuccessURL.ExecuteNonQuery()
            sqlCommandToUpdateModuleSettingFailedURL.Parameters.AddWithValue("@PaymentModuleID", moduleFirstKey)
            sqlCommandToUpdateModuleSettingFailedURL.ExecuteNonQuery()

            sqlConnection.Close()

            ' This is reached only after all eight updates succeed. An exception raised by this
            ' call still makes the method return False, even though the data is already saved.
            Me.Master.LoadPaymentMethods()
        Catch ex As Exception
            ' The failure is recorded through the return value, and btnSave_Click then shows no
            ' message.
            result = False
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            sqlConnection.Close()
        End Try

        Return result
    End Function

End Class

''' <summary>
''' A plain value type holding a file name and its length. The length is an Integer, so values are
''' limited to Int32 range.
''' </summary>
Friend Structure FileInfo
    Public FileName As String
    Public FileLength As Integer
End Structure
