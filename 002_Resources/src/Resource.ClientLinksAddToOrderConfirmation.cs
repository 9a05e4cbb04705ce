namespace Resources {
    /// <summary>
    ///   Класс ресурса со строгой типизацией для поиска локализованных строк и т.д.
    /// </summary>
    // Этот класс был автоматически создан с помощью StronglyTypedResourceBuilder
    // класс через такие средства, как ResGen или Visual Studio.
    // Чтобы добавить или удалить член, измените файл .ResX и снова запустите ResGen
    // с параметром /str или перестройте свой проект VS.
    public partial class Resource {
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на URL-адрес для баннера. Сейчас используются: 
        ///
        ///120x120
        ///100x100
        ///150x50
        ///88x31
        ///468x60
        ///234x60
        ///125x125
        ///120x600
        ///120x90
        ///180x90
        ///200x200.
        /// </summary>
        public static string Client_LinksAdd_BannerURL {
            // Each call does a fresh lookup through ResourceManager. Nothing is cached in this
            // property, so a change of culture takes effect on the next read.
            get {
                // GetString looks the key up for resourceCulture and falls back through parent
                // cultures to the neutral resources. It returns null only when no level holds the
                // key, so callers building banner markup from this value should expect null if the
                // entry is removed.
                return ResourceManager.GetString("Client_LinksAdd_BannerURL", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Отмена.
        /// </summary>
        public static string Client_LinksAdd_Cancel {
            get {
                // The key string must match the entry name in the resources exactly, case
                // included. If the property is renamed without the key, or the key without the
                // entry, the lookup returns null instead of failing at build time.
                return ResourceManager.GetString("Client_LinksAdd_Cancel", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Выбрать раздел.
        /// </summary>
        public static string Client_LinksAdd_ChooseSection {
            get {
                return ResourceManager.GetString("Client_LinksAdd_ChooseSection", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Код&apos;а уже был загружен.
        /// </summary>
        public static string Client_LinksAdd_CodeNotLoaded {
            // This key and Client_LinksAdd_ListNotLoaded currently hold the same text, but they
            // are separate entries. Editing one leaves the other unchanged, so each can be
            // translated on its own.
            get {
                return ResourceManager.GetString("Client_LinksAdd_CodeNotLoaded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Комментарии ссылающегося сайта.
        /// </summary>
        public static string Client_LinksAdd_CommentsToLink {
            get {
                return ResourceManager.GetString("Client_LinksAdd_CommentsToLink", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Удаление ссылки..
        /// </summary>
        public static string Client_LinksAdd_DeleteLink {
            get {
                // This text ends in two periods, one belonging to the message and one added in the
                // summary. The stored value has the single period only.
                return ResourceManager.GetString("Client_LinksAdd_DeleteLink", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Удаление раздела..
        /// </summary>
        public static string Client_LinksAdd_DeleteSection {
            get {
                return ResourceManager.GetString("Client_LinksAdd_DeleteSection", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на E-mail.
        /// </summary>
        public static string Client_LinksAdd_Email {
            get {
                return ResourceManager.GetString("Client_LinksAdd_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Необходимо указать описание.
        /// </summary>
        public static string Client_LinksAdd_EnterDescription {
            get {
                return ResourceManager.GetString("Client_LinksAdd_EnterDescription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Необходимо указать email.
        /// </summary>
        public static string Client_LinksAdd_EnterEmail {
            get {
                return ResourceManager.GetString("Client_LinksAdd_EnterEmail", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Необходимо указать имя.
        /// </summary>
        public static string Client_LinksAdd_EnterName {
            get {
                return ResourceManager.GetString("Client_LinksAdd_EnterName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Задайте адрес ссылки..
        /// </summary>
        public static string Client_LinksAdd_EnterURL {
            get {
                return ResourceManager.GetString("Client_LinksAdd_EnterURL", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Ошибка.
        /// </summary>
        public static string Client_LinksAdd_Error1 {
            // The numbered error keys 1 to 6 are told apart only by their number. The text each
            // one carries is in its summary, so check it before reusing a number for another
            // message.
            get {
                return ResourceManager.GetString("Client_LinksAdd_Error1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ошибка в запросах.
        /// </summary>
        public static string Client_LinksAdd_Error2 {
            get {
                return ResourceManager.GetString("Client_LinksAdd_Error2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ошибка в ответах.
        /// </summary>
        public static string Client_LinksAdd_Error3 {
            get {
                return ResourceManager.GetString("Client_LinksAdd_Error3", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ошибка в проверке ссылки.
        /// </summary>
        public static string Client_LinksAdd_Error4 {
            get {
                return ResourceManager.GetString("Client_LinksAdd_Error4", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ошибка изменения раздела.
        /// </summary>
        public static string Client_LinksAdd_Error5 {
            get {
                return ResourceManager.GetString("Client_LinksAdd_Error5", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ошибка в процессе.
        /// </summary>
        public static string Client_LinksAdd_Error6 {
            get {
                return ResourceManager.GetString("Client_LinksAdd_Error6", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Заполните форму.
        /// </summary>
        public static string Client_LinksAdd_FillForm {
            get {
                return ResourceManager.GetString("Client_LinksAdd_FillForm", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Заполните форму:.
        /// </summary>
        public static string Client_LinksAdd_FillForm1 {
            // Client_LinksAdd_FillForm1 and Client_LinksAdd_FillForm2 hold the same text, which
            // ends in a colon. Client_LinksAdd_FillForm has the same words without the colon. Keep
            // the keys apart when translating, since each is read on its own.
            get {
                return ResourceManager.GetString("Client_LinksAdd_FillForm1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Заполните форму:.
        /// </summary>
        public static string Client_LinksAdd_FillForm2 {
            get {
                return ResourceManager.GetString("Client_LinksAdd_FillForm2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Найдите ссылку на Ваш сайт (со страницы с адресом). Для этого перейдите на указанную страницу и найдите ссылку на Ваш сайт..
        /// </summary>
        public static string Client_LinksAdd_FindLinkAt {
            get {
                return ResourceManager.GetString("Client_LinksAdd_FindLinkAt", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Ссылка добавлена в расdел.
        /// </summary>
        public static string Client_LinksAdd_LinkAddedToSection {
            // This text contains a Latin d inside an otherwise Cyrillic word. A search for the
            // word typed entirely in Cyrillic will not find this entry.
            get {
                return ResourceManager.GetString("Client_LinksAdd_LinkAddedToSection", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Комментарий в ссылку.
        /// </summary>
        public static string Client_LinksAdd_LinkDescription {
            get {
                return ResourceManager.GetString("Client_LinksAdd_LinkDescription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ссылка не добавлена.
        /// </summary>
        public static string Client_LinksAdd_LinkNotAdded {
            get {
                return ResourceManager.GetString("Client_LinksAdd_LinkNotAdded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Каталог ссылок.
        /// </summary>
        public static string Client_LinksAdd_LinksCatalog {
            get {
                return ResourceManager.GetString("Client_LinksAdd_LinksCatalog", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Обмен ссылками.
        /// </summary>
        public static string Client_LinksAdd_LinksExchange {
            get {
                return ResourceManager.GetString("Client_LinksAdd_LinksExchange", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Добавление ссылок.
        /// </summary>
        public static string Client_LinksAdd_LinksExchangeLinksAdding {
            get {
                return ResourceManager.GetString("Client_LinksAdd_LinksExchangeLinksAdding", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Код&apos;а уже был загружен.
        /// </summary>
        public static string Client_LinksAdd_ListNotLoaded {
            // This key shares its text with Client_LinksAdd_CodeNotLoaded. The two are looked up
            // independently, so a translation has to supply both.
            get {
                return ResourceManager.GetString("Client_LinksAdd_ListNotLoaded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Адрес страницы, на которой расположен Ваш сайт с указанной ссылкой.
        /// </summary>
        public static string Client_LinksAdd_PageURL {
            get {
                return ResourceManager.GetString("Client_LinksAdd_PageURL", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Запрос проверки отправлен.
        /// </summary>
        public static string Client_LinksAdd_QuerySent {
            get {
                return ResourceManager.GetString("Client_LinksAdd_QuerySent", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Корень.
        /// </summary>
        public static string Client_LinksAdd_Root {
            get {
                return ResourceManager.GetString("Client_LinksAdd_Root", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Раздел.
        /// </summary>
        public static string Client_LinksAdd_Section {
            get {
                return ResourceManager.GetString("Client_LinksAdd_Section", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Раздел добавлен.
        /// </summary>
        public static string Client_LinksAdd_SectionAdded {
            get {
                return ResourceManager.GetString("Client_LinksAdd_SectionAdded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Имя раздела.
        /// </summary>
        public static string Client_LinksAdd_SectionName {
            get {
                return ResourceManager.GetString("Client_LinksAdd_SectionName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Такого раздела не существует.
        /// </summary>
        public static string Client_LinksAdd_SectionNotExsists {
            get {
                // The key is spelled Exsists, and only that spelling finds the entry.
                return ResourceManager.GetString("Client_LinksAdd_SectionNotExsists", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Раздел будет добавлен.
        /// </summary>
        public static string Client_LinksAdd_SectionWilBeAdded {
            get {
                // The key is spelled WilBeAdded, and only that spelling finds the entry.
                return ResourceManager.GetString("Client_LinksAdd_SectionWilBeAdded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Адрес вашего сайта.
        /// </summary>
        public static string Client_LinksAdd_SiteURL {
            get {
                return ResourceManager.GetString("Client_LinksAdd_SiteURL", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ссылка.
        /// </summary>
        public static string Client_LinksAdd_URLLink {
            get {
                return ResourceManager.GetString("Client_LinksAdd_URLLink", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Используя код выше, установите ссылку &quot;nofollow&quot; на Ваш сайт.
        /// </summary>
        public static string Client_LinksAdd_UseFollowCode {
            get {
                // The quotation marks around nofollow are stored as plain characters. The summary
                // shows them XML-escaped because it is XML documentation.
                return ResourceManager.GetString("Client_LinksAdd_UseFollowCode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ссылка не найдена.
        /// </summary>
        public static string Client_LinksAdd_WrongLink {
            get {
                return ResourceManager.GetString("Client_LinksAdd_WrongLink", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Неправильное значение.
        /// </summary>
        public static string Client_LinksAdd_WrongValue {
            get {
                return ResourceManager.GetString("Client_LinksAdd_WrongValue", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Ваш email.
        /// </summary>
        public static string Client_LinksAdd_YourEmail {
            get {
                return ResourceManager.GetString("Client_LinksAdd_YourEmail", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ваш раздел.
        /// </summary>
        public static string Client_LinksAdd_YourSection {
            get {
                return ResourceManager.GetString("Client_LinksAdd_YourSection", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ваш сайт находится по адресу.
        /// </summary>
        public static string Client_LinksAdd_YourSiteURL {
            get {
                return ResourceManager.GetString("Client_LinksAdd_YourSiteURL", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Вход.
        /// </summary>
        public static string Client_LoginTrial_Enter {
            get {
                return ResourceManager.GetString("Client_LoginTrial_Enter", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Пароль.
        /// </summary>
        public static string Client_LoginTrial_Password {
            get {
                return ResourceManager.GetString("Client_LoginTrial_Password", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Введите пароль для доступа к странице.
        /// </summary>
        public static string Client_LoginTrial_Title {
            get {
                return ResourceManager.GetString("Client_LoginTrial_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Неверный пароль.
        /// </summary>
        public static string Client_LoginTrial_WrongPass {
            get {
                return ResourceManager.GetString("Client_LoginTrial_WrongPass", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Аккаунт.
        /// </summary>
        public static string Client_MasterPage_Account {
            get {
                return ResourceManager.GetString("Client_MasterPage_Account", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Администрирование.
        /// </summary>
        public static string Client_MasterPage_Administration {
            get {
                return ResourceManager.GetString("Client_MasterPage_Administration", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Администраторов онлайн.
        /// </summary>
        public static string Client_MasterPage_AdminPanel_Online {
            get {
                return ResourceManager.GetString("Client_MasterPage_AdminPanel_Online", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Расширенный поиск.
        /// </summary>
        public static string Client_MasterPage_AdvancedSearch {
            get {
                return ResourceManager.GetString("Client_MasterPage_AdvancedSearch", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Все (категории).
        /// </summary>
        public static string Client_MasterPage_AllCategory {
            get {
                return ResourceManager.GetString("Client_MasterPage_AllCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Все (новости).
        /// </summary>
        public static string Client_MasterPage_AllNews {
            get {
                return ResourceManager.GetString("Client_MasterPage_AllNews", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Внимание.
        /// </summary>
        public static string Client_MasterPage_Attention {
            get {
                return ResourceManager.GetString("Client_MasterPage_Attention", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Аутентификация.
        /// </summary>
        public static string Client_MasterPage_Auth {
            get {
                return ResourceManager.GetString("Client_MasterPage_Auth", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Вход в систему.
        /// </summary>
        public static string Client_MasterPage_Authorization {
            get {
                return ResourceManager.GetString("Client_MasterPage_Authorization", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Каталог.
        /// </summary>
        public static string Client_MasterPage_Catalog {
            get {
                return ResourceManager.GetString("Client_MasterPage_Catalog", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Выбор валюты.
        /// </summary>
        public static string Client_MasterPage_ChoiceCurrency {
            get {
                return ResourceManager.GetString("Client_MasterPage_ChoiceCurrency", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Компания.
        /// </summary>
        public static string Client_MasterPage_Company {
            get {
                return ResourceManager.GetString("Client_MasterPage_Company", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Все права защищены.
        /// </summary>
        public static string Client_MasterPage_Copyright {
            get {
                return ResourceManager.GetString("Client_MasterPage_Copyright", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Разработка интернет-магазинов.
        /// </summary>
        public static string Client_MasterPage_CopyrightITM {
            get {
                return ResourceManager.GetString("Client_MasterPage_CopyrightITM", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Copyright.
        /// </summary>
        public static string Client_MasterPage_CopyrightTitle {
            get {
                return ResourceManager.GetString("Client_MasterPage_CopyrightTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Валюта.
        /// </summary>
        public static string Client_MasterPage_Currency {
            get {
                return ResourceManager.GetString("Client_MasterPage_Currency", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Текущая версия : {.
        /// </summary>
        public static string Client_MasterPage_CurrentVersion {
            // This text ends in an opening brace. If it is ever passed to string.Format as the
            // format string, the brace is read as the start of a placeholder rather than as
            // literal text.
            get {
                return ResourceManager.GetString("Client_MasterPage_CurrentVersion", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Вход в админку.
        /// </summary>
        public static string Client_MasterPage_EnterAdmin {
            get {
                return ResourceManager.GetString("Client_MasterPage_EnterAdmin", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Выход.
        /// </summary>
        public static string Client_MasterPage_Exit {
            get {
                return ResourceManager.GetString("Client_MasterPage_Exit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Выйти из аккаунта.
        /// </summary>
        public static string Client_MasterPage_ExitToolTip {
            get {
                return ResourceManager.GetString("Client_MasterPage_ExitToolTip", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Обратная связь.
        /// </summary>
        public static string Client_MasterPage_Feedback {
            get {
                return ResourceManager.GetString("Client_MasterPage_Feedback", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Найти.
        /// </summary>
        public static string Client_MasterPage_Find {
            get {
                return ResourceManager.GetString("Client_MasterPage_Find", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Забыли пароль?.
        /// </summary>
        public static string Client_MasterPage_FogotPassword {
            // Client_MasterPage_FogotPassword and Client_MasterPage_RecoveryPassword hold the same
            // text. The key spelling here must stay as it is, because the lookup compares it
            // character for character.
            get {
                return ResourceManager.GetString("Client_MasterPage_FogotPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Привет, .
        /// </summary>
        public static string Client_MasterPage_Hello {
            // This text ends in a comma and a space, so it reads as a prefix for whatever is
            // placed after it. A translation that drops the trailing space runs the next word into
            // it.
            get {
                return ResourceManager.GetString("Client_MasterPage_Hello", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на В корзине.
        /// </summary>
        public static string Client_MasterPage_InBasket {
            get {
                return ResourceManager.GetString("Client_MasterPage_InBasket", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на На сумму.
        /// </summary>
        public static string Client_MasterPage_InSum {
            get {
                return ResourceManager.GetString("Client_MasterPage_InSum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ограниченный функционал.
        /// </summary>
        public static string Client_MasterPage_LimitedFunc {
            get {
                return ResourceManager.GetString("Client_MasterPage_LimitedFunc", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Вход.
        /// </summary>
        public static string Client_MasterPage_Login {
            // Client_MasterPage_Login, Client_MasterPage_SignIn and Client_LoginTrial_Enter
            // currently hold the same word under three keys. A caller reads whichever key it
            // names, so changing one does not change the others.
            get {
                return ResourceManager.GetString("Client_MasterPage_Login", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Главная.
        /// </summary>
        public static string Client_MasterPage_Main {
            get {
                return ResourceManager.GetString("Client_MasterPage_Main", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Главная страница.
        /// </summary>
        public static string Client_MasterPage_MainPage {
            get {
                return ResourceManager.GetString("Client_MasterPage_MainPage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Мой аккаунт.
        /// </summary>
        public static string Client_MasterPage_MyAccount {
            get {
                return ResourceManager.GetString("Client_MasterPage_MyAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Название.
        /// </summary>
        public static string Client_MasterPage_Name {
            get {
                return ResourceManager.GetString("Client_MasterPage_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Новости.
        /// </summary>
        public static string Client_MasterPage_News {
            get {
                return ResourceManager.GetString("Client_MasterPage_News", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Подписка на новости.
        /// </summary>
        public static string Client_MasterPage_NewsSubscription {
            get {
                return ResourceManager.GetString("Client_MasterPage_NewsSubscription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Отписка от новостей.
        /// </summary>
        public static string Client_MasterPage_NewsUnsubscription {
            get {
                return ResourceManager.GetString("Client_MasterPage_NewsUnsubscription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Оповещение.
        /// </summary>
        public static string Client_MasterPage_Notify {
            get {
                return ResourceManager.GetString("Client_MasterPage_Notify", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Пароль.
        /// </summary>
        public static string Client_MasterPage_Password {
            get {
                return ResourceManager.GetString("Client_MasterPage_Password", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Забыли пароль?.
        /// </summary>
        public static string Client_MasterPage_RecoveryPassword {
            get {
                return ResourceManager.GetString("Client_MasterPage_RecoveryPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Регистрация.
        /// </summary>
        public static string Client_MasterPage_Registration {
            get {
                return ResourceManager.GetString("Client_MasterPage_Registration", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Все права защищены.
        /// </summary>
        public static string Client_MasterPage_RightsReserved {
            get {
                return ResourceManager.GetString("Client_MasterPage_RightsReserved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Поиск.
        /// </summary>
        public static string Client_MasterPage_Search {
            get {
                return ResourceManager.GetString("Client_MasterPage_Search", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Разделы.
        /// </summary>
        public static string Client_MasterPage_Sections {
            get {
                return ResourceManager.GetString("Client_MasterPage_Sections", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Скрипт интернет-магазина.
        /// </summary>
        public static string Client_MasterPage_ShopScript {
            get {
                return ResourceManager.GetString("Client_MasterPage_ShopScript", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Вход.
        /// </summary>
        public static string Client_MasterPage_SignIn {
            get {
                return ResourceManager.GetString("Client_MasterPage_SignIn", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Темы.
        /// </summary>
        public static string Client_MasterPage_Themes {
            get {
                return ResourceManager.GetString("Client_MasterPage_Themes", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Для активации Вашего аккаунта используйте ссылку, полученую по почте, после регистрации.
        /// </summary>
        public static string Client_MasterPage_ToActivate {
            get {
                return ResourceManager.GetString("Client_MasterPage_ToActivate", resourceCulture);
            }
        }

        /// <summary>
        ///   Поиск локализованной строки, похожей на Отписка от рассылки.
        /// </summary>
        public static string Client_MasterPage_Unsubscribe {
            get {
                return ResourceManager.GetString("Client_MasterPage_Unsubscribe", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Версия.
        /// </summary>
        public static string Client_MasterPage_Version {
            get {
                return ResourceManager.GetString("Client_MasterPage_Version", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Просмотр корзины.
        /// </summary>
        public static string Client_MasterPage_ViewBasket {
            get {
                return ResourceManager.GetString("Client_MasterPage_ViewBasket", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Неверный пароль.
        /// </summary>
        public static string Client_MasterPage_WrongPassword {
            // This key is separate from Client_LoginTrial_WrongPass even though both hold the same
            // text.
            get {
                return ResourceManager.GetString("Client_MasterPage_WrongPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ваша.
        /// </summary>
        public static string Client_MasterPage_Your {
            get {
                return ResourceManager.GetString("Client_MasterPage_Your", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ваша корзина.
        /// </summary>
        public static string Client_MasterPage_YourBasket {
            get {
                return ResourceManager.GetString("Client_MasterPage_YourBasket", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ваша компания.
        /// </summary>
        public static string Client_MasterPage_YourCompanyName {
            get {
                return ResourceManager.GetString("Client_MasterPage_YourCompanyName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Добавить.
        /// </summary>
        public static string Client_MyAccount_Add {
            get {
                return ResourceManager.GetString("Client_MyAccount_Add", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Адрес.
        /// </summary>
        public static string Client_MyAccount_Address {
            get {
                return ResourceManager.GetString("Client_MyAccount_Address", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Адресная книга.
        /// </summary>
        public static string Client_MyAccount_AddressBook {
            get {
                return ResourceManager.GetString("Client_MyAccount_AddressBook", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Назад.
        /// </summary>
        public static string Client_MyAccount_Back {
            get {
                return ResourceManager.GetString("Client_MyAccount_Back", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Изменить.
        /// </summary>
        public static string Client_MyAccount_Change {
            get {
                return ResourceManager.GetString("Client_MyAccount_Change", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на смена пароля.
        /// </summary>
        public static string Client_MyAccount_ChangePassword {
            // Client_MyAccount_ChangePassword starts with a lowercase letter and
            // Client_MyAccount_ChangePassword1 with a capital. Client_MyAccount_ChangingPassword
            // carries a trailing ellipsis. Each is a separate entry.
            get {
                return ResourceManager.GetString("Client_MyAccount_ChangePassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Смена пароля.
        /// </summary>
        public static string Client_MyAccount_ChangePassword1 {
            get {
                return ResourceManager.GetString("Client_MyAccount_ChangePassword1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Смена пароля....
        /// </summary>
        public static string Client_MyAccount_ChangingPassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_ChangingPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Город.
        /// </summary>
        public static string Client_MyAccount_City {
            get {
                return ResourceManager.GetString("Client_MyAccount_City", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Общая информация.
        /// </summary>
        public static string Client_MyAccount_CommonInf {
            get {
                return ResourceManager.GetString("Client_MyAccount_CommonInf", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Контакт.
        /// </summary>
        public static string Client_MyAccount_Contact {
            get {
                return ResourceManager.GetString("Client_MyAccount_Contact", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Контактная информация.
        /// </summary>
        public static string Client_MyAccount_ContactInf {
            get {
                return ResourceManager.GetString("Client_MyAccount_ContactInf", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Контактное лицо.
        /// </summary>
        public static string Client_MyAccount_ContactPerson {
            get {
                return ResourceManager.GetString("Client_MyAccount_ContactPerson", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Продолжить оформление заказа.
        /// </summary>
        public static string Client_MyAccount_ContinueOrder {
            get {
                return ResourceManager.GetString("Client_MyAccount_ContinueOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Стоимость.
        /// </summary>
        public static string Client_MyAccount_Cost {
            get {
                return ResourceManager.GetString("Client_MyAccount_Cost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Кол.
        /// </summary>
        public static string Client_MyAccount_Count {
            // This text and Client_OrderConfirmation_Count hold the same short label. They are
            // looked up separately, so shortening or expanding one leaves the other as is.
            get {
                return ResourceManager.GetString("Client_MyAccount_Count", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Страна.
        /// </summary>
        public static string Client_MyAccount_Country {
            get {
                return ResourceManager.GetString("Client_MyAccount_Country", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Данные успешно сохранены.
        /// </summary>
        public static string Client_MyAccount_DataSuccessSaved {
            get {
                return ResourceManager.GetString("Client_MyAccount_DataSuccessSaved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на По умолчанию.
        /// </summary>
        public static string Client_MyAccount_Default {
            get {
                return ResourceManager.GetString("Client_MyAccount_Default", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Использовать по умолчанию.
        /// </summary>
        public static string Client_MyAccount_Default2 {
            get {
                return ResourceManager.GetString("Client_MyAccount_Default2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Удалить.
        /// </summary>
        public static string Client_MyAccount_Delete {
            get {
                return ResourceManager.GetString("Client_MyAccount_Delete", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Доставка.
        /// </summary>
        public static string Client_MyAccount_Delivery {
            get {
                return ResourceManager.GetString("Client_MyAccount_Delivery", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Адрес доставки.
        /// </summary>
        public static string Client_MyAccount_DeliveryAddress {
            get {
                return ResourceManager.GetString("Client_MyAccount_DeliveryAddress", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Стоимость доставки.
        /// </summary>
        public static string Client_MyAccount_DeliveryCost {
            get {
                return ResourceManager.GetString("Client_MyAccount_DeliveryCost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Метод доставки.
        /// </summary>
        public static string Client_MyAccount_DeliveryMethod {
            get {
                return ResourceManager.GetString("Client_MyAccount_DeliveryMethod", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Скидка.
        /// </summary>
        public static string Client_MyAccount_Discount {
            get {
                return ResourceManager.GetString("Client_MyAccount_Discount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Изменить.
        /// </summary>
        public static string Client_MyAccount_Edit {
            get {
                return ResourceManager.GetString("Client_MyAccount_Edit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Факс.
        /// </summary>
        public static string Client_MyAccount_Fax {
            get {
                return ResourceManager.GetString("Client_MyAccount_Fax", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на ФИО.
        /// </summary>
        public static string Client_MyAccount_FIO {
            get {
                return ResourceManager.GetString("Client_MyAccount_FIO", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Аккаунт.
        /// </summary>
        public static string Client_MyAccount_Header {
            get {
                return ResourceManager.GetString("Client_MyAccount_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Логин.
        /// </summary>
        public static string Client_MyAccount_Login {
            get {
                return ResourceManager.GetString("Client_MyAccount_Login", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Сначала дешевые. 
        /// </summary>
        public static string Client_MyAccount_LowToHigh {
            // The text held under this key ends in a space, and that space is part of the value
            // GetString returns.
            get {
                return ResourceManager.GetString("Client_MyAccount_LowToHigh", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Мой аккаунт.
        /// </summary>
        public static string Client_MyAccount_MyAccount {
            get {
                return ResourceManager.GetString("Client_MyAccount_MyAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Имя.
        /// </summary>
        public static string Client_MyAccount_Name {
            get {
                return ResourceManager.GetString("Client_MyAccount_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на имя.
        /// </summary>
        public static string Client_MyAccount_Name1 {
            // Client_MyAccount_Name1 is the lowercase counterpart of Client_MyAccount_Name. The
            // two are looked up independently.
            get {
                return ResourceManager.GetString("Client_MyAccount_Name1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Новый пароль.
        /// </summary>
        public static string Client_MyAccount_NewPassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_NewPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Новый пароль (еще раз).
        /// </summary>
        public static string Client_MyAccount_NewPasswordAgain {
            get {
                return ResourceManager.GetString("Client_MyAccount_NewPasswordAgain", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Подписка на новости рассылки.
        /// </summary>
        public static string Client_MyAccount_NewsSubscribe {
            get {
                return ResourceManager.GetString("Client_MyAccount_NewsSubscribe", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Старый пароль.
        /// </summary>
        public static string Client_MyAccount_OldPassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_OldPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Состав заказа.
        /// </summary>
        public static string Client_MyAccount_OrderContent {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderContent", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Стоимость заказа.
        /// </summary>
        public static string Client_MyAccount_OrderCost {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderCost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на История заказов.
        /// </summary>
        public static string Client_MyAccount_OrderHistory {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderHistory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Номер заказа.
        /// </summary>
        public static string Client_MyAccount_OrderNum {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderNum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Время заказа.
        /// </summary>
        public static string Client_MyAccount_OrderTime {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderTime", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Введенные пароли не совпадают.
        /// </summary>
        public static string Client_MyAccount_PasswordDiffrent {
            get {
                // The key is spelled Diffrent, and lookups use that exact spelling.
                return ResourceManager.GetString("Client_MyAccount_PasswordDiffrent", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Пароль успешно изменен.
        /// </summary>
        public static string Client_MyAccount_PasswordSaved {
            get {
                return ResourceManager.GetString("Client_MyAccount_PasswordSaved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Пароль должен содержать как минимум одну цифру.
        /// </summary>
        public static string Client_MyAccount_PasswordSecure {
            get {
                return ResourceManager.GetString("Client_MyAccount_PasswordSecure", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Плательщик.
        /// </summary>
        public static string Client_MyAccount_Payer {
            get {
                return ResourceManager.GetString("Client_MyAccount_Payer", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Оплата.
        /// </summary>
        public static string Client_MyAccount_Payment {
            get {
                return ResourceManager.GetString("Client_MyAccount_Payment", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Метод оплаты.
        /// </summary>
        public static string Client_MyAccount_PayMethod {
            get {
                return ResourceManager.GetString("Client_MyAccount_PayMethod", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Телефон.
        /// </summary>
        public static string Client_MyAccount_Phone {
            get {
                return ResourceManager.GetString("Client_MyAccount_Phone", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Почтовый код.
        /// </summary>
        public static string Client_MyAccount_Postcode {
            get {
                return ResourceManager.GetString("Client_MyAccount_Postcode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Цена за единицу.
        /// </summary>
        public static string Client_MyAccount_PricePerUnit {
            get {
                return ResourceManager.GetString("Client_MyAccount_PricePerUnit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Обработка запроса....
        /// </summary>
        public static string Client_MyAccount_ProcessingQuery {
            get {
                return ResourceManager.GetString("Client_MyAccount_ProcessingQuery", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Товар.
        /// </summary>
        public static string Client_MyAccount_Products {
            get {
                return ResourceManager.GetString("Client_MyAccount_Products", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Дата регистрации.
        /// </summary>
        public static string Client_MyAccount_RegDate {
            get {
                return ResourceManager.GetString("Client_MyAccount_RegDate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Регион.
        /// </summary>
        public static string Client_MyAccount_Region {
            get {
                return ResourceManager.GetString("Client_MyAccount_Region", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Область.
        /// </summary>
        public static string Client_MyAccount_State {
            get {
                return ResourceManager.GetString("Client_MyAccount_State", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Фамилия *.
        /// </summary>
        public static string Client_MyAccount_Surname {
            // The text under this key includes a trailing asterisk as part of the label itself.
            // Any required-field marker shown through it comes from the resource value, not from
            // the page.
            get {
                return ResourceManager.GetString("Client_MyAccount_Surname", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на На сумму.
        /// </summary>
        public static string Client_MyAccount_Total {
            // Client_MyAccount_Total holds the same text as Client_MasterPage_InSum but is a
            // separate entry.
            get {
                return ResourceManager.GetString("Client_MyAccount_Total", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Общая сумма.
        /// </summary>
        public static string Client_MyAccount_TotalSum {
            get {
                return ResourceManager.GetString("Client_MyAccount_TotalSum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Пользователь.
        /// </summary>
        public static string Client_MyAccount_UserInf {
            get {
                return ResourceManager.GetString("Client_MyAccount_UserInf", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Неверный старый пароль.
        /// </summary>
        public static string Client_MyAccount_WrongOldPassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_WrongOldPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ваш комментарий.
        /// </summary>
        public static string Client_MyAccount_YourComment {
            get {
                return ResourceManager.GetString("Client_MyAccount_YourComment", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Еще....
        /// </summary>
        public static string Client_News_More {
            get {
                return ResourceManager.GetString("Client_News_More", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Новости.
        /// </summary>
        public static string Client_News_News {
            get {
                return ResourceManager.GetString("Client_News_News", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ошибочные параметры.
        /// </summary>
        public static string Client_NewsView_WrongParameters {
            get {
                return ResourceManager.GetString("Client_NewsView_WrongParameters", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Аккаунт.
        /// </summary>
        public static string Client_OrderConfirmation_Account {
            get {
                // Several order confirmation keys repeat texts from the account and master page
                // groups. Each lookup uses its own key, so a translation must fill every group.
                return ResourceManager.GetString("Client_OrderConfirmation_Account", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Адрес.
        /// </summary>
        public static string Client_OrderConfirmation_Address {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Address", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Добавьте Ваш Адрес / Выберите ниже.
        /// </summary>
        public static string Client_OrderConfirmation_AddUpdateAddress {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_AddUpdateAddress", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на После.
        /// </summary>
        public static string Client_OrderConfirmation_After {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_After", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Внимание.
        /// </summary>
        public static string Client_OrderConfirmation_Attention {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Attention", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Аутентификация.
        /// </summary>
        public static string Client_OrderConfirmation_Auth {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Auth", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Авторизируйтесь или заполните все обязательные поля данных для заказа.
        /// </summary>
        public static string Client_OrderConfirmation_AuthAndOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_AuthAndOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Назад.
        /// </summary>
        public static string Client_OrderConfirmation_Back {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Back", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Стать нашим пользователем.
        /// </summary>
        public static string Client_OrderConfirmation_BecomeOurUser {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_BecomeOurUser", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Изменить.
        /// </summary>
        public static string Client_OrderConfirmation_Change {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Change", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Внесение изменений....
        /// </summary>
        public static string Client_OrderConfirmation_Changing {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Changing", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Проверка.
        /// </summary>
        public static string Client_OrderConfirmation_Check {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Check", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Выберите метод заказа:.
        /// </summary>
        public static string Client_OrderConfirmation_ChooseOrderMethod {
            // The text under this key ends in a colon before the closing period shown in the
            // summary. The colon is part of the value.
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ChooseOrderMethod", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Комментарий.
        /// </summary>
        public static string Client_OrderConfirmation_Comment {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Comment", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Подтверждение.
        /// </summary>
        public static string Client_OrderConfirmation_Confirmation {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Confirmation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Контактное лицо.
        /// </summary>
        public static string Client_OrderConfirmation_ContactPerson {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ContactPerson", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Продолжить оформление заказа.
        /// </summary>
        public static string Client_OrderConfirmation_ContinueOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ContinueOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Стоимость.
        /// </summary>
        public static string Client_OrderConfirmation_Cost {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Cost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Кол.
        /// </summary>
        public static string Client_OrderConfirmation_Count {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Count", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Страна.
        /// </summary>
        public static string Client_OrderConfirmation_Country {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Country", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Ваши параметры....
        /// </summary>
        public static string Client_OrderConfirmation_CustomOptions {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_CustomOptions", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Дата.
        /// </summary>
        public static string Client_OrderConfirmation_Date {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на По умолчанию.
        /// </summary>
        public static string Client_OrderConfirmation_Default {
            // Client_OrderConfirmation_Default and Client_MyAccount_Default hold the same text
            // under different keys. Client_MyAccount_Default2 holds a longer form.
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Default", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Адрес доставки.
        /// </summary>
        public static string Client_OrderConfirmation_DeliveryAddress {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DeliveryAddress", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Стоимость доставки.
        /// </summary>
        public static string Client_OrderConfirmation_DeliveryCost {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DeliveryCost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Метод доставки.
        /// </summary>
        public static string Client_OrderConfirmation_DeliveryMethod {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DeliveryMethod", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Скидка.
        /// </summary>
        public static string Client_OrderConfirmation_Discount {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Discount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Поиск локализованной строки, похожей на Оформить.
        /// </summary>
        public static string Client_OrderConfirmation_DrawUp {
            get {
                // Like every property here, this one returns a string that can be null when
                // neither the culture nor the neutral resources hold the key. Callers that
                // concatenate it get an empty piece rather than an exception.
                return ResourceManager.GetString("Client_OrderConfirmation_DrawUp", resourceCulture);
            }
        }
    }
}
