namespace Resources {
    public partial class Resource {
        
        public static string Client_Bill2_Inn {
            get {
                return ResourceManager.GetString("Client_Bill2_Inn", resourceCulture);
            }
        }
        
        public static string Client_Bill2_INN2 {
            get {
                return ResourceManager.GetString("Client_Bill2_INN2", resourceCulture);
            }
        }
        
        public static string Client_Bill2_JobName {
            get {
                return ResourceManager.GetString("Client_Bill2_JobName", resourceCulture);
            }
        }
        
        public static string Client_Bill2_KAccount {
            get {
                return ResourceManager.GetString("Client_Bill2_KAccount", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Kpp {
            get {
                return ResourceManager.GetString("Client_Bill2_Kpp", resourceCulture);
            }
        }
        
        public static string Client_Bill2_KPP2 {
            get {
                return ResourceManager.GetString("Client_Bill2_KPP2", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Manager {
            get {
                return ResourceManager.GetString("Client_Bill2_Manager", resourceCulture);
            }
        }
        
        public static string Client_Bill2_NDS {
            get {
                return ResourceManager.GetString("Client_Bill2_NDS", resourceCulture);
            }
        }
        
        public static string Client_Bill2_NDSAlreadyIncluded {
            get {
                return ResourceManager.GetString("Client_Bill2_NDSAlreadyIncluded", resourceCulture);
            }
        }
        
        public static string Client_Bill2_NDSIncluded {
            get {
                return ResourceManager.GetString("Client_Bill2_NDSIncluded", resourceCulture);
            }
        }
        
        public static string Client_Bill2_NDSRate {
            get {
                return ResourceManager.GetString("Client_Bill2_NDSRate", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Notice {
            get {
                return ResourceManager.GetString("Client_Bill2_Notice", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Paid {
            get {
                return ResourceManager.GetString("Client_Bill2_Paid", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Payer {
            get {
                return ResourceManager.GetString("Client_Bill2_Payer", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Price {
            get {
                return ResourceManager.GetString("Client_Bill2_Price", resourceCulture);
            }
        }
        
        public static string Client_Bill2_RAccount {
            get {
                return ResourceManager.GetString("Client_Bill2_RAccount", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Remittee {
            get {
                return ResourceManager.GetString("Client_Bill2_Remittee", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Sum {
            get {
                return ResourceManager.GetString("Client_Bill2_Sum", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Tel {
            get {
                return ResourceManager.GetString("Client_Bill2_Tel", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Title {
            get {
                return ResourceManager.GetString("Client_Bill2_Title", resourceCulture);
            }
        }
        
        public static string Client_Bill2_Total {
            get {
                return ResourceManager.GetString("Client_Bill2_Total", resourceCulture);
            }
        }
        
        public static string Client_Bill2_TotalDiscount {
            get {
                return ResourceManager.GetString("Client_Bill2_TotalDiscount", resourceCulture);
            }
        }
        
        public static string Client_Catalog_Add {
            get {
                return ResourceManager.GetString("Client_Catalog_Add", resourceCulture);
            }
        }
        
        public static string Client_Catalog_ByNameAsc {
            get {
                return ResourceManager.GetString("Client_Catalog_ByNameAsc", resourceCulture);
            }
        }
        
        public static string Client_Catalog_ByNameDesc {
            get {
                return ResourceManager.GetString("Client_Catalog_ByNameDesc", resourceCulture);
            }
        }
        
        public static string Client_Catalog_ByPriceAsc {
            get {
                return ResourceManager.GetString("Client_Catalog_ByPriceAsc", resourceCulture);
            }
        }
        
        public static string Client_Catalog_ByPriceDesc {
            get {
                return ResourceManager.GetString("Client_Catalog_ByPriceDesc", resourceCulture);
            }
        }
        
        public static string Client_Catalog_ByRatioAsc {
            get {
                return ResourceManager.GetString("Client_Catalog_ByRatioAsc", resourceCulture);
            }
        }
        
        public static string Client_Catalog_ByRatioDesc {
            get {
                return ResourceManager.GetString("Client_Catalog_ByRatioDesc", resourceCulture);
            }
        }
        
        public static string Client_Catalog_BySKUAsc {
            get {
                return ResourceManager.GetString("Client_Catalog_BySKUAsc", resourceCulture);
            }
        }
        
        public static string Client_Catalog_BySKUDesc {
            get {
                return ResourceManager.GetString("Client_Catalog_BySKUDesc", resourceCulture);
            }
        }
        
        public static string Client_Catalog_CategoryNotFound {
            get {
                return ResourceManager.GetString("Client_Catalog_CategoryNotFound", resourceCulture);
            }
        }
        
        public static string Client_Catalog_ContactWithUs {
            get {
                return ResourceManager.GetString("Client_Catalog_ContactWithUs", resourceCulture);
            }
        }
        
        public static string Client_Catalog_Discount {
            get {
                return ResourceManager.GetString("Client_Catalog_Discount", resourceCulture);
            }
        }
        
        public static string Client_Catalog_List {
            get {
                return ResourceManager.GetString("Client_Catalog_List", resourceCulture);
            }
        }
        
        public static string Client_Catalog_NextPage {
            get {
                return ResourceManager.GetString("Client_Catalog_NextPage", resourceCulture);
            }
        }
        
        public static string Client_Catalog_NoSorting {
            get {
                return ResourceManager.GetString("Client_Catalog_NoSorting", resourceCulture);
            }
        }
        
        public static string Client_Catalog_OldPrice {
            get {
                return ResourceManager.GetString("Client_Catalog_OldPrice", resourceCulture);
            }
        }
        
        public static string Client_Catalog_PreviousPage {
            get {
                return ResourceManager.GetString("Client_Catalog_PreviousPage", resourceCulture);
            }
        }
        
        public static string Client_Catalog_Price {
            get {
                return ResourceManager.GetString("Client_Catalog_Price", resourceCulture);
            }
        }
        
        public static string Client_Catalog_PutIntoBasket {
            get {
                return ResourceManager.GetString("Client_Catalog_PutIntoBasket", resourceCulture);
            }
        }
        
        public static string Client_Catalog_Quantity {
            get {
                return ResourceManager.GetString("Client_Catalog_Quantity", resourceCulture);
            }
        }
        
        public static string Client_Catalog_SortBy {
            get {
                return ResourceManager.GetString("Client_Catalog_SortBy", resourceCulture);
            }
        }
        
        public static string Client_Catalog_SpecialOfferText {
            get {
                return ResourceManager.GetString("Client_Catalog_SpecialOfferText", resourceCulture);
            }
        }
        
        public static string Client_Catalog_Table {
            get {
                return ResourceManager.GetString("Client_Catalog_Table", resourceCulture);
            }
        }
        
        public static string Client_Catalog_Tiles {
            get {
                return ResourceManager.GetString("Client_Catalog_Tiles", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_CategoryActivated {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_CategoryActivated", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_CategoryActivation {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_CategoryActivation", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_CategoryDeleted {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_CategoryDeleted", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_CategoryNotActivated {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_CategoryNotActivated", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_CategoryNotDeleted {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_CategoryNotDeleted", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_DeletingCategory {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_DeletingCategory", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_Error1 {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_Error1", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_Error2 {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_Error2", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_Links {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_Links", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_ToSections {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_ToSections", resourceCulture);
            }
        }
        
        public static string Client_CategoryActivate_WrongCode {
            get {
                return ResourceManager.GetString("Client_CategoryActivate_WrongCode", resourceCulture);
            }
        }
        
        public static string Client_Check_Title {
            get {
                return ResourceManager.GetString("Client_Check_Title", resourceCulture);
            }
        }
        
        public static string Client_Default_Add {
            get {
                return ResourceManager.GetString("Client_Default_Add", resourceCulture);
            }
        }
        
        public static string Client_Default_Discount {
            get {
                return ResourceManager.GetString("Client_Default_Discount", resourceCulture);
            }
        }
        
        public static string Client_Default_Main {
            get {
                return ResourceManager.GetString("Client_Default_Main", resourceCulture);
            }
        }
        
        public static string Client_Default_OldPrice {
            get {
                return ResourceManager.GetString("Client_Default_OldPrice", resourceCulture);
            }
        }
        
        public static string Client_Default_Price {
            get {
                return ResourceManager.GetString("Client_Default_Price", resourceCulture);
            }
        }
        
        public static string Client_Default_Quantity {
            get {
                return ResourceManager.GetString("Client_Default_Quantity", resourceCulture);
            }
        }
        
        public static string Client_Default_SpecialOffer {
            get {
                return ResourceManager.GetString("Client_Default_SpecialOffer", resourceCulture);
            }
        }
        
        public static string Client_Default_SpecialOfferText {
            get {
                return ResourceManager.GetString("Client_Default_SpecialOfferText", resourceCulture);
            }
        }
        
        public static string Client_Default_View {
            get {
                return ResourceManager.GetString("Client_Default_View", resourceCulture);
            }
        }
        
        public static string Client_Default_Welcome {
            get {
                return ResourceManager.GetString("Client_Default_Welcome", resourceCulture);
            }
        }
        
        public static string Client_DeleteMessage_BackToMain {
            get {
                return ResourceManager.GetString("Client_DeleteMessage_BackToMain", resourceCulture);
            }
        }
        
        public static string Client_DeleteMessage_DeleteFaild {
            get {
                return ResourceManager.GetString("Client_DeleteMessage_DeleteFaild", resourceCulture);
            }
        }
        
        public static string Client_DeleteMessage_DeleteSuccess {
            get {
                return ResourceManager.GetString("Client_DeleteMessage_DeleteSuccess", resourceCulture);
            }
        }
        
        public static string Client_DeleteMessage_Title {
            get {
                return ResourceManager.GetString("Client_DeleteMessage_Title", resourceCulture);
            }
        }
        
        public static string Client_Details_Add {
            get {
                return ResourceManager.GetString("Client_Details_Add", resourceCulture);
            }
        }
        
        public static string Client_Details_AddComment {
            get {
                return ResourceManager.GetString("Client_Details_AddComment", resourceCulture);
            }
        }
        
        public static string Client_Details_AddIntoBasket {
            get {
                return ResourceManager.GetString("Client_Details_AddIntoBasket", resourceCulture);
            }
        }
        
        public static string Client_Details_AdditionalProducts {
            get {
                return ResourceManager.GetString("Client_Details_AdditionalProducts", resourceCulture);
            }
        }
        
        public static string Client_Details_AddMessage {
            get {
                return ResourceManager.GetString("Client_Details_AddMessage", resourceCulture);
            }
        }
        
        public static string Client_Details_AjaxLoading {
            get {
                return ResourceManager.GetString("Client_Details_AjaxLoading", resourceCulture);
            }
        }
        
        public static string Client_Details_AlternativeProducts {
            get {
                return ResourceManager.GetString("Client_Details_AlternativeProducts", resourceCulture);
            }
        }
        
        public static string Client_Details_Amount {
            get {
                return ResourceManager.GetString("Client_Details_Amount", resourceCulture);
            }
        }
        
        public static string Client_Details_AskQuestion {
            get {
                return ResourceManager.GetString("Client_Details_AskQuestion", resourceCulture);
            }
        }
        
        public static string Client_Details_AskUs {
            get {
                return ResourceManager.GetString("Client_Details_AskUs", resourceCulture);
            }
        }
        
        public static string Client_Details_Availability {
            get {
                return ResourceManager.GetString("Client_Details_Availability", resourceCulture);
            }
        }
        
        public static string Client_Details_AvailabilityOnWarehouse {
            get {
                return ResourceManager.GetString("Client_Details_AvailabilityOnWarehouse", resourceCulture);
            }
        }
        
        public static string Client_Details_Available {
            get {
                return ResourceManager.GetString("Client_Details_Available", resourceCulture);
            }
        }
        
        public static string Client_Details_BackToCatalog {
            get {
                return ResourceManager.GetString("Client_Details_BackToCatalog", resourceCulture);
            }
        }
        
        public static string Client_Details_BackToProduct {
            get {
                return ResourceManager.GetString("Client_Details_BackToProduct", resourceCulture);
            }
        }
        
        public static string Client_Details_Clear {
            get {
                return ResourceManager.GetString("Client_Details_Clear", resourceCulture);
            }
        }
        
        public static string Client_Details_Code {
            get {
                return ResourceManager.GetString("Client_Details_Code", resourceCulture);
            }
        }
        
        public static string Client_Details_CommentAdded {
            get {
                return ResourceManager.GetString("Client_Details_CommentAdded", resourceCulture);
            }
        }
        
        public static string Client_Details_Comments {
            get {
                return ResourceManager.GetString("Client_Details_Comments", resourceCulture);
            }
        }
        
        public static string Client_Details_DeleteMessage {
            get {
                return ResourceManager.GetString("Client_Details_DeleteMessage", resourceCulture);
            }
        }
        
        public static string Client_Details_Description {
            get {
                return ResourceManager.GetString("Client_Details_Description", resourceCulture);
            }
        }
        
        public static string Client_Details_Discount {
            get {
                return ResourceManager.GetString("Client_Details_Discount", resourceCulture);
            }
        }
        
        public static string Client_Details_EnterCode {
            get {
                return ResourceManager.GetString("Client_Details_EnterCode", resourceCulture);
            }
        }
        
        public static string Client_Details_Error {
            get {
                return ResourceManager.GetString("Client_Details_Error", resourceCulture);
            }
        }
        
        public static string Client_Details_Faults {
            get {
                return ResourceManager.GetString("Client_Details_Faults", resourceCulture);
            }
        }
        
        public static string Client_Details_FullSize {
            get {
                return ResourceManager.GetString("Client_Details_FullSize", resourceCulture);
            }
        }
        
        public static string Client_Details_LetterIsSent {
            get {
                return ResourceManager.GetString("Client_Details_LetterIsSent", resourceCulture);
            }
        }
        
        public static string Client_Details_Loading {
            get {
                return ResourceManager.GetString("Client_Details_Loading", resourceCulture);
            }
        }
        
        public static string Client_Details_LookMyBasket {
            get {
                return ResourceManager.GetString("Client_Details_LookMyBasket", resourceCulture);
            }
        }
        
        public static string Client_Details_MailSubject {
            get {
                return ResourceManager.GetString("Client_Details_MailSubject", resourceCulture);
            }
        }
        
        public static string Client_Details_More {
            get {
                return ResourceManager.GetString("Client_Details_More", resourceCulture);
            }
        }
        
        public static string Client_Details_Name {
            get {
                return ResourceManager.GetString("Client_Details_Name", resourceCulture);
            }
        }
        
        public static string Client_Details_NoComment {
            get {
                return ResourceManager.GetString("Client_Details_NoComment", resourceCulture);
            }
        }
        
        public static string Client_Details_NotAvailable {
            get {
                return ResourceManager.GetString("Client_Details_NotAvailable", resourceCulture);
            }
        }
        
        public static string Client_Details_Photo {
            get {
                return ResourceManager.GetString("Client_Details_Photo", resourceCulture);
            }
        }
        
        public static string Client_Details_Photos {
            get {
                return ResourceManager.GetString("Client_Details_Photos", resourceCulture);
            }
        }
        
        public static string Client_Details_PrintVersion {
            get {
                return ResourceManager.GetString("Client_Details_PrintVersion", resourceCulture);
            }
        }
        
        public static string Client_Details_Properties {
            get {
                return ResourceManager.GetString("Client_Details_Properties", resourceCulture);
            }
        }
        
        public static string Client_Details_Question {
            get {
                return ResourceManager.GetString("Client_Details_Question", resourceCulture);
            }
        }
        
        public static string Client_Details_QuestionAboutProduct {
            get {
                return ResourceManager.GetString("Client_Details_QuestionAboutProduct", resourceCulture);
            }
        }
        
        public static string Client_Details_Rating {
            get {
                return ResourceManager.GetString("Client_Details_Rating", resourceCulture);
            }
        }
        
        public static string Client_Details_RecomendetProduct {
            get {
                return ResourceManager.GetString("Client_Details_RecomendetProduct", resourceCulture);
            }
        }
        
        public static string Client_Details_Reviews {
            get {
                return ResourceManager.GetString("Client_Details_Reviews", resourceCulture);
            }
        }
        
        public static string Client_Details_Send {
            get {
                return ResourceManager.GetString("Client_Details_Send", resourceCulture);
            }
        }
        
        public static string Client_Details_SendDescription {
            get {
                return ResourceManager.GetString("Client_Details_SendDescription", resourceCulture);
            }
        }
        
        public static string Client_Details_SendFrom {
            get {
                return ResourceManager.GetString("Client_Details_SendFrom", resourceCulture);
            }
        }
        
        public static string Client_Details_SendMessage {
            get {
                return ResourceManager.GetString("Client_Details_SendMessage", resourceCulture);
            }
        }
        
        public static string Client_Details_SendTo {
            get {
                return ResourceManager.GetString("Client_Details_SendTo", resourceCulture);
            }
        }
        
        public static string Client_Details_SendToAFriend {
            get {
                return ResourceManager.GetString("Client_Details_SendToAFriend", resourceCulture);
            }
        }
        
        public static string Client_Details_SKU {
            get {
                return ResourceManager.GetString("Client_Details_SKU", resourceCulture);
            }
        }
        
        public static string Client_Details_Sorry {
            get {
                return ResourceManager.GetString("Client_Details_Sorry", resourceCulture);
            }
        }
        
        public static string Client_Details_SuccessAddintoBasket {
            get {
                return ResourceManager.GetString("Client_Details_SuccessAddintoBasket", resourceCulture);
            }
        }
        
        public static string Client_Details_Text {
            get {
                return ResourceManager.GetString("Client_Details_Text", resourceCulture);
            }
        }
        
        public static string Client_Details_Thanks {
            get {
                return ResourceManager.GetString("Client_Details_Thanks", resourceCulture);
            }
        }
        
        public static string Client_Details_ThanksForQuestion {
            get {
                return ResourceManager.GetString("Client_Details_ThanksForQuestion", resourceCulture);
            }
        }
        
        public static string Client_Details_Voted {
            get {
                return ResourceManager.GetString("Client_Details_Voted", resourceCulture);
            }
        }
        
        public static string Client_Details_Votes {
            get {
                return ResourceManager.GetString("Client_Details_Votes", resourceCulture);
            }
        }
        
        public static string Client_Details_VotesCanRegUsers {
            get {
                return ResourceManager.GetString("Client_Details_VotesCanRegUsers", resourceCulture);
            }
        }
        
        public static string Client_Details_YourVoiceTaken {
            get {
                return ResourceManager.GetString("Client_Details_YourVoiceTaken", resourceCulture);
            }
        }
        
        public static string Client_Err_Message {
            get {
                return ResourceManager.GetString("Client_Err_Message", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Content {
            get {
                return ResourceManager.GetString("Client_Feedback_Content", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Feedback {
            get {
                return ResourceManager.GetString("Client_Feedback_Feedback", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Header {
            get {
                return ResourceManager.GetString("Client_Feedback_Header", resourceCulture);
            }
        }
        
        public static string Client_Feedback_MessageError {
            get {
                return ResourceManager.GetString("Client_Feedback_MessageError", resourceCulture);
            }
        }
        
        public static string Client_Feedback_MessageSent {
            get {
                return ResourceManager.GetString("Client_Feedback_MessageSent", resourceCulture);
            }
        }
        
        public static string Client_Feedback_MessageText {
            get {
                return ResourceManager.GetString("Client_Feedback_MessageText", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Name {
            get {
                return ResourceManager.GetString("Client_Feedback_Name", resourceCulture);
            }
        }
        
        public static string Client_Feedback_RequiredField {
            get {
                return ResourceManager.GetString("Client_Feedback_RequiredField", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Send {
            get {
                return ResourceManager.GetString("Client_Feedback_Send", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Subject {
            get {
                return ResourceManager.GetString("Client_Feedback_Subject", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Text {
            get {
                return ResourceManager.GetString("Client_Feedback_Text", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Whom {
            get {
                return ResourceManager.GetString("Client_Feedback_Whom", resourceCulture);
            }
        }
        
        public static string Client_Feedback_WrongData {
            get {
                return ResourceManager.GetString("Client_Feedback_WrongData", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_ChangePassword {
            get {
                return ResourceManager.GetString("Client_FogotPassword_ChangePassword", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_ChangePassword1 {
            get {
                return ResourceManager.GetString("Client_FogotPassword_ChangePassword1", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_EmailNotFound {
            get {
                return ResourceManager.GetString("Client_FogotPassword_EmailNotFound", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_EnterEmail {
            get {
                return ResourceManager.GetString("Client_FogotPassword_EnterEmail", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_EnterLogin {
            get {
                return ResourceManager.GetString("Client_FogotPassword_EnterLogin", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Error {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Error", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Header {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Header", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_MessageWasSent {
            get {
                return ResourceManager.GetString("Client_FogotPassword_MessageWasSent", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_NewPassword {
            get {
                return ResourceManager.GetString("Client_FogotPassword_NewPassword", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_NewPasswordAgain {
            get {
                return ResourceManager.GetString("Client_FogotPassword_NewPasswordAgain", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Or {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Or", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_PasswordChanged {
            get {
                return ResourceManager.GetString("Client_FogotPassword_PasswordChanged", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_PasswordDiffrent {
            get {
                return ResourceManager.GetString("Client_FogotPassword_PasswordDiffrent", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_PasswordRecovery {
            get {
                return ResourceManager.GetString("Client_FogotPassword_PasswordRecovery", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Recover {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Recover", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_RecoveryError {
            get {
                return ResourceManager.GetString("Client_FogotPassword_RecoveryError", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Text {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Text", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_UserNotFound {
            get {
                return ResourceManager.GetString("Client_FogotPassword_UserNotFound", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Whom {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Whom", resourceCulture);
            }
        }
        
        public static string Client_GoToPayment_DrawUpOrder {
            get {
                return ResourceManager.GetString("Client_GoToPayment_DrawUpOrder", resourceCulture);
            }
        }
        
        public static string Client_GoToPayment_Thanks {
            get {
                return ResourceManager.GetString("Client_GoToPayment_Thanks", resourceCulture);
            }
        }
        
        public static string Client_Link_Category {
            get {
                return ResourceManager.GetString("Client_Link_Category", resourceCulture);
            }
        }
        
        public static string Client_Link_ExchangeLinksViewLink {
            get {
                return ResourceManager.GetString("Client_Link_ExchangeLinksViewLink", resourceCulture);
            }
        }
        
        public static string Client_Link_Links {
            get {
                return ResourceManager.GetString("Client_Link_Links", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_DeletingLink {
            get {
                return ResourceManager.GetString("Client_LinkActivate_DeletingLink", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_Error1 {
            get {
                return ResourceManager.GetString("Client_LinkActivate_Error1", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_Error2 {
            get {
                return ResourceManager.GetString("Client_LinkActivate_Error2", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_Error3 {
            get {
                return ResourceManager.GetString("Client_LinkActivate_Error3", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinkActivated {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinkActivated", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinkActivatedMessageSent {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinkActivatedMessageSent", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinkActivatedWithoutMessage {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinkActivatedWithoutMessage", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinkActivation {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinkActivation", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinkDeleted {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinkDeleted", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinkDeleted32 {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinkDeleted32", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinkNotActivated {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinkNotActivated", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinkNotDeleted {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinkNotDeleted", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinksExchange {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinksExchange", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_LinksExchangeWith {
            get {
                return ResourceManager.GetString("Client_LinkActivate_LinksExchangeWith", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_MailBody {
            get {
                return ResourceManager.GetString("Client_LinkActivate_MailBody", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_ToSections {
            get {
                return ResourceManager.GetString("Client_LinkActivate_ToSections", resourceCulture);
            }
        }
        
        public static string Client_LinkActivate_WrongCode {
            get {
                return ResourceManager.GetString("Client_LinkActivate_WrongCode", resourceCulture);
            }
        }
        
        public static string Client_Links_AddLinkToThisSection {
            get {
                return ResourceManager.GetString("Client_Links_AddLinkToThisSection", resourceCulture);
            }
        }
        
        public static string Client_Links_AddYourSite {
            get {
                return ResourceManager.GetString("Client_Links_AddYourSite", resourceCulture);
            }
        }
        
        public static string Client_Links_BackToSections {
            get {
                return ResourceManager.GetString("Client_Links_BackToSections", resourceCulture);
            }
        }
        
        public static string Client_Links_Delete {
            get {
                return ResourceManager.GetString("Client_Links_Delete", resourceCulture);
            }
        }
        
        public static string Client_Links_DeleteLink {
            get {
                return ResourceManager.GetString("Client_Links_DeleteLink", resourceCulture);
            }
        }
        
        public static string Client_Links_Error1 {
            get {
                return ResourceManager.GetString("Client_Links_Error1", resourceCulture);
            }
        }
        
        public static string Client_Links_Error2 {
            get {
                return ResourceManager.GetString("Client_Links_Error2", resourceCulture);
            }
        }
        
        public static string Client_Links_Error4 {
            get {
                return ResourceManager.GetString("Client_Links_Error4", resourceCulture);
            }
        }
        
        public static string Client_Links_Error5 {
            get {
                return ResourceManager.GetString("Client_Links_Error5", resourceCulture);
            }
        }
        
        public static string Client_Links_Error6 {
            get {
                return ResourceManager.GetString("Client_Links_Error6", resourceCulture);
            }
        }
        
        public static string Client_Links_LinkNotDeleted {
            get {
                return ResourceManager.GetString("Client_Links_LinkNotDeleted", resourceCulture);
            }
        }
        
        public static string Client_Links_LinksCatalog {
            get {
                return ResourceManager.GetString("Client_Links_LinksCatalog", resourceCulture);
            }
        }
        
        public static string Client_Links_LinksExchange {
            get {
                return ResourceManager.GetString("Client_Links_LinksExchange", resourceCulture);
            }
        }
        
        public static string Client_Links_QDeleteLink {
            get {
                return ResourceManager.GetString("Client_Links_QDeleteLink", resourceCulture);
            }
        }
        
        public static string Client_LinksAdd_ActivateLink {
            get {
                return ResourceManager.GetString("Client_LinksAdd_ActivateLink", resourceCulture);
            }
        }
        
        public static string Client_LinksAdd_ActivateSection {
            get {
                return ResourceManager.GetString("Client_LinksAdd_ActivateSection", resourceCulture);
            }
        }
        
        public static string Client_LinksAdd_AddLink {
            get {
                return ResourceManager.GetString("Client_LinksAdd_AddLink", resourceCulture);
            }
        }
        
        public static string Client_LinksAdd_At {
            get {
                return ResourceManager.GetString("Client_LinksAdd_At", resourceCulture);
            }
        }
        
        public static string Client_LinksAdd_AtSite {
            get {
                return ResourceManager.GetString("Client_LinksAdd_AtSite", resourceCulture);
            }
        }
        
        public static string Client_LinksAdd_BackToSections {
            get {
                return ResourceManager.GetString("Client_LinksAdd_BackToSections", resourceCulture);
            }
        }
        
        public static string Client_LinksAdd_BannerAlt {
            get {
                return ResourceManager.GetString("Client_LinksAdd_BannerAlt", resourceCulture);
            }
        }
    }
}
