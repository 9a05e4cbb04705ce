namespace Resources {
    public partial class Resource {
        
        public static string Admin_MasterPageAdmin_ViewEdit {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_ViewEdit", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdmin_Voting {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Voting", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdmin_VotingHistory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_VotingHistory", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_AddNewCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_AddNewCategory", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_BestSellers {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_BestSellers", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_Catalog {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_Catalog", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_Confirmation {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_Confirmation", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_FPanel_AddCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_AddCategory", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_FPanel_AddProduct {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_AddProduct", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_FPanel_DeleteCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_DeleteCategory", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_FPanel_DeleteProduct {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_DeleteProduct", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_FPanel_EditCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_EditCategory", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_FPanel_EditProduct {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_EditProduct", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_lblMain {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_lblMain", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_lblSubMain {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_lblSubMain", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_Recalculate {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_Recalculate", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_SortOrder {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_SortOrder", resourceCulture);
            }
        }
        
        public static string Admin_MasterPageAdminCatalog_SpecialOffers {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_SpecialOffers", resourceCulture);
            }
        }
        
        public static string Admin_ModifyDate {
            get {
                return ResourceManager.GetString("Admin_ModifyDate", resourceCulture);
            }
        }
        
        public static string Admin_New {
            get {
                return ResourceManager.GetString("Admin_New", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_AddDate {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_AddDate", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_AddNews {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_AddNews", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_aspx {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_aspx", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_Category {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Category", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_Filter {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Filter", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_GotoNewsCategory {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_GotoNewsCategory", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_Header {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Header", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_LookatNewWindow {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_LookatNewWindow", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_LookInShop {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_LookInShop", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_NewsList {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_NewsList", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_NotSet {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_NotSet", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_OnMainPage {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_OnMainPage", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_Picture {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Picture", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_SEO {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_SEO", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_SubHeader {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_NewsAdmin_Title {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Title", resourceCulture);
            }
        }
        
        public static string Admin_NewsCategory_aspx {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_aspx", resourceCulture);
            }
        }
        
        public static string Admin_NewsCategory_Header {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_Header", resourceCulture);
            }
        }
        
        public static string Admin_NewsCategory_Name {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_Name", resourceCulture);
            }
        }
        
        public static string Admin_NewsCategory_NoCategoryName {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_NoCategoryName", resourceCulture);
            }
        }
        
        public static string Admin_NewsCategory_Sort {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_Sort", resourceCulture);
            }
        }
        
        public static string Admin_NewsCategory_SubHeader {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_aspx {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_aspx", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_EmailAddress {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_EmailAddress", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_Header {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_Header", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_Name {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_Name", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_NewOrderNotify {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_NewOrderNotify", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_NoAddress {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_NoAddress", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_NoName {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_NoName", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_SMSModule {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_SMSModule", resourceCulture);
            }
        }
        
        public static string Admin_OrderNotification_SubHeader {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_aspx {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_aspx", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Buyer {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Buyer", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Delete {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Delete", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_DeleteOrder {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_DeleteOrder", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Go {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Go", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Header {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Header", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Of {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Of", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_OrderNum {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_OrderNum", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_OrderTime {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_OrderTime", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Page {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Page", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Payment {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Payment", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_SearchById {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_SearchById", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_SearchByStatus {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_SearchByStatus", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Shipping {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Shipping", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Status {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Status", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_SubHeader {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_Sum {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Sum", resourceCulture);
            }
        }
        
        public static string Admin_OrderSearch_TotalRecords {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_TotalRecords", resourceCulture);
            }
        }
        
        public static string Admin_PageParts_aspx {
            get {
                return ResourceManager.GetString("Admin_PageParts_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PageParts_Blocks {
            get {
                return ResourceManager.GetString("Admin_PageParts_Blocks", resourceCulture);
            }
        }
        
        public static string Admin_PageParts_Key {
            get {
                return ResourceManager.GetString("Admin_PageParts_Key", resourceCulture);
            }
        }
        
        public static string Admin_PageParts_StaticBlocks {
            get {
                return ResourceManager.GetString("Admin_PageParts_StaticBlocks", resourceCulture);
            }
        }
        
        public static string Admin_PageParts_Title {
            get {
                return ResourceManager.GetString("Admin_PageParts_Title", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_Active {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Active", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_Description {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Description", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_FuncNotAvailable", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_Name {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Name", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_NoDescription {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_NoDescription", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_NoName {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_NoName", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_SaveSuccess {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_SaveSuccess", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_SubHeader {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_Type {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Type", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethod_ValidationFail {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_ValidationFail", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_2checkout_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_2checkout_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_2checkout_SaveSuccess {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_SaveSuccess", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_2checkout_ValidationFail {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_ValidationFail", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Assist_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Assist_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Assist_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Assist_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Authorize_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Authorize_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Authorize_ID {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_ID", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Authorize_TransKey {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_TransKey", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Bill_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Bill_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Bill2_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Bill2_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Check_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Check_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Check_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Check_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_E_Gold_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_E_Gold_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_E_Gold_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_E_Gold_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_eWAY_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_eWAY_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_eWAY_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_eWAY_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_FuncNotAvailable", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_GoogleCheckout_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_GoogleCheckout_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_GoogleCheckout_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_GoogleCheckout_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Param {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Param", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_PaymentModule {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PaymentModule", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_PayPal_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PayPal_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_PayPal_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PayPal_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_PayPal_SaveSuccess {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PayPal_SaveSuccess", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_PayPal_ValidationFail {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PayPal_ValidationFail", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_PlugInModule {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PlugInModule", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_RuPayOnline_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_RuPayOnline_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_RuPayOnline_Email {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_RuPayOnline_Email", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_RuPayOnline_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_RuPayOnline_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Value {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Value", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_VeriSign_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_VeriSign_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_VeriSign_Login {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Login", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_VeriSign_Partner {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Partner", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_WebMoney_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_WebMoney_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_WorldPay_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WorldPay_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_WorldPay_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WorldPay_Header", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_WorldPay_Id {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WorldPay_Id", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Yandex_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PaymentMethods_Yandex_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_Header", resourceCulture);
            }
        }
        
        public static string Admin_PDAPage_aspx {
            get {
                return ResourceManager.GetString("Admin_PDAPage_aspx", resourceCulture);
            }
        }
        
        public static string Admin_PDATemplates_aspx {
            get {
                return ResourceManager.GetString("Admin_PDATemplates_aspx", resourceCulture);
            }
        }
        
        public static string Admin_Product_Add {
            get {
                return ResourceManager.GetString("Admin_Product_Add", resourceCulture);
            }
        }
        
        public static string Admin_Product_Additional {
            get {
                return ResourceManager.GetString("Admin_Product_Additional", resourceCulture);
            }
        }
        
        public static string Admin_Product_AddNewProduct {
            get {
                return ResourceManager.GetString("Admin_Product_AddNewProduct", resourceCulture);
            }
        }
        
        public static string Admin_Product_AddProduct {
            get {
                return ResourceManager.GetString("Admin_Product_AddProduct", resourceCulture);
            }
        }
        
        public static string Admin_Product_AddRelatedProduct {
            get {
                return ResourceManager.GetString("Admin_Product_AddRelatedProduct", resourceCulture);
            }
        }
        
        public static string Admin_Product_AlternativeOffers {
            get {
                return ResourceManager.GetString("Admin_Product_AlternativeOffers", resourceCulture);
            }
        }
        
        public static string Admin_Product_AltOffers {
            get {
                return ResourceManager.GetString("Admin_Product_AltOffers", resourceCulture);
            }
        }
        
        public static string Admin_Product_Availability {
            get {
                return ResourceManager.GetString("Admin_Product_Availability", resourceCulture);
            }
        }
        
        public static string Admin_Product_Cancel {
            get {
                return ResourceManager.GetString("Admin_Product_Cancel", resourceCulture);
            }
        }
        
        public static string Admin_Product_Catalog {
            get {
                return ResourceManager.GetString("Admin_Product_Catalog", resourceCulture);
            }
        }
        
        public static string Admin_Product_Change {
            get {
                return ResourceManager.GetString("Admin_Product_Change", resourceCulture);
            }
        }
        
        public static string Admin_Product_ConfirmDeletingCategory {
            get {
                return ResourceManager.GetString("Admin_Product_ConfirmDeletingCategory", resourceCulture);
            }
        }
        
        public static string Admin_Product_ConfirmDeletingProduct {
            get {
                return ResourceManager.GetString("Admin_Product_ConfirmDeletingProduct", resourceCulture);
            }
        }
        
        public static string Admin_Product_CurrentRelatedProducts {
            get {
                return ResourceManager.GetString("Admin_Product_CurrentRelatedProducts", resourceCulture);
            }
        }
        
        public static string Admin_Product_CustomOptions {
            get {
                return ResourceManager.GetString("Admin_Product_CustomOptions", resourceCulture);
            }
        }
        
        public static string Admin_Product_DeleteOption {
            get {
                return ResourceManager.GetString("Admin_Product_DeleteOption", resourceCulture);
            }
        }
        
        public static string Admin_Product_DemoMode {
            get {
                return ResourceManager.GetString("Admin_Product_DemoMode", resourceCulture);
            }
        }
        
        public static string Admin_Product_Description {
            get {
                return ResourceManager.GetString("Admin_Product_Description", resourceCulture);
            }
        }
        
        public static string Admin_Product_Duplicate {
            get {
                return ResourceManager.GetString("Admin_Product_Duplicate", resourceCulture);
            }
        }
        
        public static string Admin_Product_EnableRateProduct {
            get {
                return ResourceManager.GetString("Admin_Product_EnableRateProduct", resourceCulture);
            }
        }
        
        public static string Admin_Product_EnterValidNumber {
            get {
                return ResourceManager.GetString("Admin_Product_EnterValidNumber", resourceCulture);
            }
        }
        
        public static string Admin_Product_Kg {
            get {
                return ResourceManager.GetString("Admin_Product_Kg", resourceCulture);
            }
        }
        
        public static string Admin_Product_LosingChanges {
            get {
                return ResourceManager.GetString("Admin_Product_LosingChanges", resourceCulture);
            }
        }
        
        public static string Admin_Product_Name {
            get {
                return ResourceManager.GetString("Admin_Product_Name", resourceCulture);
            }
        }
        
        public static string Admin_Product_Next {
            get {
                return ResourceManager.GetString("Admin_Product_Next", resourceCulture);
            }
        }
        
        public static string Admin_Product_NotSelected {
            get {
                return ResourceManager.GetString("Admin_Product_NotSelected", resourceCulture);
            }
        }
        
        public static string Admin_Product_OK {
            get {
                return ResourceManager.GetString("Admin_Product_OK", resourceCulture);
            }
        }
        
        public static string Admin_Product_ParentCategory {
            get {
                return ResourceManager.GetString("Admin_Product_ParentCategory", resourceCulture);
            }
        }
        
        public static string Admin_Product_PleaseWait {
            get {
                return ResourceManager.GetString("Admin_Product_PleaseWait", resourceCulture);
            }
        }
        
        public static string Admin_Product_Prev {
            get {
                return ResourceManager.GetString("Admin_Product_Prev", resourceCulture);
            }
        }
        
        public static string Admin_Product_Price {
            get {
                return ResourceManager.GetString("Admin_Product_Price", resourceCulture);
            }
        }
        
        public static string Admin_Product_PriceAvailability {
            get {
                return ResourceManager.GetString("Admin_Product_PriceAvailability", resourceCulture);
            }
        }
        
        public static string Admin_Product_ProductProperties {
            get {
                return ResourceManager.GetString("Admin_Product_ProductProperties", resourceCulture);
            }
        }
        
        public static string Admin_Product_Save {
            get {
                return ResourceManager.GetString("Admin_Product_Save", resourceCulture);
            }
        }
        
        public static string Admin_Product_SEO {
            get {
                return ResourceManager.GetString("Admin_Product_SEO", resourceCulture);
            }
        }
        
        public static string Admin_Product_ShortDescription {
            get {
                return ResourceManager.GetString("Admin_Product_ShortDescription", resourceCulture);
            }
        }
        
        public static string Admin_Product_ShowRating {
            get {
                return ResourceManager.GetString("Admin_Product_ShowRating", resourceCulture);
            }
        }
        
        public static string Admin_Product_SortOrder {
            get {
                return ResourceManager.GetString("Admin_Product_SortOrder", resourceCulture);
            }
        }
        
        public static string Admin_Product_StockNumber {
            get {
                return ResourceManager.GetString("Admin_Product_StockNumber", resourceCulture);
            }
        }
        
        public static string Admin_Product_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Product_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_Product_TurnOffHmtlEditor {
            get {
                return ResourceManager.GetString("Admin_Product_TurnOffHmtlEditor", resourceCulture);
            }
        }
        
        public static string Admin_Product_TurnOnHtmlEditor {
            get {
                return ResourceManager.GetString("Admin_Product_TurnOnHtmlEditor", resourceCulture);
            }
        }
        
        public static string Admin_Product_Unit {
            get {
                return ResourceManager.GetString("Admin_Product_Unit", resourceCulture);
            }
        }
        
        public static string Admin_properties_aspx {
            get {
                return ResourceManager.GetString("Admin_properties_aspx", resourceCulture);
            }
        }
        
        public static string Admin_Properties_Header {
            get {
                return ResourceManager.GetString("Admin_Properties_Header", resourceCulture);
            }
        }
        
        public static string Admin_Properties_Name {
            get {
                return ResourceManager.GetString("Admin_Properties_Name", resourceCulture);
            }
        }
        
        public static string Admin_Properties_NoName {
            get {
                return ResourceManager.GetString("Admin_Properties_NoName", resourceCulture);
            }
        }
        
        public static string Admin_Properties_NoPropertyName {
            get {
                return ResourceManager.GetString("Admin_Properties_NoPropertyName", resourceCulture);
            }
        }
        
        public static string Admin_Properties_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Properties_SubHeader", resourceCulture);
            }
        }
        
        public static string Admin_Region_Add {
            get {
                return ResourceManager.GetString("Admin_Region_Add", resourceCulture);
            }
        }
        
        public static string Admin_Region_Code {
            get {
                return ResourceManager.GetString("Admin_Region_Code", resourceCulture);
            }
        }
        
        public static string Admin_Region_Save {
            get {
                return ResourceManager.GetString("Admin_Region_Save", resourceCulture);
            }
        }
        
        public static string Admin_Region_Select {
            get {
                return ResourceManager.GetString("Admin_Region_Select", resourceCulture);
            }
        }
        
        public static string Admin_Region_Update_Successful {
            get {
                return ResourceManager.GetString("Admin_Region_Update_Successful", resourceCulture);
            }
        }
    }
}
