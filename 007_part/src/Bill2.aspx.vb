' Admin page that shows and edits the stored settings of one payment module, the one whose key is
' Bill2_PaymentModule.ModuleDBKey. On the first request, LoadFormData resolves the module ID from
' that key and reads the module's enabled flag. It then fills a name label, a description label
' and a text box for each of thirteen settings, using stored procedures in the Settings schema.
' When Save is clicked, btnSave_Click first checks the demo restriction, then asks
' ValidateFormData whether nine required boxes are filled. SaveFormData then writes the flag and
' all thirteen values over one connection and afterwards calls the admin master page's
' LoadPaymentMethods. Every message, whether an error or a success, goes through msgErr into
' lblError.
Imports System.Data.SqlClient
Imports System.Web.Profile
Imports System.Web.UI
Imports LanvoLin.Core

''' <summary>
''' Implements IRequiresSessionState so that Session is available in btnSave_Click, where the
''' isDebug entry is read.
''' </summary>
Public Class Admin_PaymentMethods_Bill2
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkModuleEnabled As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Each setting has a triplet. lX gets SettingName, lXDescr gets SettingDescription and txtX
    ''' gets SettingValue, all from the same result row. LoadFormData fills all three, and
    ''' SaveFormData writes back only the text box.
    ''' </summary>
    Protected WithEvents lRate As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lRateDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtRate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lCompanyName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lCompanyNameDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtCompanyName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lPayBill As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lPayBillDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPayBill As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lAddress As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lAddressDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtAddress As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lPhone As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lPhoneDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPhone As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lINN As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lINNDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtINN As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lKPP As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lKPPDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtKPP As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lBankName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lBankNameDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtBankName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lNostroAccount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lNostroAccountDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtNostroAccount As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lBIK As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lBIKDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtBIK As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lDirector As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lDirectorDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtDirector As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lAccountant As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lAccountantDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtAccountant As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lManager As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lManagerDescr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtManager As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Shared output for the demo refusal, the validation failure and the save success; msgErr
    ''' switches it visible each time it writes.
    ''' </summary>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button

    ''' <summary>
    ''' Typed view of the request's profile; the CType cast throws if the configured profile is of
    ''' another type.
    ''' </summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides Page.ApplicationInstance with a property typed as global_asax; the cast throws
    ''' if the running application object is of another type.
    ''' </summary>
    Protected Shadows ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Typed so that SaveFormData can call LoadPaymentMethods directly. If this page is placed
    ''' under a master of another type, the first access throws InvalidCastException.
    ''' </summary>
    Public Shadows ReadOnly Property Master() As Global.MasterPageAdmin
        Get
            Return CType(MyBase.Master, Global.MasterPageAdmin)
        End Get
    End Property

    ''' <summary>
    ''' InitializeCulture runs early in the page lifecycle, before controls are built. Setting the
    ''' culture here makes the Resources.Resource strings read in Page_Load and btnSave_Click come
    ''' out in that culture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Builds every command first, then opens one connection and executes them, so the connection
    ''' is open only during execution. Any exception skips the remaining reads and is passed to
    ''' Debug.LogError. Controls not yet filled keep their markup text, and the page still renders
    ''' with no error shown.
    ''' </summary>
    Private Sub LoadFormData()
        ' The connection is closed in Finally on every path, including when a read throws.
        Dim myConnection As SqlConnection = New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim myDataReader As SqlDataReader
        Dim ModuleID As String = ""
        ' The settings reads pass this key directly, while the enabled-state read needs the ID
        ' resolved from it by myCommand1.
        Dim ModuleDBKey As String = LanvoLin.Modules.Payment.Bill2_PaymentModule.ModuleDBKey
        ' strSettingID is reused for every command. AddWithValue stores the value the variable
        ' holds at that moment, so reassigning it later does not change earlier commands. For
        ' example, myCommand keeps "company_name" even though strSettingID ends as "manager".
        Dim strSettingID As String = "", myCommand As SqlCommand

        Try
            Dim myCommand1 As SqlCommand
            myCommand1 = New SqlCommand
            With myCommand1
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' Maps the module's string key to the module ID that the enabled-state procedure
                ' takes.
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
            End With
            'load enabled state
            Dim myCommand2 As SqlCommand
            myCommand2 = New SqlCommand
            With myCommand2
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                ' @ModuleID is not added here because its value is known only after myCommand1
                ' runs; it is appended after the connection opens.
                .Parameters.Clear()
            End With

            'load settings
            strSettingID = "company_name"
            ' Each settings command pairs the module key with one setting key, and the thirteen
            ' commands differ only in that key. myCommand holds company_name, and myCommand3
            ' through myCommand14 hold the keys assigned before each of them.
            myCommand = New SqlCommand
            With myCommand
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "company_address"
            Dim myCommand3 As SqlCommand
            myCommand3 = New SqlCommand
            With myCommand3
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "phone"
            Dim myCommand4 As SqlCommand
            myCommand4 = New SqlCommand
            With myCommand4
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "kpp"
            Dim myCommand5 As SqlCommand
            myCommand5 = New SqlCommand
            With myCommand5
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "inn"
            Dim myCommand6 As SqlCommand
            myCommand6 = New SqlCommand
            With myCommand6
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "pay_bill"
            Dim myCommand7 As SqlCommand
            myCommand7 = New SqlCommand
            With myCommand7
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "bank_name"
            Dim myCommand8 As SqlCommand
            myCommand8 = New SqlCommand
            With myCommand8
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "bik"
            Dim myCommand9 As SqlCommand
            myCommand9 = New SqlCommand
            With myCommand9
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "nostro_account"
            Dim myCommand10 As SqlCommand
            myCommand10 = New SqlCommand
            With myCommand10
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "rate"
            Dim myCommand11 As SqlCommand
            myCommand11 = New SqlCommand
            With myCommand11
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "director"
            Dim myCommand12 As SqlCommand
            myCommand12 = New SqlCommand
            With myCommand12
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "accountant"
            Dim myCommand13 As SqlCommand
            myCommand13 = New SqlCommand
            With myCommand13
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "manager"
            Dim myCommand14 As SqlCommand
            myCommand14 = New SqlCommand
            With myCommand14
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            ' Opened only after all commands are ready; every command below shares this one
            ' connection.
            myConnection.Open()

            ' When the procedure yields no row, ExecuteScalar returns Nothing and ToString on it
            ' throws. An unknown key therefore ends the load here, with no field filled.
            ModuleID = myCommand1.ExecuteScalar.ToString
            myCommand2.Parameters.AddWithValue("@ModuleID", ModuleID)
            ' Assigning the string to a Boolean relies on VB's implicit conversion. "True" and
            ' "False" convert as written, and numeric text converts with zero as False. Any other
            ' text throws and ends the load.
            chkModuleEnabled.Checked = myCommand2.ExecuteScalar.ToString

            ' Each reader is closed before the next ExecuteReader, because a connection allows
            ' only one open reader unless multiple active result sets are enabled. Leaving one
            ' open makes the next execute throw.
            myDataReader = myCommand.ExecuteReader()
            ' If the procedure returns several rows, the loop leaves the last row's values in the
            ' controls. With no rows, the triplet keeps its markup text.
            While myDataReader.Read
                lCompanyName.Text = myDataReader("SettingName").ToString()
                lCompanyNameDescr.Text = myDataReader("SettingDescription").ToString()
                txtCompanyName.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            ' Readers run in a different order from the one in which the commands were built;
            ' address and phone, for instance, come after rate. Each reader writes only its own
            ' triplet, so the order does not change the result.
            myDataReader = myCommand5.ExecuteReader()
            While myDataReader.Read
                lKPP.Text = myDataReader("SettingName").ToString()
                lKPPDescr.Text = myDataReader("SettingDescription").ToString()
                txtKPP.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand6.ExecuteReader()
            While myDataReader.Read
                lINN.Text = myDataReader("SettingName").ToString()
                lINNDescr.Text = myDataReader("SettingDescription").ToString()
                txtINN.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand7.ExecuteReader()
            While myDataReader.Read
                lPayBill.Text = myDataReader("SettingName").ToString()
                lPayBillDescr.Text = myDataReader("SettingDescription").ToString()
                txtPayBill.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand8.ExecuteReader()
            While myDataReader.Read
                lBankName.Text = myDataReader("SettingName").ToString()
                lBankNameDescr.Text = myDataReader("SettingDescription").ToString()
                txtBankName.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()


            myDataReader = myCommand9.ExecuteReader()
            While myDataReader.Read
                lBIK.Text = myDataReader("SettingName").ToString()
                lBIKDescr.Text = myDataReader("SettingDescription").ToString()
                txtBIK.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand10.ExecuteReader()
            While myDataReader.Read
                lNostroAccount.Text = myDataReader("SettingName").ToString()
                lNostroAccountDescr.Text = myDataReader("SettingDescription").ToString()
                txtNostroAccount.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()


            myDataReader = myCommand11.ExecuteReader()
            While myDataReader.Read
                lRate.Text = myDataReader("SettingName").ToString()
                lRateDescr.Text = myDataReader("SettingDescription").ToString()
                txtRate.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand3.ExecuteReader()
            While myDataReader.Read
                lAddress.Text = myDataReader("SettingName").ToString()
                lAddressDescr.Text = myDataReader("SettingDescription").ToString()
                txtAddress.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand4.ExecuteReader()
            While myDataReader.Read
                lPhone.Text = myDataReader("SettingName").ToString()
                lPhoneDescr.Text = myDataReader("SettingDescription").ToString()
                txtPhone.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand12.ExecuteReader()
            While myDataReader.Read
                lDirector.Text = myDataReader("SettingName").ToString()
                lDirectorDescr.Text = myDataReader("SettingDescription").ToString()
                txtDirector.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand13.ExecuteReader()
            While myDataReader.Read
                lAccountant.Text = myDataReader("SettingName").ToString()
                lAccountantDescr.Text = myDataReader("SettingDescription").ToString()
                txtAccountant.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            myDataReader = myCommand14.ExecuteReader()
            While myDataReader.Read
                lManager.Text = myDataReader("SettingName").ToString()
                lManagerDescr.Text = myDataReader("SettingDescription").ToString()
                txtManager.Text = myDataReader("SettingValue").ToString()
            End While
            myDataReader.Close()

            ' Closed here on success and again in Finally; calling Close on an already closed
            ' SqlConnection does nothing.
            myConnection.Close()
        Catch ex As Exception
            ' The failure is only logged. The admin sees a form filled up to the point of failure,
            ' with no message in lblError.
            Debug.LogError(ex, True)
        Finally
            myConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The title is shop name, a dash, then two resource strings. For example, "Shop", "Module" and
    ''' "Header" give "Shop - Module Header".
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1} {2}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_PaymentMethods_PaymentModule, Resources.Resource.Admin_PaymentMethods_Bill_Header)

        ' Loading only on the first request keeps the admin's edits. On a Save postback, Load runs
        ' before the click handler, so reloading here would overwrite the posted text with the
        ' stored values before SaveFormData reads them.
        If Not IsPostBack Then
            LoadFormData()
        End If
    End Sub

    ''' <summary>
    ''' Writes the enabled flag and every setting for the module. It returns False after an
    ''' exception has been caught and logged, and True otherwise. The caller therefore shows the
    ''' success message only when every write completed.
    ''' </summary>
    Private Function SaveFormData() As Boolean

        ' One connection for all writes, closed in Finally whether or not a write throws.
        Dim myConnection As SqlConnection = New SqlConnection(LanvoLin.Connection.GetConnectionString())
        ' Starts True; only the Catch sets it to False.
        Dim res As Boolean = True
        Dim myCommand As SqlCommand
        Dim strSettingID As String = "", ModuleID As String = ""
        Dim ModuleDBKey As String = LanvoLin.Modules.Payment.Bill2_PaymentModule.ModuleDBKey

        ' As in LoadFormData, every command is built before the connection opens, and the module
        ' ID is attached to each one just before it runs.
        Try
            Dim myCommand1 As SqlCommand
            myCommand1 = New SqlCommand
            With myCommand1
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleDBKey)
            End With


            Dim myCommand2 As SqlCommand
            myCommand2 = New SqlCommand
            With myCommand2
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' @Enabled takes the checkbox Boolean directly; @ModuleID is appended after
                ' myCommand1 resolves it.
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
            End With

            ' Update commands are keyed by the setting key plus @PaymentModuleID and, unlike the
            ' read commands, carry no module string key. The key is fixed in the parameter when
            ' AddWithValue runs, so later reassignments of strSettingID do not reach it.
            strSettingID = "company_name"
            myCommand = New SqlCommand
            With myCommand
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' Text goes to the procedure as typed, with no trimming. An empty box writes an
                ' empty string for any field that ValidateFormData does not check.
                .Parameters.AddWithValue("@SettingValue", txtCompanyName.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "kpp"
            Dim myCommand5 As SqlCommand
            myCommand5 = New SqlCommand
            With myCommand5
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtKPP.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "inn"
            Dim myCommand6 As SqlCommand
            myCommand6 = New SqlCommand
            With myCommand6
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtINN.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "pay_bill"
            Dim myCommand7 As SqlCommand
            myCommand7 = New SqlCommand
            With myCommand7
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtPayBill.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "bank_name"
            Dim myCommand8 As SqlCommand
            myCommand8 = New SqlCommand
            With myCommand8
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtBankName.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "bik"
            Dim myCommand9 As SqlCommand
            myCommand9 = New SqlCommand
            With myCommand9
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtBIK.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "nostro_account"
            Dim myCommand10 As SqlCommand
            myCommand10 = New SqlCommand
            With myCommand10
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtNostroAccount.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "rate"
            Dim myCommand11 As SqlCommand
            myCommand11 = New SqlCommand
            With myCommand11
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtRate.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            ' Command numbers here do not match LoadFormData. For instance, myCommand12 writes
            ' company_address here but reads director there, so match commands across the two
            ' methods by setting key, not by variable name.
            strSettingID = "company_address"
            Dim myCommand12 As SqlCommand
            myCommand12 = New SqlCommand
            With myCommand12
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtAddress.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "phone"
            Dim myCommand13 As SqlCommand
            myCommand13 = New SqlCommand
            With myCommand13
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtPhone.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "director"
            Dim myCommand14 As SqlCommand
            myCommand14 = New SqlCommand
            With myCommand14
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtDirector.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "accountant"
            Dim myCommand15 As SqlCommand
            myCommand15 = New SqlCommand
            With myCommand15
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtAccountant.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            strSettingID = "manager"
            Dim myCommand16 As SqlCommand
            myCommand16 = New SqlCommand
            With myCommand16
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtManager.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", strSettingID)
            End With

            ' Opened only after all sixteen commands are prepared.
            myConnection.Open()

            ' If the key resolves to no row, ToString on Nothing throws here, nothing is written,
            ' and the function returns False.
            ModuleID = myCommand1.ExecuteScalar.ToString
            myCommand2.Parameters.AddWithValue("@ModuleID", ModuleID)
            ' The enabled flag is written first. No transaction spans these calls, so if a later
            ' update throws, the flag and any settings already written stay saved while res
            ' becomes False.
            myCommand2.ExecuteNonQuery()

            ' The same module ID is appended to each update command just before it runs, and the
            ' commands then execute one after another in this fixed order.
            myCommand.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand.ExecuteNonQuery()
            myCommand5.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand5.ExecuteNonQuery()
            myCommand6.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand6.ExecuteNonQuery()
            myCommand7.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand7.ExecuteNonQuery()
            myCommand8.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand8.ExecuteNonQuery()
            myCommand9.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand9.ExecuteNonQuery()
            myCommand10.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand10.ExecuteNonQuery()
            myCommand11.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand11.ExecuteNonQuery()
            myCommand12.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand12.ExecuteNonQuery()
            myCommand13.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand13.ExecuteNonQuery()
            myCommand14.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand14.ExecuteNonQuery()
            myCommand15.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand15.ExecuteNonQuery()
            myCommand16.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            myCommand16.ExecuteNonQuery()
            myConnection.Close()

            ' Reached only when every write has completed, and after the connection is closed.
            Master.LoadPaymentMethods()
        Catch ex As Exception
            Debug.LogError(ex, True)
            ' An exception thrown by LoadPaymentMethods also lands here. The save then reports
            ' failure even though every write has already been made.
            res = False
        Finally
            myConnection.Close()
        End Try

        ' True only when the Try ran to its end; btnSave_Click uses this to decide whether to show
        ' the success message.
        Return res
    End Function

    ''' <summary>
    ''' Requires nine boxes to be non-empty: txtBankName, txtBIK, txtCompanyName, txtINN, txtKPP,
    ''' txtNostroAccount, txtPayBill, txtAddress and txtPhone. txtRate, txtDirector, txtAccountant
    ''' and txtManager may be left empty. Every check runs even after one fails, but only a single
    ''' Boolean is returned, so the caller cannot say which field is missing. Text made only of
    ''' spaces passes, because String.IsNullOrEmpty counts it as non-empty.
    ''' </summary>
    Private Function ValidateFormData() As Boolean
        Dim res As Boolean = True

        If String.IsNullOrEmpty(txtBankName.Text) Then
            res = False
        End If

        If String.IsNullOrEmpty(txtBIK.Text) Then
            res = False
        End If

        If String.IsNullOrEmpty(txtCompanyName.Text) Then
            res = False
        End If

        If String.IsNullOrEmpty(txtINN.Text) Then
            res = False
        End If

        If String.IsNullOrEmpty(txtKPP.Text) Then
            res = False
        End If

        If String.IsNullOrEmpty(txtNostroAccount.Text) Then
            res = False
        End If

        If String.IsNullOrEmpty(txtPayBill.Text) Then
            res = False
        End If

        If String.IsNullOrEmpty(txtAddress.Text) Then
            res = False
        End If

        If String.IsNullOrEmpty(txtPhone.Text) Then
            res = False
        End If

        Return res
    End Function

    ''' <summary>
    ''' Used for the success message as well as for errors. The "&lt;br/&gt;" prefix is written into
    ''' the Label's text and rendered as a line break before the message. Each call replaces the
    ''' previous text rather than appending to it.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" + messageText
    End Sub

    ''' <summary>
    ''' The checks run in order: the demo restriction, then validation, then the save. Each step
    ''' runs only when the ones before it pass, and at most one message is shown per click.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Uses And, not AndAlso, so the session entry is read even when demo mode is off. Saving
        ' is refused when demo mode is on and Session("isDebug") compares equal to False.
        If LanvoLin.Demo.isDemoEnabled And Session("isDebug") = False Then
            msgErr(Resources.Resource.Admin_PaymentMethods_FuncNotAvailable)
            Exit Sub
        End If

        ' A failed save shows no message here, because SaveFormData has already logged the
        ' exception. The form keeps the values the admin submitted.
        If Not ValidateFormData() Then
            msgErr(Resources.Resource.Admin_PaymentMethod_ValidationFail)
        ElseIf SaveFormData() Then
            msgErr(Resources.Resource.Admin_PaymentMethod_SaveSuccess)
        End If

    End Sub
End Class
