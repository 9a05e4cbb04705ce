namespace Resources {
    public partial class Resource {
        
        /// <summary>
        ///   Looks up a localized string similar to Регион не был обновлен, обратитесь к разработчику.&lt;br/&gt;(Регион не в списке).
        /// </summary>
        public static string Admin_Region_Update_Unsuccessful {
            get {
                return ResourceManager.GetString("Admin_Region_Update_Unsuccessful", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отчет по товарам в каталоге.
        /// </summary>
        public static string Admin_ReportName_CatalogProducts_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_CatalogProducts_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отчет по группам покупателей.
        /// </summary>
        public static string Admin_ReportName_CustomerGroups_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_CustomerGroups_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отчет по заказам клиентов.
        /// </summary>
        public static string Admin_ReportName_CustomerOrders_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_CustomerOrders_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отчет по 25 самым популярным товарам.
        /// </summary>
        public static string Admin_ReportName_Order25MostPopularProducts_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_Order25MostPopularProducts_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отчет по заказам за определенный период.
        /// </summary>
        public static string Admin_ReportName_OrdersPeriodOfTime_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_OrdersPeriodOfTime_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отчет по 25 лучшим клиентам (заказы).
        /// </summary>
        public static string Admin_ReportName_Top25Customers_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_Top25Customers_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Функция отключена для демонстрационной версии.
        /// </summary>
        public static string Admin_Restrict_Action_In_demo {
            get {
                return ResourceManager.GetString("Admin_Restrict_Action_In_demo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Вернуться к списку.
        /// </summary>
        public static string Admin_Return_To_The_Countries_List {
            get {
                return ResourceManager.GetString("Admin_Return_To_The_Countries_List", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Администрирование.
        /// </summary>
        public static string Admin_root_Administration {
            get {
                return ResourceManager.GetString("Admin_root_Administration", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Панель управления.
        /// </summary>
        public static string Admin_root_aspx {
            get {
                return ResourceManager.GetString("Admin_root_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Генератор скидок.
        /// </summary>
        public static string Admin_root_Discount {
            get {
                return ResourceManager.GetString("Admin_root_Discount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Административная панель.
        /// </summary>
        public static string Admin_root_Header {
            get {
                return ResourceManager.GetString("Admin_root_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Фотография#отсутствует.
        /// </summary>
        public static string Admin_root_NoPhoto {
            get {
                return ResourceManager.GetString("Admin_root_NoPhoto", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Снять товар с акции.
        /// </summary>
        public static string Admin_root_RemoveSpecOffer {
            get {
                return ResourceManager.GetString("Admin_root_RemoveSpecOffer", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Главное меню.
        /// </summary>
        public static string Admin_root_SubHeader {
            get {
                return ResourceManager.GetString("Admin_root_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to LanvoLin.NET | Панель управления.
        /// </summary>
        public static string Admin_root_Title {
            get {
                return ResourceManager.GetString("Admin_root_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Выбрать.
        /// </summary>
        public static string Admin_Select {
            get {
                return ResourceManager.GetString("Admin_Select", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Выбранная страна&lt;br/&gt;для данного региона: .
        /// </summary>
        public static string Admin_Selected_country {
            get {
                return ResourceManager.GetString("Admin_Selected_country", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отправить сообщение всем активным подписчикам.
        /// </summary>
        public static string Admin_SendMessage_All {
            get {
                return ResourceManager.GetString("Admin_SendMessage_All", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отпавить сообщение.
        /// </summary>
        public static string Admin_SendMessage_aspx {
            get {
                return ResourceManager.GetString("Admin_SendMessage_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Дата.
        /// </summary>
        public static string Admin_SendMessage_Date {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Выполнение функции недоступно.&lt;br/&gt;Обратитесь к разработчику.
        /// </summary>
        public static string Admin_SendMessage_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_SendMessage_FuncNotAvailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подписка.
        /// </summary>
        public static string Admin_SendMessage_Header {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Текст шапки рассылки.
        /// </summary>
        public static string Admin_SendMessage_HeadText {
            get {
                return ResourceManager.GetString("Admin_SendMessage_HeadText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Шапка рассылки.
        /// </summary>
        public static string Admin_SendMessage_HeadTitle {
            get {
                return ResourceManager.GetString("Admin_SendMessage_HeadTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to HTML формат сообщений не поддерживается.&lt;br/&gt;Используйте служебные блоки в шаблонах для этого будут работать.
        /// </summary>
        public static string Admin_SendMessage_HtmlNotSupported {
            get {
                return ResourceManager.GetString("Admin_SendMessage_HtmlNotSupported", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Шаблоны наследуют шаблон &quot;Интернет-магазин.&quot;.
        /// </summary>
        public static string Admin_SendMessage_InheritsTemplate {
            get {
                return ResourceManager.GetString("Admin_SendMessage_InheritsTemplate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Текст сообщения.
        /// </summary>
        public static string Admin_SendMessage_NoEmailText {
            get {
                return ResourceManager.GetString("Admin_SendMessage_NoEmailText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Не должно быть больше 100 символов.
        /// </summary>
        public static string Admin_SendMessage_NoTitle {
            get {
                return ResourceManager.GetString("Admin_SendMessage_NoTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Удалить данную запись?.
        /// </summary>
        public static string Admin_SendMessage_QDelete {
            get {
                return ResourceManager.GetString("Admin_SendMessage_QDelete", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Удалить все записи таблицы?.
        /// </summary>
        public static string Admin_SendMessage_QRemoveAllRecords {
            get {
                return ResourceManager.GetString("Admin_SendMessage_QRemoveAllRecords", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Зарегистрированным пользователям.
        /// </summary>
        public static string Admin_SendMessage_RegUsers {
            get {
                return ResourceManager.GetString("Admin_SendMessage_RegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Поле &quot;Сообщение&quot; должно быть заполнено.
        /// </summary>
        public static string Admin_SendMessage_Required {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Required", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отправить.
        /// </summary>
        public static string Admin_SendMessage_Send {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Send", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Заполненное сообщение будет&lt;br/&gt;отправлено получателям.
        /// </summary>
        public static string Admin_SendMessage_SendNews {
            get {
                return ResourceManager.GetString("Admin_SendMessage_SendNews", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Письмо успешно отправлено.
        /// </summary>
        public static string Admin_SendMessage_SendSuccess {
            get {
                return ResourceManager.GetString("Admin_SendMessage_SendSuccess", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Создание рассылки.
        /// </summary>
        public static string Admin_SendMessage_SubHeader {
            get {
                return ResourceManager.GetString("Admin_SendMessage_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Поддержка тегов.
        /// </summary>
        public static string Admin_SendMessage_SupportedTags {
            get {
                return ResourceManager.GetString("Admin_SendMessage_SupportedTags", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Текст.
        /// </summary>
        public static string Admin_SendMessage_Text {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Текст рассылки.
        /// </summary>
        public static string Admin_SendMessage_Text1 {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Text1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Заголовок рассылки.
        /// </summary>
        public static string Admin_SendMessage_Title {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to (не более 100 символов).
        /// </summary>
        public static string Admin_SendMessage_TitleAnnotation {
            get {
                return ResourceManager.GetString("Admin_SendMessage_TitleAnnotation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Не зарегистрированным пользователям.
        /// </summary>
        public static string Admin_SendMessage_UnRegUsers {
            get {
                return ResourceManager.GetString("Admin_SendMessage_UnRegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Имя.
        /// </summary>
        public static string Admin_SendMessage_UserName {
            get {
                return ResourceManager.GetString("Admin_SendMessage_UserName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Просмотр письма.
        /// </summary>
        public static string Admin_SendMessage_View {
            get {
                return ResourceManager.GetString("Admin_SendMessage_View", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Посмотреть адреса.
        /// </summary>
        public static string Admin_SendMessage_ViewAddresses {
            get {
                return ResourceManager.GetString("Admin_SendMessage_ViewAddresses", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Получатели.
        /// </summary>
        public static string Admin_SendMessage_Whom {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Whom", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Настройка поисковой оптимизации.
        /// </summary>
        public static string Admin_SettingsSEO_aspx {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Код.
        /// </summary>
        public static string Admin_SettingsSEO_Code {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_Code", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Общие настройки.
        /// </summary>
        public static string Admin_SettingsSEO_CommonSettings {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_CommonSettings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Письмо для проверки регистрации (активация аккаунта).
        /// </summary>
        public static string Admin_SettingsSEO_EmailForActivation {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_EmailForActivation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Настройки ссылок.
        /// </summary>
        public static string Admin_SettingsSEO_LinksCatalogSettings {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_LinksCatalogSettings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Загрузка настроек. Пожалуйста, подождите.
        /// </summary>
        public static string Admin_SettingsSEO_LoadingSettings {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_LoadingSettings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Не загружено. Обратитесь к разработчику.
        /// </summary>
        public static string Admin_SettingsSEO_NotLoaded {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_NotLoaded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Не сохранено. Обратитесь к разработчику.
        /// </summary>
        public static string Admin_SettingsSEO_NotSaved {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_NotSaved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Сохранить.
        /// </summary>
        public static string Admin_SettingsSEO_Save {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_Save", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Сохранено успешно.
        /// </summary>
        public static string Admin_SettingsSEO_SavedSuccessfully {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_SavedSuccessfully", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Сохранение настроек. Пожалуйста, подождите.
        /// </summary>
        public static string Admin_SettingsSEO_SavingSettings {
            get {
                return ResourceManager.GetString("Admin_SettingsSEO_SavingSettings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Активность.
        /// </summary>
        public static string Admin_ShippingMethod_Active {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Active", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Список способов доставки.
        /// </summary>
        public static string Admin_ShippingMethod_aspx {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Описание.
        /// </summary>
        public static string Admin_ShippingMethod_Description {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Description", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Настройки способа доставки по фиксированной цене.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_aspx {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Рубли (RUB).
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_Currencies {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_Currencies", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Доставка по фиксированной цене.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_Header {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Параметр.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_Param {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_Param", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Модуль plug-in.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_PlugInModule {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_PlugInModule", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Стоимость доставки.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_ShippingPrice {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_ShippingPrice", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Настройки способа доставки.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_SubHeader {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Редактирование способа доставки по фиксированной цене.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_SubText {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_SubText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Значение.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_Value {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_Value", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Выполнение функции недоступно.&lt;br/&gt;Обратитесь к разработчику.
        /// </summary>
        public static string Admin_ShippingMethod_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FuncNotAvailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Способы доставки.
        /// </summary>
        public static string Admin_ShippingMethod_Header {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Название.
        /// </summary>
        public static string Admin_ShippingMethod_Name {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Поле &quot;Описание&quot; должно быть заполнено.
        /// </summary>
        public static string Admin_ShippingMethod_NoDescription {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_NoDescription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Поле &quot;Название&quot; должно быть заполнено.
        /// </summary>
        public static string Admin_ShippingMethod_NoName {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_NoName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Настройки способа доставки по полному весу.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_aspx {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Рубли (RUB).
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_Currencies {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_Currencies", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Доставка по полному весу.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_Header {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Параметр.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_Param {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_Param", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Модуль plug-in.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_PlugInModule {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_PlugInModule", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Настройки способа доставки.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_SubHeader {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Редактирование способа доставки по полному весу.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_SubText {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_SubText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Значение.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_Value {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_Value", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Выбор способов доставки.
        /// </summary>
        public static string Admin_ShippingMethod_SubHeader {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Настройки способов доставки.
        /// </summary>
        public static string Admin_ShippingMethod_Title {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Тип.
        /// </summary>
        public static string Admin_ShippingMethod_Type {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Type", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Генерация карты сайта.
        /// </summary>
        public static string Admin_SiteMapGenerate_aspx {
            get {
                return ResourceManager.GetString("Admin_SiteMapGenerate_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Генерировать.
        /// </summary>
        public static string Admin_SiteMapGenerate_ButtonGenerate {
            get {
                return ResourceManager.GetString("Admin_SiteMapGenerate_ButtonGenerate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Генерация карты сайта.
        /// </summary>
        public static string Admin_SiteMapGenerate_Header {
            get {
                return ResourceManager.GetString("Admin_SiteMapGenerate_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Сгенерировать карту сайта.
        /// </summary>
        public static string Admin_SiteMapGenerate_LinkSiteMap {
            get {
                return ResourceManager.GetString("Admin_SiteMapGenerate_LinkSiteMap", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Перейти.
        /// </summary>
        public static string Admin_SiteMapGenerate_LinkSiteMapGo {
            get {
                return ResourceManager.GetString("Admin_SiteMapGenerate_LinkSiteMapGo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Дата изменения.
        /// </summary>
        public static string Admin_SiteMapGenerate_ModDateSiteMap {
            get {
                return ResourceManager.GetString("Admin_SiteMapGenerate_ModDateSiteMap", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Для того, чтобы сгенерировать карту сайта,&lt;br/&gt;нажмите кнопку &quot;Генерировать&quot;.
        /// </summary>
        public static string Admin_SiteMapGenerate_SubHead {
            get {
                return ResourceManager.GetString("Admin_SiteMapGenerate_SubHead", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to &lt;span class=&quot;font-grey&quot;&gt;/&lt;/span&gt;.
        /// </summary>
        public static string Admin_Slash {
            get {
                return ResourceManager.GetString("Admin_Slash", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Сорт..
        /// </summary>
        public static string Admin_Sort_Index {
            get {
                return ResourceManager.GetString("Admin_Sort_Index", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Редактирование акционного предложения.
        /// </summary>
        public static string Admin_SpecialOffers_EditSpecialOffers {
            get {
                return ResourceManager.GetString("Admin_SpecialOffers_EditSpecialOffers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Акционные предложения.
        /// </summary>
        public static string Admin_SpecialOffers_SpecialOffers {
            get {
                return ResourceManager.GetString("Admin_SpecialOffers_SpecialOffers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подписчики.
        /// </summary>
        public static string Admin_Subscription_aspx {
            get {
                return ResourceManager.GetString("Admin_Subscription_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Изменить статус подписки.
        /// </summary>
        public static string Admin_Subscription_ChangeSubscription {
            get {
                return ResourceManager.GetString("Admin_Subscription_ChangeSubscription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Дата.
        /// </summary>
        public static string Admin_Subscription_Date {
            get {
                return ResourceManager.GetString("Admin_Subscription_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Причина отказа рассылки.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_aspx {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Дата изменения.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_Date {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подписчики по почте.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_Header {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Пользователи, отказавшиеся от подписки.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_MessageText {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_MessageText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Администрирование.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Отредактировать шаблон.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_Title {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Причина отказа от рассылки.
        /// </summary>
        public static string Admin_Subscription_DeactiveReason {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactiveReason", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to E-Mail.
        /// </summary>
        public static string Admin_Subscription_Email {
            get {
                return ResourceManager.GetString("Admin_Subscription_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Имя.
        /// </summary>
        public static string Admin_Subscription_FirstName {
            get {
                return ResourceManager.GetString("Admin_Subscription_FirstName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подписчики по почте.
        /// </summary>
        public static string Admin_Subscription_Header {
            get {
                return ResourceManager.GetString("Admin_Subscription_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Фамилия.
        /// </summary>
        public static string Admin_Subscription_LastName {
            get {
                return ResourceManager.GetString("Admin_Subscription_LastName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Логин.
        /// </summary>
        public static string Admin_Subscription_Login {
            get {
                return ResourceManager.GetString("Admin_Subscription_Login", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подробнее.
        /// </summary>
        public static string Admin_Subscription_More {
            get {
                return ResourceManager.GetString("Admin_Subscription_More", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Зарегистрированные пользователи.
        /// </summary>
        public static string Admin_Subscription_RegUsers {
            get {
                return ResourceManager.GetString("Admin_Subscription_RegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подписка.
        /// </summary>
        public static string Admin_Subscription_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Subscription_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подписан.
        /// </summary>
        public static string Admin_Subscription_Subscribed {
            get {
                return ResourceManager.GetString("Admin_Subscription_Subscribed", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Список подписчиков по e-mail.
        /// </summary>
        public static string Admin_Subscription_Title {
            get {
                return ResourceManager.GetString("Admin_Subscription_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Код активации.
        /// </summary>
        public static string Admin_Subscription_Unreg_ActivateCode {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_ActivateCode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Активирован.
        /// </summary>
        public static string Admin_Subscription_Unreg_Activated {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Activated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Добавлен.
        /// </summary>
        public static string Admin_Subscription_Unreg_Added {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Added", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Неавторизованные подписчики.
        /// </summary>
        public static string Admin_Subscription_Unreg_aspx {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Код деактивации.
        /// </summary>
        public static string Admin_Subscription_Unreg_DeactivateCode {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_DeactivateCode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to E-mail.
        /// </summary>
        public static string Admin_Subscription_Unreg_Email {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Неавторизованные подписчики.
        /// </summary>
        public static string Admin_Subscription_Unreg_Header {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Статус.
        /// </summary>
        public static string Admin_Subscription_Unreg_Status {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Status", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подписка.
        /// </summary>
        public static string Admin_Subscription_Unreg_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Не зарегистрированные пользователи.
        /// </summary>
        public static string Admin_Subscription_UnRegUsers {
            get {
                return ResourceManager.GetString("Admin_Subscription_UnRegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Дата.
        /// </summary>
        public static string Admin_TableDemo_Date {
            get {
                return ResourceManager.GetString("Admin_TableDemo_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Удалить.
        /// </summary>
        public static string Admin_TableDemo_Delete {
            get {
                return ResourceManager.GetString("Admin_TableDemo_Delete", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Прямой доступ.
        /// </summary>
        public static string Admin_TableDemo_DirectAccess {
            get {
                return ResourceManager.GetString("Admin_TableDemo_DirectAccess", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Загрузить.
        /// </summary>
        public static string Admin_TableDemo_Download {
            get {
                return ResourceManager.GetString("Admin_TableDemo_Download", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Размер.
        /// </summary>
        public static string Admin_TableDemo_Size {
            get {
                return ResourceManager.GetString("Admin_TableDemo_Size", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to &lt;p align=&quot;justify&quot;&gt;&lt;font color=&quot;#fc0b0b&quot;&gt;&lt;strong&gt;Технический совет&lt;/strong&gt;&lt;/font&gt;: Версия 2.0 рассчитана на каталог из 60 страниц.&lt;/p&gt;
        ///&lt;p&gt;&amp;nbsp;&lt;/p&gt;.
        /// </summary>
        public static string Admin_TrialLimit_AuxPageCountOver {
            get {
                return ResourceManager.GetString("Admin_TrialLimit_AuxPageCountOver", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to &lt;p align=&quot;justify&quot;&gt;&lt;font color=&quot;#fc0b0b&quot;&gt;&lt;strong&gt;Технический&lt;/strong&gt;&lt;/font&gt; &lt;font color=&quot;#fc0b0b&quot;&gt;&lt;strong&gt;совет&lt;/strong&gt;&lt;/font&gt;: Версия 2.0 рассчитана на количество заказов не более чем 60 в течение 25 календарных дней.&lt;/p&gt;
        ///&lt;p&gt;&amp;nbsp;&lt;/p&gt;.
        /// </summary>
        public static string Admin_TrialLimit_NewsPageCountOver {
            get {
                return ResourceManager.GetString("Admin_TrialLimit_NewsPageCountOver", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to &lt;p align=&quot;justify&quot;&gt;&lt;font color=&quot;#fc0b0b&quot;&gt;&lt;strong&gt;Технический совет&lt;/strong&gt;&lt;/font&gt;: Версия 2.0 рассчитана на количество заказов не более чем 60 в течение 25 календарных дней.&lt;/p&gt;
        ///&lt;p&gt;&amp;nbsp;&lt;/p&gt;.
        /// </summary>
        public static string Admin_TrialLimit_OrderCountOver {
            get {
                return ResourceManager.GetString("Admin_TrialLimit_OrderCountOver", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to &lt;p align=&quot;justify&quot;&gt;&lt;font color=&quot;#fc0b0b&quot;&gt;&lt;strong&gt;Технический совет&lt;/strong&gt;&lt;/font&gt;: Версия 2.0 рассчитана на каталог из 60 товаров.&lt;/p&gt;
        ///&lt;p&gt;&amp;nbsp;&lt;/p&gt;.
        /// </summary>
        public static string Admin_TrialLimit_ProductCountOver {
            get {
                return ResourceManager.GetString("Admin_TrialLimit_ProductCountOver", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Обновить страницу.
        /// </summary>
        public static string Admin_Update {
            get {
                return ResourceManager.GetString("Admin_Update", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Группа покупателей.
        /// </summary>
        public static string Admin_UserGroup_aspx {
            get {
                return ResourceManager.GetString("Admin_UserGroup_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Просмотр.
        /// </summary>
        public static string Admin_View {
            get {
                return ResourceManager.GetString("Admin_View", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Добавить.
        /// </summary>
        public static string Admin_ViewCustomer_Add {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Add", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Адресная книга.
        /// </summary>
        public static string Admin_ViewCustomer_AddressBook {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_AddressBook", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Количество.
        /// </summary>
        public static string Admin_ViewCustomer_Amount {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Amount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Просмотр карточки клиента.
        /// </summary>
        public static string Admin_ViewCustomer_aspx {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Данные по оплате.
        /// </summary>
        public static string Admin_ViewCustomer_Billing {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Billing", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Сменить пароль.
        /// </summary>
        public static string Admin_ViewCustomer_ChangePassword {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ChangePassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Изменить пароль.
        /// </summary>
        public static string Admin_ViewCustomer_ChangePassword1 {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ChangePassword1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Общие сведения.
        /// </summary>
        public static string Admin_ViewCustomer_CommonInfo {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_CommonInfo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Адрес.
        /// </summary>
        public static string Admin_ViewCustomer_ContactAddress {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactAddress", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Город.
        /// </summary>
        public static string Admin_ViewCustomer_ContactCity {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactCity", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Страна.
        /// </summary>
        public static string Admin_ViewCustomer_ContactCountry {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactCountry", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to E-mail.
        /// </summary>
        public static string Admin_ViewCustomer_ContactEmail {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactEmail", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Факс.
        /// </summary>
        public static string Admin_ViewCustomer_ContactFax {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactFax", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ICQ номер.
        /// </summary>
        public static string Admin_ViewCustomer_ContactICQ {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactICQ", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Контактное лицо.
        /// </summary>
        public static string Admin_ViewCustomer_ContactPerson {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactPerson", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Телефон.
        /// </summary>
        public static string Admin_ViewCustomer_ContactPhone {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactPhone", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Индекс.
        /// </summary>
        public static string Admin_ViewCustomer_ContactZip {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactZip", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Область.
        /// </summary>
        public static string Admin_ViewCustomer_ContactZone {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactZone", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Цена.
        /// </summary>
        public static string Admin_ViewCustomer_Cost {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Cost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Группа покупателей.
        /// </summary>
        public static string Admin_ViewCustomer_CustomerGroup {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_CustomerGroup", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to По умолчанию.
        /// </summary>
        public static string Admin_ViewCustomer_Default {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Default", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Пароли не совпадают. Обратиться к разработчику сайта для проверки.
        /// </summary>
        public static string Admin_ViewCustomer_DiffrentPasswords {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_DiffrentPasswords", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Редактировать.
        /// </summary>
        public static string Admin_ViewCustomer_Edit {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Edit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to E-mail.
        /// </summary>
        public static string Admin_ViewCustomer_Email {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Выполнение функции недоступно.&lt;br/&gt;Обратитесь к разработчику.
        /// </summary>
        public static string Admin_ViewCustomer_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_FuncNotAvailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Клиенты.
        /// </summary>
        public static string Admin_ViewCustomer_Header {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to История.
        /// </summary>
        public static string Admin_ViewCustomer_History {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_History", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Название.
        /// </summary>
        public static string Admin_ViewCustomer_ItemName {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ItemName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Фамилия.
        /// </summary>
        public static string Admin_ViewCustomer_LastName {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_LastName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Логин.
        /// </summary>
        public static string Admin_ViewCustomer_Login {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Login", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Сделать основным.
        /// </summary>
        public static string Admin_ViewCustomer_MakeDefault {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_MakeDefault", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Имя.
        /// </summary>
        public static string Admin_ViewCustomer_Name {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Новый пароль.
        /// </summary>
        public static string Admin_ViewCustomer_NewPassword {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_NewPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Подтверждение пароля.
        /// </summary>
        public static string Admin_ViewCustomer_NewPasswordConfirm {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_NewPasswordConfirm", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Записи отсутствуют.
        /// </summary>
        public static string Admin_ViewCustomer_NoRecords {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_NoRecords", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Неверный формат e-mail.
        /// </summary>
        public static string Admin_ViewCustomer_NotValidEmail {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_NotValidEmail", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to из.
        /// </summary>
        public static string Admin_ViewCustomer_Of {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Of", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Состав заказа.
        /// </summary>
        public static string Admin_ViewCustomer_OrderItems {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderItems", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Поиск.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_btnSearch {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_btnSearch", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to От кого.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_Buyer {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_Buyer", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to По номеру заказа:.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_ByID {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_ByID", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to По статусу заказа:.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_ByStatus {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_ByStatus", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Показать.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_Go {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_Go", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Дата заказа.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_OrderDate {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_OrderDate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Номер заказа.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_OrderNum {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_OrderNum", resourceCulture);
            }
        }
    }
}
