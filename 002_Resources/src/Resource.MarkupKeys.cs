namespace Resources {
    // The keys the shipped markup reads that the generated parts lack.
    public partial class Resource {
        
        public static string Admin_Product_TilesView {
            get {
                return ResourceManager.GetString("Admin_Product_TilesView", resourceCulture);
            }
        }
        
        public static string Admin_Product_ListView {
            get {
                return ResourceManager.GetString("Admin_Product_ListView", resourceCulture);
            }
        }
        
        public static string Admin_Product_TableView {
            get {
                return ResourceManager.GetString("Admin_Product_TableView", resourceCulture);
            }
        }
        
        public static string Client_SpecialOffers {
            get {
                return ResourceManager.GetString("Client_SpecialOffers", resourceCulture);
            }
        }
        
        public static string Client_Default_SpecialOffersDescription {
            get {
                return ResourceManager.GetString("Client_Default_SpecialOffersDescription", resourceCulture);
            }
        }
        
        public static string Client_Page_BackToMainPage {
            get {
                return ResourceManager.GetString("Client_Page_BackToMainPage", resourceCulture);
            }
        }
    }
}
