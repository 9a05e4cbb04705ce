' Admin form for the 2Checkout payment module that reads and writes the module's enabled flag and
' three settings through stored procedures: the seller id, the currency rate and the demo flag.
' LoadFormData fills the form only on the first request. btnSave_Click gates a save on demo mode
' and then on validation before SaveFormData writes the values back. Both the load and the save
' first resolve the module ID from the module's string key, because every later procedure needs
' that ID. lblError shows errors and the success message alike.
Imports System.Data
Imports System.Data.OleDb

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient

Imports LanvoLin
Imports LanvoLin.Configuration
Imports LanvoLin.Core

Partial Class PaymentMethods_2checkout
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Both branches hide the label; only True also blanks its text.
    ''' </summary>
    Private Sub msgErr(ByVal [Clean] As Boolean)
        If [Clean] Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        ' The line-break tag is placed in the label text ahead of the message.
        lblError.Text = "<br/>" & messageText
    End Sub

    Private Function isDemoMode() As Boolean
        Return LanvoLin.Demo.isDemoEnabled() And Session("isDebug") = False
    End Function

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1} {2}", Settings.GetShopName, Resources.Resource.Admin_PaymentMethods_PaymentModule, Resources.Resource.Admin_PaymentMethods_2checkout_Header)

        ' Loading only on the first request keeps the values the user typed on postback, so
        ' btnSave_Click saves those instead of fresh database values.
        If Not Page.IsPostBack Then
            LoadFormData()
        End If
    End Sub

    ' loads form fields from SQL DB
    Private Sub LoadFormData()
        Dim conn As New SqlConnection
        Dim dtr As SqlDataReader
        '   build sql connection strings, commands, parameters ******************************************************
        Dim ModuleID As String = ""
        ' String key of this module in the settings procedures; the load and the save both start
        ' from it.
        Dim ModuleStringID As String = LanvoLin.Modules.Payment.TwoCheckout_PaymentModule.ModuleDBKey
        Dim PaymentStringSettingID As String = ""
        Try
            conn.ConnectionString = Connection.GetConnectionString()
            '       *** GET ModuleID ***************************
            Dim cmText_GetModuleIDByModuleStringID As New SqlCommand
            With cmText_GetModuleIDByModuleStringID
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
            End With
            '       *** GET Module Enable State
            Dim cmText_GetModuleEnableState As New SqlCommand
            With cmText_GetModuleEnableState
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = System.Data.CommandType.StoredProcedure
                ' @ModuleID is added after the ID query has run, once the value is known.
                .Parameters.Clear()
            End With
            '       *** GET SETTINGS       *******************************
            PaymentStringSettingID = "2co_sid"
            Dim cmText_sid As New SqlCommand
            With cmText_sid
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", PaymentStringSettingID)
            End With
            PaymentStringSettingID = "2co_payment_cur_rate"
            Dim cmText_cur_rate As New SqlCommand
            With cmText_cur_rate
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", PaymentStringSettingID)
            End With
            PaymentStringSettingID = "2co_demo"
            Dim cmText_demo As New SqlCommand
            With cmText_demo
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
                .Parameters.AddWithValue("@PaymentStringSettingID", PaymentStringSettingID)
            End With
            '       *** EXECUTE COMMAND
            conn.Open()
            '       ** Module Info
            ModuleID = cmText_GetModuleIDByModuleStringID.ExecuteScalar().ToString
            '       ** Module Enable
            cmText_GetModuleEnableState.Parameters.AddWithValue("@ModuleID", ModuleID)
            ' The scalar's text is converted implicitly to Boolean, and a value that cannot be
            ' converted throws into the catch block.
            chkModuleEnabled.Checked = cmText_GetModuleEnableState.ExecuteScalar().ToString
            '       ** Setting Name, Descriptions, Value
            dtr = cmText_sid.ExecuteReader()
            ' If several rows come back the last one wins; if none do, the controls keep their
            ' markup values.
            While dtr.Read()
                lblSettingName_2co_sid.Text = dtr("SettingName").ToString
                lblSettingDescription_2co_sid.Text = dtr("SettingDescription").ToString
                txtValue_2co_sid.Text = dtr("SettingValue").ToString
            End While
            ' The reader must be closed before the next ExecuteReader, because the connection
            ' allows one open reader at a time.
            dtr.Close()
            '       ** Setting Name, Descriptions, Value
            dtr = cmText_cur_rate.ExecuteReader()
            While dtr.Read()
                lblSettingName_2co_payment_cur_rate.Text = dtr("SettingName").ToString
                lblSettingDescription_2co_payment_cur_rate.Text = dtr("SettingDescription").ToString
                txtValue_2co_payment_cur_rate.Text = dtr("SettingValue").ToString
            End While
            dtr.Close()
            '       ** Setting Name, Descriptions, Value
            dtr = cmText_demo.ExecuteReader()
            While dtr.Read()
                lblSettingName_2co_demo.Text = dtr("SettingName").ToString
                lblSettingDescription_2co_demo.Text = dtr("SettingDescription").ToString
                ' Only an exact "Y" checks the box; "y", "N" or an empty value leave it unchecked.
                If dtr("SettingValue").ToString = "Y" Then
                    chk_2co_demo.Checked = True
                Else
                    chk_2co_demo.Checked = False
                End If
            End While
            dtr.Close()

            ' Closing again in Finally does no harm, since Close on a closed connection does
            ' nothing.
            conn.Close()
        Catch ex As Exception
            ' The message is shown on the page and the exception is also logged.
            msgErr(ex.Message & " at LoadFormData")
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            conn.Close()
        End Try
    End Sub

    ' saves form fields to SQL DB
    Private Function SaveFormData() As Boolean
        Dim conn As New SqlConnection
        '   build sql connection strings, commands, parameters ******************************************************
        Dim ModuleID As String = ""
        Dim boolResult As Boolean = True
        Dim ModuleStringID As String = LanvoLin.Modules.Payment.TwoCheckout_PaymentModule.ModuleDBKey
        Dim PaymentStringSettingID As String = ""
        Try
            conn.ConnectionString = Connection.GetConnectionString()
            '       *** GET ModuleID ***************************
            Dim cmText_GetModuleIDByModuleStringID As New SqlCommand
            With cmText_GetModuleIDByModuleStringID
                .Connection = conn
                .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleStringID", ModuleStringID)
            End With
            '       *** SET Module Enable State ****************
            Dim cmText_UpdateModuleEnableState As New SqlCommand
            With cmText_UpdateModuleEnableState
                .Connection = conn
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                ' Every command is fully built before the connection opens; the checkbox state is
                ' read here, at build time.
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
            End With
            '       *** SET SETTINGS   *******************************
            PaymentStringSettingID = "2co_sid"
            Dim cmText_sid As New SqlCommand
            With cmText_sid
                .Connection = conn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtValue_2co_sid.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", PaymentStringSettingID)
            End With
            PaymentStringSettingID = "2co_payment_cur_rate"
            Dim cmText_cur_rate As New SqlCommand
            With cmText_cur_rate
                .Connection = conn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@SettingValue", txtValue_2co_payment_cur_rate.Text)
                .Parameters.AddWithValue("@PaymentStringSettingID", PaymentStringSettingID)
            End With
            PaymentStringSettingID = "2co_demo"
            Dim cmText_demo As New SqlCommand
            With cmText_demo
                .Connection = conn
                .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                .CommandType = System.Data.CommandType.StoredProcedure
                .Parameters.Clear()
                ' Stored as "Y" or "N", which matches the "Y" test in LoadFormData.
                If chk_2co_demo.Checked = True Then
                    .Parameters.AddWithValue("@SettingValue", "Y")
                Else
                    .Parameters.AddWithValue("@SettingValue", "N")
                End If
                .Parameters.AddWithValue("@PaymentStringSettingID", PaymentStringSettingID)
            End With
            '       *** EXECUTE COMMAND ************************
            conn.Open()
            '       *** Try to get ModuleID by ModuleStringID **
            ModuleID = cmText_GetModuleIDByModuleStringID.ExecuteScalar().ToString
            '       ** Module Enable
            cmText_UpdateModuleEnableState.Parameters.AddWithValue("@ModuleID", ModuleID)
            ' The statements run one at a time outside any transaction; if one throws, those
            ' before it stay applied and the rest are skipped.
            cmText_UpdateModuleEnableState.ExecuteNonQuery()
            '       ** Setting Value
            cmText_sid.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            cmText_sid.ExecuteNonQuery()
            '       ** Settings Value
            cmText_cur_rate.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            cmText_cur_rate.ExecuteNonQuery()
            '       ** Setting Value
            cmText_demo.Parameters.AddWithValue("@PaymentModuleID", ModuleID)
            cmText_demo.ExecuteNonQuery()
            '       *** CLOSE CONNECTION ***********************
            conn.Close()
            ' Reached only after every write succeeded; an exception above skips it.
            Master.LoadPaymentMethods()
        Catch ex As Exception
            ' Returning False stops btnSave_Click from replacing the error text with the success
            ' message.
            boolResult = False
            msgErr(ex.Message & " at SaveFormData")
            LanvoLin.Core.Debug.LogError(ex, True)
        Finally
            conn.Close()
        End Try
        Return boolResult
    End Function

    Private Function ValidateFormData() As Boolean
        Dim boolResult As Boolean = True
        ' Only emptiness is checked; the rate is not parsed as a number here, and the demo
        ' checkbox needs no check.
        If String.IsNullOrEmpty(txtValue_2co_sid.Text) Then
            boolResult = False
        End If

        If String.IsNullOrEmpty(txtValue_2co_payment_cur_rate.Text) Then
            boolResult = False
        End If

        Return boolResult
    End Function

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' The demo check comes before validation, so in demo mode nothing is validated or written.
        If isDemoMode() Then
            msgErr(Resources.Resource.Admin_PaymentMethods_FuncNotAvailable)
            Exit Sub
        End If

        If Not ValidateFormData() Then
            msgErr(Resources.Resource.Admin_PaymentMethods_2checkout_ValidationFail)
            Exit Sub
        End If

        ' Success is reported through the same label; on failure, SaveFormData has already shown
        ' the exception message.
        If SaveFormData() Then msgErr(Resources.Resource.Admin_PaymentMethods_2checkout_SaveSuccess)
    End Sub
End Class
