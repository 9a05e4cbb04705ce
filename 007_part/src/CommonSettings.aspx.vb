' Admin page that loads store-wide settings into form controls and writes them back when the save
' button is pressed. On the first request, Page_Load calls GetSettingsMain and GetSettingsEmail;
' on a postback the controls keep the edited values from view state. btnSave_Click runs
' UpdateSettingsEmail and then UpdateSettingsMain, and both report through msgErr into lblError.
' The session key "isDebug" decides whether the demo guard blocks saving and whether the
' session-inspection buttons are shown. Page_PreRender runs after every click handler, so the
' image and logo panels always match the files as they stand at the end of the request.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Text
Imports LanvoLin.Core.Design
Imports LanvoLin.Core
Imports LanvoLin.Helpers
Imports LanvoLin

''' <summary>
''' Implementing IRequiresSessionState gives this page read/write access to Session, which the debug
''' checks, the demo guards and the mirrored shop values all rely on.
''' </summary>
Public Class CommonSettings
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lbl As Label
    Protected WithEvents lblName As Label
    Protected WithEvents lblMessage As Label
    Protected WithEvents lblError As Label
    Protected WithEvents Literal2 As Literal
    Protected WithEvents Literal1 As Literal
    Protected WithEvents Literal3 As Literal
    Protected WithEvents __liState As HtmlInputHidden
    Protected WithEvents Localize5 As Localize
    Protected WithEvents Logo As UserControls_LogoImage
    Protected WithEvents DeleteLogo As Button
    Protected WithEvents pnlLogo As Panel
    Protected WithEvents fuLogoImage As FileUpload
    Protected WithEvents Localize_Admin_CommonSettings_ShopURL As Localize
    Protected WithEvents txtShopURL As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_ShopName As Localize
    Protected WithEvents txtShopName As TextBox
    Protected WithEvents Localize16 As Localize
    Protected WithEvents TextBoxImageAlt As TextBox
    Protected WithEvents Localize20 As Localize
    Protected WithEvents lbChangeAdminPassword As LinkButton
    Protected WithEvents cvPasswords As CompareValidator
    Protected WithEvents Localize28 As Localize
    Protected WithEvents txtPassword As TextBox
    Protected WithEvents rfvPassword As RequiredFieldValidator
    Protected WithEvents Localize29 As Localize
    Protected WithEvents txtConfirmPassword As TextBox
    Protected WithEvents RequiredFieldValidator2 As RequiredFieldValidator
    Protected WithEvents btnChangeAdminPassword As Button
    Protected WithEvents btnCancelChangingAdminPassword As Button
    Protected WithEvents tblChangeAdminPassword As HtmlTable
    Protected WithEvents UpdatePanel1 As UpdatePanel
    Protected WithEvents Localize22 As Localize
    Protected WithEvents ddlLanguage As DropDownList
    Protected WithEvents Localize27 As Localize
    Protected WithEvents txtFormat As TextBox
    Protected WithEvents Localize2 As Localize
    Protected WithEvents txtTitle As TextBox
    Protected WithEvents Localize3 As Localize
    Protected WithEvents txtMetaKeys As TextBox
    Protected WithEvents Localize4 As Localize
    Protected WithEvents txtMetaDescription As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_EmailForReports As Localize
    Protected WithEvents txtEmailRegReport As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_EmailForOrders As Localize
    Protected WithEvents txtOrderEmail As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_EmailForComment As Localize
    Protected WithEvents txtEmailProductDiscuss As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_EmailForQuestions As Localize
    Protected WithEvents txtEmailProductQuestion As TextBox
    Protected WithEvents txtFeedbackEmail As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_SmtpServer As Localize
    Protected WithEvents txtEmailSMTP As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_SupportLogin As Localize
    Protected WithEvents txtEmailLogin As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_SupportPassword As Localize
    Protected WithEvents txtEmailPassword As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_Port As Localize
    Protected WithEvents txtEmailPort As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_EmailDistrib As Localize
    Protected WithEvents txtEmail As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_UserGID As Localize
    Protected WithEvents txtQRUserID As TextBox
    Protected WithEvents Localize23 As Localize
    Protected WithEvents cbDecrementProductsCount As CheckBox
    Protected WithEvents Localize24 As Localize
    Protected WithEvents cbAmountLimitation As CheckBox
    Protected WithEvents Localize_Admin_CommonSettings_ProductPerPage As Localize
    Protected WithEvents txtProdPerPage As TextBox
    Protected WithEvents Localize_Admin_CommonSettings_DefaultCurrency As Localize
    Protected WithEvents DropDownList2 As DropDownList
    Protected WithEvents Localize38 As Localize
    Protected WithEvents cbEnableMainPageViewChange As CheckBox
    Protected WithEvents Localize14 As Localize
    Protected WithEvents cbEnableCatalogViewChange As CheckBox
    Protected WithEvents Localize18 As Localize
    Protected WithEvents cbEnableSearchViewChange As CheckBox
    Protected WithEvents Localize17 As Localize
    Protected WithEvents ddlMainPageView As DropDownList
    Protected WithEvents Localize15 As Localize
    Protected WithEvents ddlCatalogView As DropDownList
    Protected WithEvents Localize19 As Localize
    Protected WithEvents ddlSearchView As DropDownList
    Protected WithEvents Localize1 As Localize
    Protected WithEvents imMainPageImage As Image
    Protected WithEvents btnDeleteImage As Button
    Protected WithEvents pnlImage As Panel
    Protected WithEvents fuMainPageImage As FileUpload
    Protected WithEvents Localize21 As Localize
    Protected WithEvents ddlThemes As DropDownList
    Protected WithEvents trThemes As HtmlTableRow
    Protected WithEvents Localize13 As Localize
    Protected WithEvents CheckBoxCatalog As CheckBox
    Protected WithEvents Localize8 As Localize
    Protected WithEvents CheckBoxBestSellers As CheckBox
    Protected WithEvents Localize7 As Localize
    Protected WithEvents CheckBoxSeeProduct As CheckBox
    Protected WithEvents Localize12 As Localize
    Protected WithEvents CheckBoxShoppingCart As CheckBox
    Protected WithEvents Localize11 As Localize
    Protected WithEvents CheckBoxNews As CheckBox
    Protected WithEvents Localize10 As Localize
    Protected WithEvents CheckBoxNewsSubscription As CheckBox
    Protected WithEvents Localize9 As Localize
    Protected WithEvents CheckBoxVoting As CheckBox
    Protected WithEvents Localize39 As Localize
    Protected WithEvents CheckBoxCurrency As CheckBox
    Protected WithEvents Localize6 As Localize
    Protected WithEvents CheckBoxVersion As CheckBox
    Protected WithEvents Localize_Admin_CommonSettings_SiteMap As Localize
    Protected WithEvents CheckBoxFootMenuLinks As CheckBox
    Protected WithEvents Localize_Admin_CommonSettings_LinksExchange As Localize
    Protected WithEvents CheckBoxFootMenuCatalog As CheckBox
    Protected WithEvents btnSave As Button
    Protected WithEvents SqlDataSource1 As SqlDataSource
    Protected WithEvents SqlDataSource2 As SqlDataSource
    Protected WithEvents SqlDataSource3 As SqlDataSource
    Protected WithEvents btnShowSession1 As Button
    Protected WithEvents btnShowSession2 As Button

    Public strWapLink As String
    Public strWapLink_goMain As String

    ''' <summary>
    ''' Typed view of Context.Profile; the CType cast throws if the profile is not a DefaultProfile.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the running application object as the site's global_asax class; the CType cast
    ''' throws if it is some other type.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base Master so callers get MasterPageAdmin members such as SetBodyOnLoad;
    ''' DirectCast throws InvalidCastException if the page runs under another master page.
    ''' </summary>
    Public Shadows ReadOnly Property Master() As MasterPageAdmin
        Get
            Return DirectCast(MyBase.Master, MasterPageAdmin)
        End Get
    End Property

    ''' <summary>
    ''' ASP.NET calls this before the controls are built, so the culture chosen here is already in
    ''' place for the Resources.Resource strings used in the title and messages.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Used for error and success messages alike. It replaces the label text instead of appending
    ''' to it, so when several calls happen in one request only the last one shows, after a leading
    ''' line break.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Runs on every request, including postbacks from the save, delete and password buttons.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Has the admin master page call the client-side liOnLoad function when the body loads.
        Master.SetBodyOnLoad = "javascript:liOnLoad();"
        Try
            Page.Title = String.Format("{0} - {1}", Settings.GetShopName(), Resources.Resource.Admin_CommonSettings_Header)
            ' Filling the controls only on the first request keeps the values the user typed on
            ' postback; reloading here would overwrite them before btnSave_Click reads them.
            If Not Page.IsPostBack Then
                GetSettingsMain()
                GetSettingsEmail()
            End If
        Catch ex As Exception
            ' The " atLoad" suffix tells this failure apart from the " atLoad Value" failure
            ' inside GetSettingsMain.
            msgErr(ex.Message & " atLoad")
            Debug.LogError(ex, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every row of the settings table in one pass and routes each value to its control by
    ''' the row's Name. Theme, language and meta values are applied after the loop.
    ''' </summary>
    Private Sub GetSettingsMain()
        ' The currency list is bound before the reader loop so that the DefaultCurrencyISO3 row
        ' can select an item. If the stored code matches no item, setting SelectedValue throws,
        ' and the Catch below reports it.
        DropDownList2.DataSource = SqlDataSource2
        DropDownList2.DataTextField = "Name"
        DropDownList2.DataValueField = "CurrencyIso3"
        DropDownList2.DataBind()

        ' The connection is closed by hand in both the normal path and the Catch, not by a Using
        ' block.
        Dim myConn As New SqlClient.SqlConnection(Connection.GetConnectionString)
        Dim myCommand As New SqlClient.SqlCommand

        Dim strError As String = ""
        Dim currentTheme As String = ""
        Try
            With myCommand
                .Connection = myConn
                .CommandType = CommandType.Text
                ' Every row is read with no filter; names that no Case handles fall through to
                ' Case Else.
                .CommandText = "SELECT [Name], [Value] FROM [Settings].[Settings]"
                myConn.Open()
                Dim sdr As SqlClient.SqlDataReader = .ExecuteReader()
                While sdr.Read
                    ' Name matching is exact and case-sensitive. If a name appears twice, the
                    ' later row wins, because each Case simply overwrites the control.
                    Select Case SQLDataHelper.GetString(sdr, "Name")
                        Case "DefaultCurrencyISO3"
                            DropDownList2.SelectedValue = SQLDataHelper.GetString(sdr, "Value")
                        Case "ProductsPerPage"
                            txtProdPerPage.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "ShopURL"
                            txtShopURL.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "ShopName"
                            txtShopName.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "Email_4_orders"
                            txtOrderEmail.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "Email_4_ProductDiscuss"
                            txtEmailProductDiscuss.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "Email_4_ProductQuestion"
                            txtEmailProductQuestion.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "Email_4_RegReport"
                            txtEmailRegReport.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "Email_4_Feedback"
                            txtFeedbackEmail.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "QRUserID"
                            txtQRUserID.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "ShowVersionOnMainPage"
                            CheckBoxVersion.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "FootMenuSiteMap"
                            CheckBoxFootMenuLinks.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "FootMenuCatalog"
                            CheckBoxFootMenuCatalog.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ShowSeeProductOnMainPage"
                            CheckBoxSeeProduct.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ShowBestSellersOnMainPage"
                            CheckBoxBestSellers.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ShowShoppingCartOnMainPage"
                            CheckBoxShoppingCart.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ShowNewsOnMainPage"
                            CheckBoxNews.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ShowNewsSubscriptionOnMainPage"
                            CheckBoxNewsSubscription.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ShowVotingOnMainPage"
                            CheckBoxVoting.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ShowCurrencyOnMainPage"
                            CheckBoxCurrency.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ShowCatalogOnMainPage"
                            CheckBoxCatalog.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "DecrementProductsCount"
                            cbDecrementProductsCount.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "AmountLimitation"
                            cbAmountLimitation.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "ImageAltText"
                            TextBoxImageAlt.Text = SQLDataHelper.GetString(sdr, "Value")
                        Case "EnableCatalogViewChange"
                            cbEnableCatalogViewChange.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "EnableMainPageViewChange"
                            cbEnableMainPageViewChange.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "EnableSearchViewChange"
                            cbEnableSearchViewChange.Checked = SQLDataHelper.GetBoolean(sdr, "Value")
                        Case "DefaultCatalogView"
                            ' GetInt returns a number that is converted to text for SelectedValue.
                            ' A stored value such as 2 selects the item whose value is "2", and a
                            ' number with no matching item throws into the Catch.
                            ddlCatalogView.SelectedValue = SQLDataHelper.GetInt(sdr, "Value")
                        Case "DefaultMainPageView"
                            ddlMainPageView.SelectedValue = SQLDataHelper.GetInt(sdr, "Value")
                        Case "DefaultSearchView"
                            ddlSearchView.SelectedValue = SQLDataHelper.GetInt(sdr, "Value")
                        ' Only remembered here, because the theme list is built after the loop and
                        ' the match is made while adding items.
                        Case "DesignTheme"
                            currentTheme = SQLDataHelper.GetString(sdr, "Value")
                        Case "AdminDateFormat"
                            txtFormat.Text = SQLDataHelper.GetString(sdr, "Value")
                        ' In debug mode an unhandled row named Foo with value Bar adds vbCr & "Foo
                        ' = Bar" & vbCr & "<br/>", so every unknown key is later listed in
                        ' lblMessage.
                        Case Else
                            If Session("isDebug") = True Then
                                strError = strError & vbCr & sdr("Name") & " = " & SQLDataHelper.GetString(sdr, "Value") & vbCr & "<br/>"
                            End If
                    End Select
                End While
                ' The reader is closed before the connection it uses.
                sdr.Close()

                myConn.Close()
            End With

            'Updating language
            ddlLanguage.SelectedValue = CType(LanvoLin.Culture.Language, Integer)

            ' Clearing first stops items from piling up if this method runs again on the same
            ' control tree.
            ddlThemes.Items.Clear()
            ' A theme is preselected only when its Name equals the stored DesignTheme exactly; if
            ' none matches, the list falls back to its default selection.
            If Themes IsNot Nothing Then
                For Each theme As Theme In Themes
                    Dim item As New ListItem
                    item.Text = theme.PublicName
                    item.Value = theme.Name
                    If currentTheme = theme.Name Then
                        item.Selected = True
                    End If
                    ddlThemes.Items.Add(item)
                Next
            Else
                ' With no theme collection the whole theme row is hidden rather than showing an
                ' empty list.
                trThemes.Visible = False
            End If

            ' A missing "isDebug" key compares as Nothing, and late-bound Nothing = True is False,
            ' so debug output appears only when the key holds True.
            If Session("isDebug") = True Then
                If strError <> "" Then
                    lblMessage.Text = strError
                End If
                ' These buttons are made visible only on the first load, but Visible is kept in
                ' view state, so they stay visible on later postbacks.
                btnShowSession1.Visible = True
                btnShowSession2.Visible = True
            End If

            'Meta
            txtTitle.Text = Settings.DefaultTitle
            ' Meta values come from Settings properties, not from the reader loop above.
            txtMetaKeys.Text = Settings.DefaultMetaKeywords
            txtMetaDescription.Text = Settings.DefaultMetaDescription
        Catch ex As Exception
            ' Closing here covers a failure after myConn.Open; the error goes to the label with
            ' the " atLoad Value" suffix and is also logged.
            myConn.Close()
            msgErr(ex.Message & " atLoad Value")
            Debug.LogError(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the required inputs, then writes each main setting through SettingProvider and
    ''' finishes with language, theme, images, meta and the session mirrors.
    ''' </summary>
    Private Sub UpdateSettingsMain()
        ' And evaluates both sides. A missing "isDebug" key compares as Nothing = False, which
        ' late binding treats as True, so in demo mode only a session flagged True can save.
        If LanvoLin.Demo.isDemoEnabled And Session("isDebug") = False Then
            msgErr(Resources.Resource.Admin_CommonSettings_DemoNotCustom)
        Else
            ' An empty currency, an empty products-per-page value or an empty order email ends the
            ' save without any message; an earlier message from UpdateSettingsEmail then stays on
            ' the label.
            If DropDownList2.SelectedValue Is Nothing Or DropDownList2.SelectedValue = "" Then Exit Sub
            If txtProdPerPage.Text Is Nothing Or txtProdPerPage.Text = "" Then Exit Sub
            ' IsNumeric accepts text such as "12" or "1.5", and that text is stored exactly as
            ' typed.
            If Not (IsNumeric(txtProdPerPage.Text)) Then
                msgErr(Resources.Resource.Admin_CommonSettings_NoNumberPerPage)
            Else
                If txtOrderEmail.Text Is Nothing Or txtOrderEmail.Text = "" Then Exit Sub
                ' An empty URL both reports NoURL and aborts, so none of the settings are written.
                If txtShopURL.Text Is Nothing Or txtShopURL.Text = "" Then
                    msgErr(Resources.Resource.Admin_CommonSettings_NoURL)
                    Exit Sub
                End If
                ' Removes a single trailing slash: "shop/" becomes "shop", and "shop//" becomes
                ' "shop/". Writing it back to the text box also shows the trimmed value after
                ' postback.
                If txtShopURL.Text(txtShopURL.Text.Length - 1).Equals("/"c) Then txtShopURL.Text = txtShopURL.Text.Substring(0, txtShopURL.Text.Length - 1)

                ' Each setting is written by its own call. If one throws, the keys written before
                ' it keep their new values, the later ones keep their old values, and the Catch
                ' reports " atUpdate Value".
                Try
                    ' The keys are the same Name values that GetSettingsMain matches on, so a
                    ' renamed key must change in both places or it will no longer load back into
                    ' its control.
                    SettingProvider.SetSqlSettingValue("DefaultCurrencyISO3", DropDownList2.SelectedValue)
                    SettingProvider.SetSqlSettingValue("ProductsPerPage", txtProdPerPage.Text)
                    SettingProvider.SetSqlSettingValue("ShopURL", txtShopURL.Text)
                    SettingProvider.SetSqlSettingValue("ShopName", txtShopName.Text)
                    SettingProvider.SetSqlSettingValue("Email_4_orders", txtOrderEmail.Text)
                    SettingProvider.SetSqlSettingValue("Email_4_ProductDiscuss", txtEmailProductDiscuss.Text)
                    SettingProvider.SetSqlSettingValue("Email_4_ProductQuestion", txtEmailProductQuestion.Text)
                    SettingProvider.SetSqlSettingValue("Email_4_RegReport", txtEmailRegReport.Text)
                    SettingProvider.SetSqlSettingValue("Email_4_Feedback", txtFeedbackEmail.Text)
                    SettingProvider.SetSqlSettingValue("QRUserID", txtQRUserID.Text)
                    ' Checkbox states are stored as "True" or "False", the text that GetBoolean
                    ' reads back on load.
                    SettingProvider.SetSqlSettingValue("ShowVersionOnMainPage", CheckBoxVersion.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("FootMenuSiteMap", CheckBoxFootMenuLinks.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("FootMenuCatalog", CheckBoxFootMenuCatalog.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ShowSeeProductOnMainPage", CheckBoxSeeProduct.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ShowBestSellersOnMainPage", CheckBoxBestSellers.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ShowShoppingCartOnMainPage", CheckBoxShoppingCart.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ShowNewsOnMainPage", CheckBoxNews.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ShowNewsSubscriptionOnMainPage", CheckBoxNewsSubscription.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ShowVotingOnMainPage", CheckBoxVoting.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ShowCurrencyOnMainPage", CheckBoxCurrency.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ShowCatalogOnMainPage", CheckBoxCatalog.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("DecrementProductsCount", cbDecrementProductsCount.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("AmountLimitation", cbAmountLimitation.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("ImageAltText", TextBoxImageAlt.Text)
                    SettingProvider.SetSqlSettingValue("AdminDateFormat", txtFormat.Text)
                    SettingProvider.SetSqlSettingValue("EnableCatalogViewChange", cbEnableCatalogViewChange.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("EnableMainPageViewChange", cbEnableMainPageViewChange.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("EnableSearchViewChange", cbEnableSearchViewChange.Checked.ToString)
                    SettingProvider.SetSqlSettingValue("DefaultCatalogView", ddlCatalogView.SelectedValue)
                    SettingProvider.SetSqlSettingValue("DefaultMainPageView", ddlMainPageView.SelectedValue)
                    SettingProvider.SetSqlSettingValue("DefaultSearchView", ddlSearchView.SelectedValue)

                    'Saving language
                    LanvoLin.Culture.Language = CType(ddlLanguage.SelectedValue, LanvoLin.Culture.ListLanguage)

                    'Saving theme
                    Dim theme = FindTheme(ddlThemes.SelectedValue)
                    ' Only a theme that FindTheme can resolve from the selected value is applied;
                    ' otherwise the current theme is left unchanged.
                    If theme IsNot Nothing Then
                        SetTheme(theme)
                    End If

                    'Saving logo image
                    If fuMainPageImage.HasFile Then
                        ' The uploaded stream and the client file name are passed straight to
                        ' MainPageImage.UploadImage.
                        Dim picture = New MainPageImage()
                        picture.UploadImage(fuMainPageImage.FileContent, fuMainPageImage.FileName)
                    End If

                    ' The logo is processed only when a file was posted in this request, so saving
                    ' with an empty upload field leaves the current logo in place.
                    If fuLogoImage.HasFile Then
                        ' The products_pictures folder under the site root is created first if it
                        ' does not exist, before LoadLogo receives the upload.
                        If Not System.IO.Directory.Exists(Server.MapPath("~/products_pictures")) Then
                            System.IO.Directory.CreateDirectory(Server.MapPath("~/products_pictures"))
                        End If
                        LogoImageHandler.LoadLogo(fuLogoImage.FileContent, fuLogoImage.FileName)
                    End If

                    'Saving Meta
                    Settings.DefaultTitle = txtTitle.Text
                    Settings.DefaultMetaKeywords = txtMetaKeys.Text
                    Settings.DefaultMetaDescription = txtMetaDescription.Text

                    ' Copies the saved shop name and emails into session keys, so code in this
                    ' session that reads those keys sees the new values at once.
                    Session("ShopName") = txtShopName.Text
                    Session("MailProductQuestion") = txtEmailProductQuestion.Text
                    Session("MailProductDiscuss") = txtEmailProductDiscuss.Text
                    Session("MailForOrders") = txtOrderEmail.Text
                    Session("MailRegReport") = txtEmailRegReport.Text
                    Session("FeedbackEmail") = txtFeedbackEmail.Text

                    ' The saved message is shown only when the port text is numeric, the same
                    ' condition UpdateSettingsEmail needs to save. Otherwise that method's port
                    ' message stays on the label.
                    If IsNumeric(txtEmailPort.Text) Then msgErr(Resources.Resource.Admin_CommonSettings_ChangesSaved)
                Catch ex As Exception
                    msgErr(ex.Message & " atUpdate Value")
                    Debug.LogError(ex, True)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Email settings are saved first and main settings second. Because msgErr replaces the label
    ''' text, a message from the main save hides any message from the email save.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        UpdateSettingsEmail()
        UpdateSettingsMain()
    End Sub

    ''' <summary>
    ''' Copies the mail settings into the text boxes; the numeric Port is converted to text on
    ''' assignment.
    ''' </summary>
    Private Sub GetSettingsEmail()
        txtEmailSMTP.Text = Settings.Mail.SMTP
        txtEmailLogin.Text = Settings.Mail.Login
        txtEmailPassword.Text = Settings.Mail.Password
        txtEmail.Text = Settings.Mail.From
        txtEmailPort.Text = Settings.Mail.Port
    End Sub

    ''' <summary>
    ''' Validates the mail fields in a fixed order, and the first failing check alone is reported.
    ''' Nothing is written unless every field passes.
    ''' </summary>
    Private Sub UpdateSettingsEmail()
        ' Uses the same demo guard as UpdateSettingsMain, so in demo mode both save methods show
        ' the same message.
        If LanvoLin.Demo.isDemoEnabled And Session("isDebug") = False Then
            msgErr(Resources.Resource.Admin_CommonSettings_DemoNotCustom)
        ElseIf txtEmailSMTP.Text Is Nothing Or txtEmailSMTP.Text = "" Then
            msgErr(Resources.Resource.Admin_CommonSettings_NoSmtp)
            Exit Sub
        ElseIf txtEmailLogin.Text Is Nothing Or txtEmailLogin.Text = "" Then
            msgErr(Resources.Resource.Admin_CommonSettings_NoLogin)
            Exit Sub
        ElseIf txtEmailPassword.Text Is Nothing Or txtEmailPassword.Text = "" Then
            msgErr(Resources.Resource.Admin_CommonSettings_NoPassword)
            Exit Sub
        ElseIf txtEmail.Text Is Nothing Or txtEmail.Text = "" Then
            msgErr(Resources.Resource.Admin_CommonSettings_NoEmail)
            Exit Sub
        ElseIf Not (IsNumeric(txtEmailPort.Text)) Then
            msgErr(Resources.Resource.Admin_CommonSettings_NoNumberPortEmail)
            Exit Sub
        Else
            Settings.Mail.SMTP = txtEmailSMTP.Text
            Settings.Mail.Login = txtEmailLogin.Text
            Settings.Mail.Password = txtEmailPassword.Text
            Settings.Mail.From = txtEmail.Text
            ' Converting text to Integer rounds to the nearest even number on a tie, so "25.5"
            ' stores 26 and "24.5" stores 24. A number outside Integer range, such as 99999999999,
            ' passes IsNumeric but throws OverflowException, and nothing in this method catches
            ' it.
            Settings.Mail.Port = CType(txtEmailPort.Text, Integer)
            ' This message can be replaced right away by one from UpdateSettingsMain, which runs
            ' next.
            msgErr(Resources.Resource.Admin_CommonSettings_ChangesSaved)
        End If
    End Sub

    ''' <summary>
    ''' Lists every session key name, one per line. The button is shown only in debug mode, and the
    ''' values are not listed.
    ''' </summary>
    Protected Sub btnShowSession1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowSession1.Click
        Try
            Dim strHtml As New StringBuilder
            With strHtml
                ' Walks the keys by index from 0 to Count - 1; an empty session produces an empty
                ' message.
                For i As Integer = 0 To Session.Count - 1
                    .Append(Session.Keys(i) & "<br/>")
                Next
            End With
            msgErr(strHtml.ToString)
        Catch ex As Exception
            msgErr(ex.Message & " at Session GET")
            Debug.LogError(ex, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a fixed set of session values; a key that is not set joins with &amp; as empty text.
    ''' </summary>
    Protected Sub btnShowSession2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowSession2.Click
        Try
            Dim strHtml As New StringBuilder
            With strHtml
                ' The values go into the error label as HTML, each followed by a line break.
                .Append("ShopName = " & Session("ShopName") & "<br/>")
                .Append("EmailOrderMini = " & Session("EmailOrderMini") & "<br/>")
                .Append("supportSMTPServer = " & Session("supportSMTPServer") & "<br/>")
                .Append("supportLogin = " & Session("supportLogin") & "<br/>")
                .Append("supportPassword = " & Session("supportPassword") & "<br/>")
                .Append("supportEmail = " & Session("supportEmail") & "<br/>")
                ' Besides showing values, this handler also overwrites these two session keys with
                ' the current text box contents.
                Session("MailProductQuestion") = txtEmailProductQuestion.Text
                Session("MailProductDiscuss") = txtEmailProductDiscuss.Text
            End With
            msgErr(strHtml.ToString)
        Catch ex As Exception
            msgErr(ex.Message & " at Session GET")
            Debug.LogError(ex, sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the main page image, subject to the demo guard. Page_PreRender then hides its panel
    ''' in the same request.
    ''' </summary>
    Protected Sub btnDeleteImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteImage.Click
        If LanvoLin.Demo.isDemoEnabled And Session("isDebug") = False Then
            msgErr(Resources.Resource.Admin_CommonSettings_DemoNotCustom)
            Exit Sub
        End If

        ' A new MainPageImage is built for each use; this page keeps no instance between events.
        Dim picture = New MainPageImage()
        picture.Delete()
    End Sub

    ''' <summary>
    ''' Runs after all click handlers, so uploads and deletions made earlier in this request are
    ''' already reflected when the panel visibility is decided.
    ''' </summary>
    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        Dim picture = New MainPageImage()

        ' The panel and preview are shown only when the image exists, so the delete button cannot
        ' be clicked for an image that is not there.
        If picture.Exist Then
            pnlImage.Visible = True
            imMainPageImage.ImageUrl = picture.Url(True)
        Else
            pnlImage.Visible = False
        End If

        ' The logo panel follows the same rule, using the short logo path from Settings as the
        ' image source.
        If Settings.LogoImageExist Then
            Me.pnlLogo.Visible = True
            Me.Logo.ImgSource = Settings.GetShortLogoPath(True)
        Else
            Me.pnlLogo.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the logo through LogoImageHandler, subject to the demo guard; PreRender then hides
    ''' the logo panel.
    ''' </summary>
    Protected Sub DeleteLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteLogo.Click
        If LanvoLin.Demo.isDemoEnabled And Session("isDebug") = False Then
            msgErr(Resources.Resource.Admin_CommonSettings_DemoNotCustom)
            Exit Sub
        End If
        ' Unlike the settings saves, this does not report success through msgErr.
        LogoImageHandler.DeleteLogo()
    End Sub

    ''' <summary>
    ''' Only swaps visibility to reveal the password form; no data changes until
    ''' btnChangeAdminPassword is clicked.
    ''' </summary>
    Protected Sub lbChangeAdminPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbChangeAdminPassword.Click
        lbChangeAdminPassword.Visible = False
        tblChangeAdminPassword.Visible = True
    End Sub

    ''' <summary>
    ''' Sets a new admin password after both validators pass, then collapses the form back to the
    ''' link.
    ''' </summary>
    Protected Sub btnChangeAdminPassword_Click(sender As Object, e As EventArgs) Handles btnChangeAdminPassword.Click
        ' The validators' IsValid is checked directly, so a failing check leaves the form open and
        ' shows the validator messages.
        If rfvPassword.IsValid AndAlso cvPasswords.IsValid Then
            ' Stores the hash returned by Secure.GetPasswordHash, not the typed text, for the user
            ' identified by the literal passed here.
            MembershipService.SetUserPassword("a12396b6-0c5f-47f9-9aed-7faa5e8a5466", Secure.GetPasswordHash(txtPassword.Text))
            lbChangeAdminPassword.Visible = True
            tblChangeAdminPassword.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the form without saving and without clearing the typed password fields.
    ''' </summary>
    Protected Sub btnCancelChangingAdminPassword_Click(sender As Object, e As EventArgs) Handles btnCancelChangingAdminPassword.Click
        lbChangeAdminPassword.Visible = True
        tblChangeAdminPassword.Visible = False
    End Sub

    ''' <summary>
    ''' Assigning the connection string at Init makes sure it is set before Load, where
    ''' GetSettingsMain binds DropDownList2 to SqlDataSource2; the same holds for the other two
    ''' sources.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(sender As Object, e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(sender As Object, e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource3_Init(sender As Object, e As System.EventArgs) Handles SqlDataSource3.Init
        SqlDataSource3.ConnectionString = Connection.GetConnectionString()
    End Sub
End Class
