namespace Resources {
    public partial class Resource {
        
        public static string Client_Sitemap_News {
            get {
                return ResourceManager.GetString("Client_Sitemap_News", resourceCulture);
            }
        }
        
        public static string Client_Sitemap_Sitemap {
            get {
                return ResourceManager.GetString("Client_Sitemap_Sitemap", resourceCulture);
            }
        }
        
        public static string Client_Sitemap_StaticPages {
            get {
                return ResourceManager.GetString("Client_Sitemap_StaticPages", resourceCulture);
            }
        }
        
        public static string Client_Sitemap_WorkOnLanvoLinNet {
            get {
                return ResourceManager.GetString("Client_Sitemap_WorkOnLanvoLinNet", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_Activated {
            get {
                return ResourceManager.GetString("Client_Subscribe_Activated", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_CancelingSubscribe {
            get {
                return ResourceManager.GetString("Client_Subscribe_CancelingSubscribe", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_DamageLink {
            get {
                return ResourceManager.GetString("Client_Subscribe_DamageLink", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_DeactiveSubscribe {
            get {
                return ResourceManager.GetString("Client_Subscribe_DeactiveSubscribe", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_EmailAlreadyReg {
            get {
                return ResourceManager.GetString("Client_Subscribe_EmailAlreadyReg", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_EmailForSubscribe {
            get {
                return ResourceManager.GetString("Client_Subscribe_EmailForSubscribe", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_Header {
            get {
                return ResourceManager.GetString("Client_Subscribe_Header", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_Instruction {
            get {
                return ResourceManager.GetString("Client_Subscribe_Instruction", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_InvalidEmail {
            get {
                return ResourceManager.GetString("Client_Subscribe_InvalidEmail", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_NewSubscribe {
            get {
                return ResourceManager.GetString("Client_Subscribe_NewSubscribe", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_ProcessingQuery {
            get {
                return ResourceManager.GetString("Client_Subscribe_ProcessingQuery", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_RegSuccess {
            get {
                return ResourceManager.GetString("Client_Subscribe_RegSuccess", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_Subscribe {
            get {
                return ResourceManager.GetString("Client_Subscribe_Subscribe", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_Text {
            get {
                return ResourceManager.GetString("Client_Subscribe_Text", resourceCulture);
            }
        }
        
        public static string Client_Subscribe_Whom {
            get {
                return ResourceManager.GetString("Client_Subscribe_Whom", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_DamageLink {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_DamageLink", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_Deactivated {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_Deactivated", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_DeactivateNews {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_DeactivateNews", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_Delete {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_Delete", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_DeleteSubscribe {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_DeleteSubscribe", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_Email {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_Email", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_EmailNotFound {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_EmailNotFound", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_EmailSent {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_EmailSent", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_Header {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_Header", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_NoEmail {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_NoEmail", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_ProcessingQuery {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_ProcessingQuery", resourceCulture);
            }
        }
        
        public static string Client_SubscribeDeactivate_Reason {
            get {
                return ResourceManager.GetString("Client_SubscribeDeactivate_Reason", resourceCulture);
            }
        }
        
        public static string Client_UserControls_AddSelected {
            get {
                return ResourceManager.GetString("Client_UserControls_AddSelected", resourceCulture);
            }
        }
        
        public static string Client_UserControls_BestSellers_Bestsellers {
            get {
                return ResourceManager.GetString("Client_UserControls_BestSellers_Bestsellers", resourceCulture);
            }
        }
        
        public static string Client_UserControls_CatalogDataTreeView_ExpandCategory {
            get {
                return ResourceManager.GetString("Client_UserControls_CatalogDataTreeView_ExpandCategory", resourceCulture);
            }
        }
        
        public static string Client_UserControls_CustomOptions_CustomOptions {
            get {
                return ResourceManager.GetString("Client_UserControls_CustomOptions_CustomOptions", resourceCulture);
            }
        }
        
        public static string Client_UserControls_CustomOptions_No {
            get {
                return ResourceManager.GetString("Client_UserControls_CustomOptions_No", resourceCulture);
            }
        }
        
        public static string Client_UserControls_CustomOptions_None {
            get {
                return ResourceManager.GetString("Client_UserControls_CustomOptions_None", resourceCulture);
            }
        }
        
        public static string Client_UserControls_CustomOptions_Yes {
            get {
                return ResourceManager.GetString("Client_UserControls_CustomOptions_Yes", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_AddArchive {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_AddArchive", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Cancel {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Cancel", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_ConfirmDelete {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_ConfirmDelete", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_ConfirmFile {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_ConfirmFile", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_ConfirmFolder {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_ConfirmFolder", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Copy {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Copy", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Copying {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Copying", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Create {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Create", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_CreateFolder {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_CreateFolder", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Delete {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Delete", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Download {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Download", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_ExtractArchive {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_ExtractArchive", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Folder {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Folder", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Kb {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Kb", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_ModificationDate {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_ModificationDate", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Move {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Move", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Moving {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Moving", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Name {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Name", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_NewFileName {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_NewFileName", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_NotExist {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_NotExist", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_OldFileName {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_OldFileName", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Path {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Path", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_PathDenied {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_PathDenied", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Rename {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Rename", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_RenameFile {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_RenameFile", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Size {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Size", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Update {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Update", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_Upload {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_Upload", resourceCulture);
            }
        }
        
        public static string Client_UserControls_FileManagerControl_UploadingFile {
            get {
                return ResourceManager.GetString("Client_UserControls_FileManagerControl_UploadingFile", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageBottomMenu_LinksExchange {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageBottomMenu_LinksExchange", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageBottomMenu_Sitemap {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageBottomMenu_Sitemap", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageMainMenu_Feedback {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageMainMenu_Feedback", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageTabNavigation_Administration {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageTabNavigation_Administration", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageTabNavigation_MainMenu {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageTabNavigation_MainMenu", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageTabNavigation_MyRoom {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageTabNavigation_MyRoom", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageTabNavigation_ShopingCart {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageTabNavigation_ShopingCart", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageTabNavigation_SignIn {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageTabNavigation_SignIn", resourceCulture);
            }
        }
        
        public static string Client_UserControls_MainPageTabNavigation_SingOut {
            get {
                return ResourceManager.GetString("Client_UserControls_MainPageTabNavigation_SingOut", resourceCulture);
            }
        }
        
        public static string Client_UserControls_News_AllNews {
            get {
                return ResourceManager.GetString("Client_UserControls_News_AllNews", resourceCulture);
            }
        }
        
        public static string Client_UserControls_News_News {
            get {
                return ResourceManager.GetString("Client_UserControls_News_News", resourceCulture);
            }
        }
        
        public static string Client_UserControls_PageNumberer_Next {
            get {
                return ResourceManager.GetString("Client_UserControls_PageNumberer_Next", resourceCulture);
            }
        }
        
        public static string Client_UserControls_PageNumberer_Prev {
            get {
                return ResourceManager.GetString("Client_UserControls_PageNumberer_Prev", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ProductView_Amount {
            get {
                return ResourceManager.GetString("Client_UserControls_ProductView_Amount", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ProductView_Name {
            get {
                return ResourceManager.GetString("Client_UserControls_ProductView_Name", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ProductView_Price {
            get {
                return ResourceManager.GetString("Client_UserControls_ProductView_Price", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ProductView_SKU {
            get {
                return ResourceManager.GetString("Client_UserControls_ProductView_SKU", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ProductView_SKUCol {
            get {
                return ResourceManager.GetString("Client_UserControls_ProductView_SKUCol", resourceCulture);
            }
        }
        
        public static string Client_UserControls_RecentlyViews_Details {
            get {
                return ResourceManager.GetString("Client_UserControls_RecentlyViews_Details", resourceCulture);
            }
        }
        
        public static string Client_UserControls_RecentlyViews_RecentlyViewed {
            get {
                return ResourceManager.GetString("Client_UserControls_RecentlyViews_RecentlyViewed", resourceCulture);
            }
        }
        
        public static string Client_UserControls_RelatedProducts_Details {
            get {
                return ResourceManager.GetString("Client_UserControls_RelatedProducts_Details", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_Checkout {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_Checkout", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_Discount {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_Discount", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_NoItems {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_NoItems", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_Quantity {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_Quantity", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_Remove {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_Remove", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_ShoppingCart {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_ShoppingCart", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_Sum {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_Sum", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_Total {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_Total", resourceCulture);
            }
        }
        
        public static string Client_UserControls_ShoppingCart_ViewCart {
            get {
                return ResourceManager.GetString("Client_UserControls_ShoppingCart_ViewCart", resourceCulture);
            }
        }
        
        public static string Client_UserControls_SiteNavigation_Main {
            get {
                return ResourceManager.GetString("Client_UserControls_SiteNavigation_Main", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_Back {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_Back", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_EmptyAnswer {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_EmptyAnswer", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_Error9 {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_Error9", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_NoAlteranatives {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_NoAlteranatives", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_QuestionClosed {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_QuestionClosed", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_Results {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_Results", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_Vote {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_Vote", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_Votes {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_Votes", resourceCulture);
            }
        }
        
        public static string Client_UserControls_VotingUC_Voting {
            get {
                return ResourceManager.GetString("Client_UserControls_VotingUC_Voting", resourceCulture);
            }
        }
        
        public static string Global_Language_English {
            get {
                return ResourceManager.GetString("Global_Language_English", resourceCulture);
            }
        }
        
        public static string Global_Language_Russian {
            get {
                return ResourceManager.GetString("Global_Language_Russian", resourceCulture);
            }
        }
    }
}
