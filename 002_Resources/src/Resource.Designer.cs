namespace Resources {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public partial class Resource {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resource() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Resources.Resource", typeof(Resource).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        public static string _del_Admin_Details_Repair {
            get {
                return ResourceManager.GetString("_del_Admin_Details_Repair", resourceCulture);
            }
        }
        
        public static string _del_Admin_Details_VirtualTours {
            get {
                return ResourceManager.GetString("_del_Admin_Details_VirtualTours", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_Authorize_IDdescr {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_Authorize_IDdescr", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_Authorize_TestMode {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_Authorize_TestMode", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_Authorize_TestModeDescription {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_Authorize_TestModeDescription", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_Authorize_TransKeyDescr {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_Authorize_TransKeyDescr", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_CurrencyUSD {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_CurrencyUSD", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_RuPayOnline_CurrencyDescr {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_RuPayOnline_CurrencyDescr", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_RuPayOnline_CurrencyUSD {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_RuPayOnline_CurrencyUSD", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_VeriSign_CurrencyDescr {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_VeriSign_CurrencyDescr", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_VeriSign_LoginDescr {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_VeriSign_LoginDescr", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_VeriSign_PartnerDescr {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_VeriSign_PartnerDescr", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_VeriSign_Type {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_VeriSign_Type", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_VeriSign_Type1 {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_VeriSign_Type1", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_VeriSign_Type2 {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_VeriSign_Type2", resourceCulture);
            }
        }
        
        public static string _del_Admin_PaymentMethods_WorldPay_IdDescr {
            get {
                return ResourceManager.GetString("_del_Admin_PaymentMethods_WorldPay_IdDescr", resourceCulture);
            }
        }
        
        public static string _del_Client_Links_Error3 {
            get {
                return ResourceManager.GetString("_del_Client_Links_Error3", resourceCulture);
            }
        }
        
        public static string _del_Client_MyAccount_NumOrder {
            get {
                return ResourceManager.GetString("_del_Client_MyAccount_NumOrder", resourceCulture);
            }
        }
        
        public static string _del_Client_MyAccount_PrintOrder {
            get {
                return ResourceManager.GetString("_del_Client_MyAccount_PrintOrder", resourceCulture);
            }
        }
        
        public static string _del_Client_OrderConfirmation_GotoAuthNet {
            get {
                return ResourceManager.GetString("_del_Client_OrderConfirmation_GotoAuthNet", resourceCulture);
            }
        }
        
        public static string _del_Client_OrderConfirmation_GotoEgold {
            get {
                return ResourceManager.GetString("_del_Client_OrderConfirmation_GotoEgold", resourceCulture);
            }
        }
        
        public static string _del_Client_OrderConfirmation_GotoVerySign {
            get {
                return ResourceManager.GetString("_del_Client_OrderConfirmation_GotoVerySign", resourceCulture);
            }
        }
        
        public static string _del_Client_OrderConfirmation_GotoWorldPay {
            get {
                return ResourceManager.GetString("_del_Client_OrderConfirmation_GotoWorldPay", resourceCulture);
            }
        }
        
        public static string _del_Client_OrderConfirmation_Luggage {
            get {
                return ResourceManager.GetString("_del_Client_OrderConfirmation_Luggage", resourceCulture);
            }
        }
        
        public static string _del_Client_OrderConfirmation_PayOrderRUPay {
            get {
                return ResourceManager.GetString("_del_Client_OrderConfirmation_PayOrderRUPay", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error0 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error0", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error1 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error1", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error2 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error2", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error3 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error3", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error4 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error4", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error5 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error5", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error6 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error6", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error7 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error7", resourceCulture);
            }
        }
        
        public static string _del_Client_UserControls_VotingUC_Error8 {
            get {
                return ResourceManager.GetString("_del_Client_UserControls_VotingUC_Error8", resourceCulture);
            }
        }
        
        public static string Admin_about_aspx {
            get {
                return ResourceManager.GetString("Admin_about_aspx", resourceCulture);
            }
        }
        
        public static string Admin_Activation_Activate {
            get {
                return ResourceManager.GetString("Admin_Activation_Activate", resourceCulture);
            }
        }
        
        public static string Admin_Activation_AlreadyActive {
            get {
                return ResourceManager.GetString("Admin_Activation_AlreadyActive", resourceCulture);
            }
        }
        
        public static string Admin_Activation_AlreadyActive2 {
            get {
                return ResourceManager.GetString("Admin_Activation_AlreadyActive2", resourceCulture);
            }
        }
        
        public static string Admin_Activation_aspx {
            get {
                return ResourceManager.GetString("Admin_Activation_aspx", resourceCulture);
            }
        }
        
        public static string Admin_Activation_Code {
            get {
                return ResourceManager.GetString("Admin_Activation_Code", resourceCulture);
            }
        }
        
        public static string Admin_Activation_isSuccess {
            get {
                return ResourceManager.GetString("Admin_Activation_isSuccess", resourceCulture);
            }
        }
        
        public static string Admin_Activation_lblMain {
            get {
                return ResourceManager.GetString("Admin_Activation_lblMain", resourceCulture);
            }
        }
        
        public static string Admin_Activation_lblSubMain {
            get {
                return ResourceManager.GetString("Admin_Activation_lblSubMain", resourceCulture);
            }
        }
        
        public static string Admin_Activation_msg_EmptyName {
            get {
                return ResourceManager.GetString("Admin_Activation_msg_EmptyName", resourceCulture);
            }
        }
        
        public static string Admin_Activation_msg_UnknownError {
            get {
                return ResourceManager.GetString("Admin_Activation_msg_UnknownError", resourceCulture);
            }
        }
        
        public static string Admin_Activation_Update {
            get {
                return ResourceManager.GetString("Admin_Activation_Update", resourceCulture);
            }
        }
        
        public static string Admin_ActivationMsg_ActivationFaild {
            get {
                return ResourceManager.GetString("Admin_ActivationMsg_ActivationFaild", resourceCulture);
            }
        }
        
        public static string Admin_ActivationMsg_CodeInUse {
            get {
                return ResourceManager.GetString("Admin_ActivationMsg_CodeInUse", resourceCulture);
            }
        }
        
        public static string Admin_ActivationMsg_CodeNotRegistered {
            get {
                return ResourceManager.GetString("Admin_ActivationMsg_CodeNotRegistered", resourceCulture);
            }
        }
        
        public static string Admin_ActivationMsg_DBError {
            get {
                return ResourceManager.GetString("Admin_ActivationMsg_DBError", resourceCulture);
            }
        }
        
        public static string Admin_adev_aspx {
            get {
                return ResourceManager.GetString("Admin_adev_aspx", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_AddingDisabled {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_AddingDisabled", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_aspx {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_aspx", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_DeletingDisabled {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_DeletingDisabled", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_EditingDisabled {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_EditingDisabled", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_GotoAux {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_GotoAux", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_lblMain {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_lblMain", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_lblSubMain {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_lblSubMain", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_msg_EmptyName {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_msg_EmptyName", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_Name {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_Name", resourceCulture);
            }
        }
        
        public static string Admin_AuxCategory_SortOrder {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_SortOrder", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_AddingDisabled {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AddingDisabled", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_aspx {
            get {
                return ResourceManager.GetString("Admin_AuxPage_aspx", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_AuxCategory {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AuxCategory", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_AuxLeaveDefault {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AuxLeaveDefault", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_AuxSortOrder {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AuxSortOrder", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_AuxViewLink {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AuxViewLink", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_DeletingDisabled {
            get {
                return ResourceManager.GetString("Admin_AuxPage_DeletingDisabled", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_EditByID {
            get {
                return ResourceManager.GetString("Admin_AuxPage_EditByID", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_EditingDisabled {
            get {
                return ResourceManager.GetString("Admin_AuxPage_EditingDisabled", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_EmptyDataPage {
            get {
                return ResourceManager.GetString("Admin_AuxPage_EmptyDataPage", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_Filter {
            get {
                return ResourceManager.GetString("Admin_AuxPage_Filter", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_Filter_NoFilter {
            get {
                return ResourceManager.GetString("Admin_AuxPage_Filter_NoFilter", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_GoToCategory {
            get {
                return ResourceManager.GetString("Admin_AuxPage_GoToCategory", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_GoToID {
            get {
                return ResourceManager.GetString("Admin_AuxPage_GoToID", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_IndexAtSiteMap {
            get {
                return ResourceManager.GetString("Admin_AuxPage_IndexAtSiteMap", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_InternalName {
            get {
                return ResourceManager.GetString("Admin_AuxPage_InternalName", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_InternalName_Note {
            get {
                return ResourceManager.GetString("Admin_AuxPage_InternalName_Note", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_lblMain {
            get {
                return ResourceManager.GetString("Admin_AuxPage_lblMain", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_lblSubMain {
            get {
                return ResourceManager.GetString("Admin_AuxPage_lblSubMain", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_MetaDescription {
            get {
                return ResourceManager.GetString("Admin_AuxPage_MetaDescription", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_MetaKeyWords {
            get {
                return ResourceManager.GetString("Admin_AuxPage_MetaKeyWords", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_PageName {
            get {
                return ResourceManager.GetString("Admin_AuxPage_PageName", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_PsyPageID {
            get {
                return ResourceManager.GetString("Admin_AuxPage_PsyPageID", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_Text {
            get {
                return ResourceManager.GetString("Admin_AuxPage_Text", resourceCulture);
            }
        }
        
        public static string Admin_AuxPage_Title {
            get {
                return ResourceManager.GetString("Admin_AuxPage_Title", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_AddDate {
            get {
                return ResourceManager.GetString("Admin_BestSellers_AddDate", resourceCulture);
            }
        }
        
        public static string Admin_Bestsellers_aspx {
            get {
                return ResourceManager.GetString("Admin_Bestsellers_aspx", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_BestsellersList {
            get {
                return ResourceManager.GetString("Admin_BestSellers_BestsellersList", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_ChangesSaved {
            get {
                return ResourceManager.GetString("Admin_BestSellers_ChangesSaved", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_ListOutput {
            get {
                return ResourceManager.GetString("Admin_BestSellers_ListOutput", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_Name {
            get {
                return ResourceManager.GetString("Admin_BestSellers_Name", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_ProductAbsent {
            get {
                return ResourceManager.GetString("Admin_BestSellers_ProductAbsent", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_ProductIdAbsent {
            get {
                return ResourceManager.GetString("Admin_BestSellers_ProductIdAbsent", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_ProductsList {
            get {
                return ResourceManager.GetString("Admin_BestSellers_ProductsList", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_ShowFakeBestsellers {
            get {
                return ResourceManager.GetString("Admin_BestSellers_ShowFakeBestsellers", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_ShowRealBestsellers {
            get {
                return ResourceManager.GetString("Admin_BestSellers_ShowRealBestsellers", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_SortOrder {
            get {
                return ResourceManager.GetString("Admin_BestSellers_SortOrder", resourceCulture);
            }
        }
        
        public static string Admin_BestSellers_SortOrderAbsent {
            get {
                return ResourceManager.GetString("Admin_BestSellers_SortOrderAbsent", resourceCulture);
            }
        }
        
        public static string Admin_BugTracker_aspx {
            get {
                return ResourceManager.GetString("Admin_BugTracker_aspx", resourceCulture);
            }
        }
        
        public static string Admin_BugTracker_EmptyLog {
            get {
                return ResourceManager.GetString("Admin_BugTracker_EmptyLog", resourceCulture);
            }
        }
        
        public static string Admin_BugTrackerArchives_aspx {
            get {
                return ResourceManager.GetString("Admin_BugTrackerArchives_aspx", resourceCulture);
            }
        }
        
        public static string Admin_BugTrackerDetails_aspx {
            get {
                return ResourceManager.GetString("Admin_BugTrackerDetails_aspx", resourceCulture);
            }
        }
        
        public static string Admin_BugTrackerError404_aspx {
            get {
                return ResourceManager.GetString("Admin_BugTrackerError404_aspx", resourceCulture);
            }
        }
        
        public static string Admin_BugTrackerOther_aspx {
            get {
                return ResourceManager.GetString("Admin_BugTrackerOther_aspx", resourceCulture);
            }
        }
        
        public static string Admin_Cancel {
            get {
                return ResourceManager.GetString("Admin_Cancel", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Any {
            get {
                return ResourceManager.GetString("Admin_Catalog_Any", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_aspx {
            get {
                return ResourceManager.GetString("Admin_Catalog_aspx", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Availability {
            get {
                return ResourceManager.GetString("Admin_Catalog_Availability", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_CategoryImage {
            get {
                return ResourceManager.GetString("Admin_Catalog_CategoryImage", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_CategoryLocation {
            get {
                return ResourceManager.GetString("Admin_Catalog_CategoryLocation", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_CategoryProducts {
            get {
                return ResourceManager.GetString("Admin_Catalog_CategoryProducts", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Confirm {
            get {
                return ResourceManager.GetString("Admin_Catalog_Confirm", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Confirmation {
            get {
                return ResourceManager.GetString("Admin_Catalog_Confirmation", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_DeleteInBrackets {
            get {
                return ResourceManager.GetString("Admin_Catalog_DeleteInBrackets", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_DeleteProductFromSpecConfirm {
            get {
                return ResourceManager.GetString("Admin_Catalog_DeleteProductFromSpecConfirm", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_DeleteProductsFromSpecConfirm {
            get {
                return ResourceManager.GetString("Admin_Catalog_DeleteProductsFromSpecConfirm", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_DeleteSelected {
            get {
                return ResourceManager.GetString("Admin_Catalog_DeleteSelected", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Discount {
            get {
                return ResourceManager.GetString("Admin_Catalog_Discount", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_EditInBrackets {
            get {
                return ResourceManager.GetString("Admin_Catalog_EditInBrackets", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Filter {
            get {
                return ResourceManager.GetString("Admin_Catalog_Filter", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_From {
            get {
                return ResourceManager.GetString("Admin_Catalog_From", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_FromObjects {
            get {
                return ResourceManager.GetString("Admin_Catalog_FromObjects", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_GO {
            get {
                return ResourceManager.GetString("Admin_Catalog_GO", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_ID {
            get {
                return ResourceManager.GetString("Admin_Catalog_ID", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_ItemsSelected {
            get {
                return ResourceManager.GetString("Admin_Catalog_ItemsSelected", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Modified {
            get {
                return ResourceManager.GetString("Admin_Catalog_Modified", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Name {
            get {
                return ResourceManager.GetString("Admin_Catalog_Name", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_No {
            get {
                return ResourceManager.GetString("Admin_Catalog_No", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_NoRecords {
            get {
                return ResourceManager.GetString("Admin_Catalog_NoRecords", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_PageNum {
            get {
                return ResourceManager.GetString("Admin_Catalog_PageNum", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_PleaseWait {
            get {
                return ResourceManager.GetString("Admin_Catalog_PleaseWait", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Price {
            get {
                return ResourceManager.GetString("Admin_Catalog_Price", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_ProductDisabled {
            get {
                return ResourceManager.GetString("Admin_Catalog_ProductDisabled", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Qty {
            get {
                return ResourceManager.GetString("Admin_Catalog_Qty", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Rating {
            get {
                return ResourceManager.GetString("Admin_Catalog_Rating", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_RecordsFound {
            get {
                return ResourceManager.GetString("Admin_Catalog_RecordsFound", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Reset {
            get {
                return ResourceManager.GetString("Admin_Catalog_Reset", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_ResultPerPage {
            get {
                return ResourceManager.GetString("Admin_Catalog_ResultPerPage", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_SelectAll {
            get {
                return ResourceManager.GetString("Admin_Catalog_SelectAll", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_SelectVisible {
            get {
                return ResourceManager.GetString("Admin_Catalog_SelectVisible", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_SortOrder {
            get {
                return ResourceManager.GetString("Admin_Catalog_SortOrder", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_SpecialOffer {
            get {
                return ResourceManager.GetString("Admin_Catalog_SpecialOffer", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_StockNumber {
            get {
                return ResourceManager.GetString("Admin_Catalog_StockNumber", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_To {
            get {
                return ResourceManager.GetString("Admin_Catalog_To", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Total {
            get {
                return ResourceManager.GetString("Admin_Catalog_Total", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_TotalProductsInCategory {
            get {
                return ResourceManager.GetString("Admin_Catalog_TotalProductsInCategory", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_UnselectAll {
            get {
                return ResourceManager.GetString("Admin_Catalog_UnselectAll", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_UnselectVisible {
            get {
                return ResourceManager.GetString("Admin_Catalog_UnselectVisible", resourceCulture);
            }
        }
        
        public static string Admin_Catalog_Yes {
            get {
                return ResourceManager.GetString("Admin_Catalog_Yes", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Activate {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Activate", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Active {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Active", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Add {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Add", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_AddCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_AddCategory", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_AddDate {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_AddDate", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_AddingCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_AddingCategory", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_AddingLink {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_AddingLink", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_AddLink {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_AddLink", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_aspx {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_aspx", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_BackToView {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_BackToView", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Banner {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Banner", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_BannerAlt {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_BannerAlt", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_BannerURL {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_BannerURL", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Cancel {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Cancel", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_CatalogLinks {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_CatalogLinks", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Category {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Category", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_CategoryId {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_CategoryId", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_CountInCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_CountInCategory", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Deactivate {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Deactivate", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Delete {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Delete", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_DeleteCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_DeleteCategory", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Description {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Description", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_DescriptionStar {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_DescriptionStar", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_Edit {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_Edit", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EditCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EditCategory", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EditingCategory {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EditingCategory", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EditingLink {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EditingLink", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EnterDescription {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EnterDescription", resourceCulture);
            }
        }
        
        public static string Admin_CatalogLinks_EnterEMail {
            get {
                return ResourceManager.GetString("Admin_CatalogLinks_EnterEMail", resourceCulture);
            }
        }
    }
}
