Option Strict On
Option Explicit On


Partial Public Class Admin_PaymentMethods_PayPal

    '''<summary>
    '''Элемент управления lblHead.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblHead As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblSubHead.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSubHead As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления chkModuleEnabled.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents chkModuleEnabled As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Элемент управления Localize_Admin_PaymentMethods_Param.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents Localize_Admin_PaymentMethods_Param As Global.System.Web.UI.WebControls.Localize

    '''<summary>
    '''Элемент управления Localize_Admin_PaymentMethods_Value.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents Localize_Admin_PaymentMethods_Value As Global.System.Web.UI.WebControls.Localize

    '''<summary>
    '''Элемент управления lblSettingName_paypal_email_id.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSettingName_paypal_email_id As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblSettingDescription_paypal_email_id.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSettingDescription_paypal_email_id As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления txtValue_paypal_email_id.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtValue_paypal_email_id As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Элемент управления lblSettingName_payment_success_url.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSettingName_payment_success_url As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblSettingDescription_payment_success_url.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSettingDescription_payment_success_url As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления txtValue_payment_success_url.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtValue_payment_success_url As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Элемент управления lblSettingName_payment_cur_rate.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSettingName_payment_cur_rate As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblSettingDescription_payment_cur_rate.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSettingDescription_payment_cur_rate As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления txtValue_payment_cur_rate.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtValue_payment_cur_rate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Элемент управления lblError.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления btnSave.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Свойство Profile.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое свойство.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Свойство ApplicationInstance.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое свойство.
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    '''<summary>
    '''Ссылка на главную страницу страницы. Основные элементы, позволяющие использовать
    '''основную страницу для присвоения значения свойству.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое свойство.
    '''</remarks>
    Public Shadows ReadOnly Property Master() As Global.MasterPageAdmin
        Get
            Return CType(MyBase.Master, Global.MasterPageAdmin)
        End Get
    End Property
End Class
