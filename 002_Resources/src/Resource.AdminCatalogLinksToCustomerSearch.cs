namespace Resources {
    /// <summary>
    ///    Класс ресурсов со строгой типизацией для поиска локализованных строк и пр.
    /// </summary>
    // Этот класс был автоматически создан при помощи StronglyTypedResourceBuilder
    // класс средствами таких средств, как ResGen или Visual Studio.
    // Чтобы добавить или удалить член, измените файл .ResX и снова запустите ResGen
    // с параметром /str, или перестройте свой проект VS.
    public partial class Resource {
        
        public static string Admin_CatalogLinks_EnterName {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EnterName", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EnterNumberAtSorting {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EnterNumberAtSorting", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EnterNumberMoreZero {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EnterNumberMoreZero", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EnterURLPage {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EnterURLPage", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EnterURLSite {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EnterURLSite", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error1 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error1", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error10 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error10", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error11 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error11", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error12 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error12", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error13 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error13", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error14 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error14", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error15 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error15", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error16 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error16", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error17 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error17", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error18 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error18", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error2 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error2", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error3 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error3", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error4 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error4", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error5 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error5", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error6 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error6", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error7 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error7", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error8 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error8", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Error9 {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Error9", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_ErrorWhileReceiveId {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_ErrorWhileReceiveId", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Hidden {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Hidden", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_HiddenInCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_HiddenInCategory", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_IdIsBusy {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_IdIsBusy", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_LinkAdded {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_LinkAdded", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_LinkEdited {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_LinkEdited", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_LinkExchange {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_LinkExchange", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_LinkIdStar {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_LinkIdStar", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_MailBody {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_MailBody", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Name {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Name", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_NoInactiveLinks {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_NoInactiveLinks", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_PageURLStar {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_PageURLStar", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_PageWithLink {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_PageWithLink", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_ParentCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_ParentCategory", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_ParentCategoryNotExist {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_ParentCategoryNotExist", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_QDeleteLink {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_QDeleteLink", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Root {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Root", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Save {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Save", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Select {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Select", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Show {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Show", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_ShowNotActiveLink {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_ShowNotActiveLink", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Site {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Site", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_SiteURLStar {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_SiteURLStar", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Sorting {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Sorting", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_View {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_View", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_ViewEditAddCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_ViewEditAddCategory", resourceCulture);
            }
        }
        
        public static string Admin_CleanUp_CleaningComplete {
            get {
                return ResourceManager.GetString("Admin_CleanUp_CleaningComplete", resourceCulture);
            }
        }
        
        public static string Admin_CleanUp_ClearPhotos {
            get {
                return ResourceManager.GetString("Admin_CleanUp_ClearPhotos", resourceCulture);
            }
        }
        
        public static string Admin_CleanUp_DeletedFiles {
            get {
                return ResourceManager.GetString("Admin_CleanUp_DeletedFiles", resourceCulture);
            }
        }
        
        public static string Admin_CleanUp_Title {
            get {
                return ResourceManager.GetString("Admin_CleanUp_Title", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_AllowChangeCatalogView {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_AllowChangeCatalogView", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_aspx {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_aspx", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_BestSellers {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_BestSellers", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Catalog {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Catalog", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Change {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Change", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ChangeAdminPassword {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ChangeAdminPassword", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ChangesSaved {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ChangesSaved", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_CommonSettings {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_CommonSettings", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ConfirmFail {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ConfirmFail", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ConfirmPassword {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ConfirmPassword", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Currency {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Currency", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_DecrementProductsCount {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DecrementProductsCount", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_DefaultCatalogView {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DefaultCatalogView", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_DefaultCurrency {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DefaultCurrency", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_DefaultMainPageView {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DefaultMainPageView", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_DefaultSearchView {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DefaultSearchView", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_DefaultUnit {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DefaultUnit", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_DefaultView {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DefaultView", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_DemoNotCustom {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DemoNotCustom", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EmailDistrib {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailDistrib", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EmailForComment {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForComment", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EmailForFeedBack {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForFeedBack", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EmailForOrders {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForOrders", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EmailForQuestions {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForQuestions", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EmailForReports {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForReports", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EmailSettings {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailSettings", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EnableCatalogViewChange {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EnableCatalogViewChange", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EnableMainPageViewChange {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EnableMainPageViewChange", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_EnableSearchViewChange {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EnableSearchViewChange", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Format {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Format", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Header {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Header", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ImgAlt {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ImgAlt", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Language {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Language", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_LinkAuxWap {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_LinkAuxWap", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_LinkDefaultWap {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_LinkDefaultWap", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_LinksExchange {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_LinksExchange", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_LogoImage {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_LogoImage", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_MainPageImage {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_MainPageImage", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_MetaDescription {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_MetaDescription", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_MetaKeys {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_MetaKeys", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_News {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_News", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NewsSubscription {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NewsSubscription", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Next {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Next", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NoEmail {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoEmail", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NoLogin {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoLogin", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NoNumberPerPage {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoNumberPerPage", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NoNumberPortEmail {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoNumberPortEmail", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NoPassword {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoPassword", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NoSmtp {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoSmtp", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NotifyEmails {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NotifyEmails", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NoURL {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoURL", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_NoWapLink {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoWapLink", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Password {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Password", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_PasswordsMustMatch {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_PasswordsMustMatch", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_PdaAddress {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_PdaAddress", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Port {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Port", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ProductPerPage {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ProductPerPage", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_SeeProduct {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_SeeProduct", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ShopName {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShopName", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ShoppingCart {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShoppingCart", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ShopURL {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShopURL", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ShowKeys {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShowKeys", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_ShowSomeVars {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShowSomeVars", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_SiteMap {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_SiteMap", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_SmtpServer {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_SmtpServer", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_SupportLogin {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_SupportLogin", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_SupportPassword {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_SupportPassword", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabCatalog {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabCatalog", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabDesign {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabDesign", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabGeneral {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabGeneral", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabMail {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabMail", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabMailServer {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabMailServer", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabOrderConfirmation {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabOrderConfirmation", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabOther {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabOther", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabProfiles {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabProfiles", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabSecurity {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabSecurity", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabSeo {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabSeo", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_TabUnits {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_TabUnits", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Themes {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Themes", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Title {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Title", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_UseAmountLimit {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_UseAmountLimit", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_UserGID {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_UserGID", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Version {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Version", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_View {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_View", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_Voting {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Voting", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_WapAddress {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_WapAddress", resourceCulture);
            }
        }
        
        public static string Admin_CommonSettings_WapSettings {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_WapSettings", resourceCulture);
            }
        }
        
        public static string Admin_Country_aspx {
            get {
                return ResourceManager.GetString("Admin_Country_aspx", resourceCulture);
            }
        }
        
        public static string Admin_Country_Header {
            get {
                return ResourceManager.GetString("Admin_Country_Header", resourceCulture);
            }
        }
        
        public static string Admin_Country_ISO2 {
            get {
                return ResourceManager.GetString("Admin_Country_ISO2", resourceCulture);
            }
        }
        
        public static string Admin_Country_ISO2More2 {
            get {
                return ResourceManager.GetString("Admin_Country_ISO2More2", resourceCulture);
            }
        }
        
        public static string Admin_Country_ISO3 {
            get {
                return ResourceManager.GetString("Admin_Country_ISO3", resourceCulture);
            }
        }
        
        public static string Admin_Country_ISO3More3 {
            get {
                return ResourceManager.GetString("Admin_Country_ISO3More3", resourceCulture);
            }
        }
        
        public static string Admin_Country_Loading {
            get {
                return ResourceManager.GetString("Admin_Country_Loading", resourceCulture);
            }
        }
        
        public static string Admin_Country_Name {
            get {
                return ResourceManager.GetString("Admin_Country_Name", resourceCulture);
            }
        }
        
        public static string Admin_Country_NoISO2 {
            get {
                return ResourceManager.GetString("Admin_Country_NoISO2", resourceCulture);
            }
        }
        
        public static string Admin_Country_NoISO3 {
            get {
                return ResourceManager.GetString("Admin_Country_NoISO3", resourceCulture);
            }
        }
        
        public static string Admin_Country_NoName {
            get {
                return ResourceManager.GetString("Admin_Country_NoName", resourceCulture);
            }
        }
        
        public static string Admin_Country_NotFound {
            get {
                return ResourceManager.GetString("Admin_Country_NotFound", resourceCulture);
            }
        }
        
        public static string Admin_Country_Serach_ISO2 {
            get {
                return ResourceManager.GetString("Admin_Country_Serach_ISO2", resourceCulture);
            }
        }
        
        public static string Admin_Country_Serach_ISO3 {
            get {
                return ResourceManager.GetString("Admin_Country_Serach_ISO3", resourceCulture);
            }
        }
        
        public static string Admin_Country_Serach_Name {
            get {
                return ResourceManager.GetString("Admin_Country_Serach_Name", resourceCulture);
            }
        }
        
        public static string Admin_Country_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Country_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_Credit_Card_Cardholder {
            get {
                return ResourceManager.GetString("Admin_Credit_Card_Cardholder", resourceCulture);
            }
        }
        
        public static string Admin_Credit_Card_CSC {
            get {
                return ResourceManager.GetString("Admin_Credit_Card_CSC", resourceCulture);
            }
        }
        
        public static string Admin_Credit_Card_Expiration {
            get {
                return ResourceManager.GetString("Admin_Credit_Card_Expiration", resourceCulture);
            }
        }
        
        public static string Admin_Credit_Card_Identity {
            get {
                return ResourceManager.GetString("Admin_Credit_Card_Identity", resourceCulture);
            }
        }
        
        public static string Admin_Credit_Card_Mounth {
            get {
                return ResourceManager.GetString("Admin_Credit_Card_Mounth", resourceCulture);
            }
        }
        
        public static string Admin_Credit_Card_Number {
            get {
                return ResourceManager.GetString("Admin_Credit_Card_Number", resourceCulture);
            }
        }
        
        public static string Admin_Credit_Card_Year {
            get {
                return ResourceManager.GetString("Admin_Credit_Card_Year", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_aspx {
            get {
                return ResourceManager.GetString("Admin_Currencies_aspx", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_Code {
            get {
                return ResourceManager.GetString("Admin_Currencies_Code", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_Header {
            get {
                return ResourceManager.GetString("Admin_Currencies_Header", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_IsCodeBefore {
            get {
                return ResourceManager.GetString("Admin_Currencies_IsCodeBefore", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_Iso3 {
            get {
                return ResourceManager.GetString("Admin_Currencies_Iso3", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_ISO3More3 {
            get {
                return ResourceManager.GetString("Admin_Currencies_ISO3More3", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_Loading {
            get {
                return ResourceManager.GetString("Admin_Currencies_Loading", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_Name {
            get {
                return ResourceManager.GetString("Admin_Currencies_Name", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_NoCode {
            get {
                return ResourceManager.GetString("Admin_Currencies_NoCode", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_NoISO {
            get {
                return ResourceManager.GetString("Admin_Currencies_NoISO", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_NoName {
            get {
                return ResourceManager.GetString("Admin_Currencies_NoName", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_NotNumber {
            get {
                return ResourceManager.GetString("Admin_Currencies_NotNumber", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_NoValue {
            get {
                return ResourceManager.GetString("Admin_Currencies_NoValue", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_PriceFormat {
            get {
                return ResourceManager.GetString("Admin_Currencies_PriceFormat", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Currencies_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_Currencies_Value {
            get {
                return ResourceManager.GetString("Admin_Currencies_Value", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_aspx {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_aspx", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_Email {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Email", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_Email1 {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Email1", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_Find {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Find", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_Go {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Go", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_Header {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Header", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_Loading {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Loading", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_Login {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Login", resourceCulture);
            }
        }
        
        public static string Admin_CustomerSearch_Login1 {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Login1", resourceCulture);
            }
        }
    }
}
