Partial Public Class links

    '''<summary>
    '''ListCategories элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents ListCategories As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''lnkAddLinks элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents lnkAddLinks As Global.LanvoLin.Controls.SelnoviaButton

    '''<summary>
    '''HeadCatalogName элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents HeadCatalogName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ErrorHead элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents ErrorHead As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''spanbr элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents spanbr As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''pnlPageIndexTop элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents pnlPageIndexTop As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''DataList1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents DataList1 As Global.System.Web.UI.WebControls.DataList

    '''<summary>
    '''pnlPageIndexBottom элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents pnlPageIndexBottom As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''lnkAddLinkToCategory элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected WithEvents lnkAddLinkToCategory As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Объявление Profile.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected Shadows ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Объявление ApplicationInstance.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Protected Shadows ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    '''<summary>
    '''Объявление Master.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля в файл конструктора.
    '''</remarks>
    Public Shadows ReadOnly Property Master() As Global.MasterPage
        Get
            Return CType(MyBase.Master, Global.MasterPage)
        End Get
    End Property
End Class
