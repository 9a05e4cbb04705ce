namespace Resources {
    /// <summary>
    ///   Класс ресурса со строгой типизацией для поиска локализованных строк и т.д.
    /// </summary>
    // Этот класс был автоматически создан пакетом StronglyTypedResourceBuilder
    // посредством такого средства, как ResGen или Visual Studio.
    // Чтобы добавить или удалить член, измените файл .ResX и снова запустите ResGen
    // с параметром /str или перестройте свой проект VS.
    public partial class Resource {
        
        public static string Client_OrderConfirmation_DrawUpOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DrawUpOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_EditAddressBook {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_EditAddressBook", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_EnterEmptyField {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_EnterEmptyField", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_EnterLogin {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_EnterLogin", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_EnterPassword {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_EnterPassword", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Error {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Error", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ExchangeValue {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ExchangeValue", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Fax {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Fax", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Forward {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Forward", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GotoMain {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GotoMain", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GoToProcessing {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GoToProcessing", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GotoYandexMoney {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GotoYandexMoney", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_HaveAccount {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_HaveAccount", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_INN {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_INN", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_LoadingData {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_LoadingData", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_MailSent {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_MailSent", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ManagerhvGotOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ManagerhvGotOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_MustEnterPasswordForNewAccount {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_MustEnterPasswordForNewAccount", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_MyAccount {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_MyAccount", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Name {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Name", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_NewBuyer {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_NewBuyer", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_NewOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_NewOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_NoContact {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_NoContact", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_NotDefined {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_NotDefined", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_NumPurse {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_NumPurse", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderConfirmation {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderConfirmation", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderConfirmationWithoutReg {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderConfirmationWithoutReg", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderContent {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderContent", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderCost {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderCost", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderError {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderError", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderSuccessfullyConfirmed {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderSuccessfullyConfirmed", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderWithoutReg {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderWithoutReg", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderWithReg {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderWithReg", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrganizationName {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrganizationName", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayCreditCard {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayCreditCard", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Payer {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Payer", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayGoogleCheckout {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayGoogleCheckout", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayMethod {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayMethod", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayPal {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayPal", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayWebMoney {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayWebMoney", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Phone {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Phone", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Postcode {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Postcode", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PreparingReg {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PreparingReg", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Price {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Price", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PriceForItem {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PriceForItem", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PrintBill {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PrintBill", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PrintCheck {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PrintCheck", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PrintLuggage {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PrintLuggage", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Proceed2checkout {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Proceed2checkout", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress1 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress1", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress2 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress2", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress3 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress3", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress4 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress4", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress5 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress5", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress6 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress6", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress7 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress7", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdress8 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdress8", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomAdressFormat {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomAdressFormat", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity1 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity1", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity2 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity2", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity3 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity3", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity4 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity4", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity5 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity5", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity6 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity6", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity7 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity7", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomCity8 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomCity8", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName1 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName1", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName2 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName2", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName3 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName3", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName4 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName4", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName5 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName5", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName6 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName6", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName7 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName7", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomLastName8 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomLastName8", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName1 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName1", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName2 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName2", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName3 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName3", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName4 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName4", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName5 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName5", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName6 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName6", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName7 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName7", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_RandomName8 {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_RandomName8", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ReceivedNewOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ReceivedNewOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ReceivedOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ReceivedOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Reg {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Reg", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Region {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Region", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ShippingMethod {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ShippingMethod", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Sum {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Sum", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Text {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Text", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Total {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Total", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Whom {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Whom", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_WithDemoMode {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_WithDemoMode", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_YouNeedReg {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_YouNeedReg", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmationt_City {
            get {
                return ResourceManager.GetString("Client_OrderConfirmationt_City", resourceCulture);
            }
        }
        
        public static string Client_PrintProductInfo_Address {
            get {
                return ResourceManager.GetString("Client_PrintProductInfo_Address", resourceCulture);
            }
        }
        
        public static string Client_PrintProductInfo_Description {
            get {
                return ResourceManager.GetString("Client_PrintProductInfo_Description", resourceCulture);
            }
        }
        
        public static string Client_PrintProductInfo_FullSize {
            get {
                return ResourceManager.GetString("Client_PrintProductInfo_FullSize", resourceCulture);
            }
        }
        
        public static string Client_PrintProductInfo_ProductProperty {
            get {
                return ResourceManager.GetString("Client_PrintProductInfo_ProductProperty", resourceCulture);
            }
        }
        
        public static string Client_PrintProductInfo_Title {
            get {
                return ResourceManager.GetString("Client_PrintProductInfo_Title", resourceCulture);
            }
        }
        
        public static string Client_Registration_Address {
            get {
                return ResourceManager.GetString("Client_Registration_Address", resourceCulture);
            }
        }
        
        public static string Client_Registration_AmpInLogin {
            get {
                return ResourceManager.GetString("Client_Registration_AmpInLogin", resourceCulture);
            }
        }
        
        public static string Client_Registration_BSlInLogin {
            get {
                return ResourceManager.GetString("Client_Registration_BSlInLogin", resourceCulture);
            }
        }
        
        public static string Client_Registration_City {
            get {
                return ResourceManager.GetString("Client_Registration_City", resourceCulture);
            }
        }
        
        public static string Client_Registration_CodeDiffrent {
            get {
                return ResourceManager.GetString("Client_Registration_CodeDiffrent", resourceCulture);
            }
        }
        
        public static string Client_Registration_ConfCode {
            get {
                return ResourceManager.GetString("Client_Registration_ConfCode", resourceCulture);
            }
        }
        
        public static string Client_Registration_Country {
            get {
                return ResourceManager.GetString("Client_Registration_Country", resourceCulture);
            }
        }
        
        public static string Client_Registration_DeliveryInf {
            get {
                return ResourceManager.GetString("Client_Registration_DeliveryInf", resourceCulture);
            }
        }
        
        public static string Client_Registration_FromLowToHigh {
            get {
                return ResourceManager.GetString("Client_Registration_FromLowToHigh", resourceCulture);
            }
        }
        
        public static string Client_Registration_GotoMain {
            get {
                return ResourceManager.GetString("Client_Registration_GotoMain", resourceCulture);
            }
        }
        
        public static string Client_Registration_lInLogin {
            get {
                return ResourceManager.GetString("Client_Registration_lInLogin", resourceCulture);
            }
        }
        
        public static string Client_Registration_Login {
            get {
                return ResourceManager.GetString("Client_Registration_Login", resourceCulture);
            }
        }
        
        public static string Client_Registration_LoginIsBusy {
            get {
                return ResourceManager.GetString("Client_Registration_LoginIsBusy", resourceCulture);
            }
        }
        
        public static string Client_Registration_Name {
            get {
                return ResourceManager.GetString("Client_Registration_Name", resourceCulture);
            }
        }
        
        public static string Client_Registration_NewsSubscribe {
            get {
                return ResourceManager.GetString("Client_Registration_NewsSubscribe", resourceCulture);
            }
        }
        
        public static string Client_Registration_No {
            get {
                return ResourceManager.GetString("Client_Registration_No", resourceCulture);
            }
        }
        
        public static string Client_Registration_Password {
            get {
                return ResourceManager.GetString("Client_Registration_Password", resourceCulture);
            }
        }
        
        public static string Client_Registration_PasswordAgain {
            get {
                return ResourceManager.GetString("Client_Registration_PasswordAgain", resourceCulture);
            }
        }
        
        public static string Client_Registration_PasswordDiffrent {
            get {
                return ResourceManager.GetString("Client_Registration_PasswordDiffrent", resourceCulture);
            }
        }
        
        public static string Client_Registration_PasswordSecure {
            get {
                return ResourceManager.GetString("Client_Registration_PasswordSecure", resourceCulture);
            }
        }
        
        public static string Client_Registration_Phone {
            get {
                return ResourceManager.GetString("Client_Registration_Phone", resourceCulture);
            }
        }
        
        public static string Client_Registration_QInLogin {
            get {
                return ResourceManager.GetString("Client_Registration_QInLogin", resourceCulture);
            }
        }
        
        public static string Client_Registration_Reg {
            get {
                return ResourceManager.GetString("Client_Registration_Reg", resourceCulture);
            }
        }
        
        public static string Client_Registration_RegAndContinueOrder {
            get {
                return ResourceManager.GetString("Client_Registration_RegAndContinueOrder", resourceCulture);
            }
        }
        
        public static string Client_Registration_Registration {
            get {
                return ResourceManager.GetString("Client_Registration_Registration", resourceCulture);
            }
        }
        
        public static string Client_Registration_RegSuccess {
            get {
                return ResourceManager.GetString("Client_Registration_RegSuccess", resourceCulture);
            }
        }
        
        public static string Client_Registration_RegSuccessful {
            get {
                return ResourceManager.GetString("Client_Registration_RegSuccessful", resourceCulture);
            }
        }
        
        public static string Client_Registration_SlInLogin {
            get {
                return ResourceManager.GetString("Client_Registration_SlInLogin", resourceCulture);
            }
        }
        
        public static string Client_Registration_SpaceInLogin {
            get {
                return ResourceManager.GetString("Client_Registration_SpaceInLogin", resourceCulture);
            }
        }
        
        public static string Client_Registration_State {
            get {
                return ResourceManager.GetString("Client_Registration_State", resourceCulture);
            }
        }
        
        public static string Client_Registration_Surname {
            get {
                return ResourceManager.GetString("Client_Registration_Surname", resourceCulture);
            }
        }
        
        public static string Client_Registration_Text {
            get {
                return ResourceManager.GetString("Client_Registration_Text", resourceCulture);
            }
        }
        
        public static string Client_Registration_UserInf {
            get {
                return ResourceManager.GetString("Client_Registration_UserInf", resourceCulture);
            }
        }
        
        public static string Client_Registration_Whom {
            get {
                return ResourceManager.GetString("Client_Registration_Whom", resourceCulture);
            }
        }
        
        public static string Client_Registration_Yes {
            get {
                return ResourceManager.GetString("Client_Registration_Yes", resourceCulture);
            }
        }
        
        public static string Client_Registration_Zip {
            get {
                return ResourceManager.GetString("Client_Registration_Zip", resourceCulture);
            }
        }
        
        public static string Client_Search_Add {
            get {
                return ResourceManager.GetString("Client_Search_Add", resourceCulture);
            }
        }
        
        public static string Client_Search_AdvancedSearch {
            get {
                return ResourceManager.GetString("Client_Search_AdvancedSearch", resourceCulture);
            }
        }
        
        public static string Client_Search_AllCategories {
            get {
                return ResourceManager.GetString("Client_Search_AllCategories", resourceCulture);
            }
        }
        
        public static string Client_Search_Availability {
            get {
                return ResourceManager.GetString("Client_Search_Availability", resourceCulture);
            }
        }
        
        public static string Client_Search_Back {
            get {
                return ResourceManager.GetString("Client_Search_Back", resourceCulture);
            }
        }
        
        public static string Client_Search_ByPrice {
            get {
                return ResourceManager.GetString("Client_Search_ByPrice", resourceCulture);
            }
        }
        
        public static string Client_Search_ByStockNumber {
            get {
                return ResourceManager.GetString("Client_Search_ByStockNumber", resourceCulture);
            }
        }
        
        public static string Client_Search_Clear {
            get {
                return ResourceManager.GetString("Client_Search_Clear", resourceCulture);
            }
        }
        
        public static string Client_Search_Cost {
            get {
                return ResourceManager.GetString("Client_Search_Cost", resourceCulture);
            }
        }
        
        public static string Client_Search_Discount {
            get {
                return ResourceManager.GetString("Client_Search_Discount", resourceCulture);
            }
        }
        
        public static string Client_Search_Find {
            get {
                return ResourceManager.GetString("Client_Search_Find", resourceCulture);
            }
        }
        
        public static string Client_Search_Forward {
            get {
                return ResourceManager.GetString("Client_Search_Forward", resourceCulture);
            }
        }
        
        public static string Client_Search_LessEqualZero {
            get {
                return ResourceManager.GetString("Client_Search_LessEqualZero", resourceCulture);
            }
        }
        
        public static string Client_Search_LessZero {
            get {
                return ResourceManager.GetString("Client_Search_LessZero", resourceCulture);
            }
        }
        
        public static string Client_Search_Name {
            get {
                return ResourceManager.GetString("Client_Search_Name", resourceCulture);
            }
        }
        
        public static string Client_Search_NotDigit {
            get {
                return ResourceManager.GetString("Client_Search_NotDigit", resourceCulture);
            }
        }
        
        public static string Client_Search_NotFound {
            get {
                return ResourceManager.GetString("Client_Search_NotFound", resourceCulture);
            }
        }
        
        public static string Client_Search_Products {
            get {
                return ResourceManager.GetString("Client_Search_Products", resourceCulture);
            }
        }
        
        public static string Client_Search_Quantity {
            get {
                return ResourceManager.GetString("Client_Search_Quantity", resourceCulture);
            }
        }
        
        public static string Client_Search_Query {
            get {
                return ResourceManager.GetString("Client_Search_Query", resourceCulture);
            }
        }
        
        public static string Client_Search_Rating {
            get {
                return ResourceManager.GetString("Client_Search_Rating", resourceCulture);
            }
        }
        
        public static string Client_Search_Rest {
            get {
                return ResourceManager.GetString("Client_Search_Rest", resourceCulture);
            }
        }
        
        public static string Client_Search_Results {
            get {
                return ResourceManager.GetString("Client_Search_Results", resourceCulture);
            }
        }
        
        public static string Client_Search_SearchByCategory {
            get {
                return ResourceManager.GetString("Client_Search_SearchByCategory", resourceCulture);
            }
        }
        
        public static string Client_Search_Sort {
            get {
                return ResourceManager.GetString("Client_Search_Sort", resourceCulture);
            }
        }
        
        public static string Client_ShopingCart_EditOptions {
            get {
                return ResourceManager.GetString("Client_ShopingCart_EditOptions", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Available {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Available", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_AvailableHeader {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_AvailableHeader", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Basket {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Basket", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Change {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Change", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_ClearOrder {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_ClearOrder", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_ClearQ {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_ClearQ", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_ContinueBuying {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_ContinueBuying", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Cost {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Cost", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_CostOrder {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_CostOrder", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Count {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Count", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Delete {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Delete", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Discount {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Discount", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_DrawUp {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_DrawUp", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Name {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Name", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_NoProducts {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_NoProducts", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_NotAvailable {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_NotAvailable", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_NotAvailable_End {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_NotAvailable_End", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_PricePerUnit {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_PricePerUnit", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_ProductsInBasket {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_ProductsInBasket", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_ToMain {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_ToMain", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Total {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Total", resourceCulture);
            }
        }
        
        public static string Client_ShoppingCart_Updating {
            get {
                return ResourceManager.GetString("Client_ShoppingCart_Updating", resourceCulture);
            }
        }
        
        public static string Client_Sitemap_AboutSite {
            get {
                return ResourceManager.GetString("Client_Sitemap_AboutSite", resourceCulture);
            }
        }
        
        public static string Client_Sitemap_Catalog {
            get {
                return ResourceManager.GetString("Client_Sitemap_Catalog", resourceCulture);
            }
        }
        
        public static string Client_Sitemap_ITMCompany {
            get {
                return ResourceManager.GetString("Client_Sitemap_ITMCompany", resourceCulture);
            }
        }
    }
}
