-- Catalog admin pages (007 Currencies, Properties, SpecialOffers, ExportFeed): what they need beyond the other files.
-- SpecialOffers pages the offers by SpecialOfferID (NOT NULL = the product is a special offer).
ALTER TABLE Catalog.SpecialOffer ADD COLUMN IF NOT EXISTS SpecialOfferID INT NOT NULL AUTO_INCREMENT UNIQUE KEY;
DELIMITER //
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteAllPropertyInProductsByPropertyID(IN PropertyID INT)
BEGIN
  DELETE FROM Catalog.ProductProperty WHERE Catalog.ProductProperty.PropertyID = PropertyID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteProperty(IN ID INT)
BEGIN
  DELETE FROM Catalog.Property WHERE Catalog.Property.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteProductFromSpecialOffer(IN ProductID VARCHAR(50))
BEGIN
  DELETE FROM Catalog.SpecialOffer WHERE Catalog.SpecialOffer.ProductID = ProductID;
END//
-- RETURN_VALUE 0: the product was found and updated.
CREATE OR REPLACE PROCEDURE Catalog.sp_UpdateProductById(IN ParentCategory VARCHAR(50), IN ArtNo VARCHAR(50), IN Name VARCHAR(255), IN Id VARCHAR(50),
  IN Ratio DOUBLE, IN Discount DOUBLE, IN ShippingPrice DECIMAL(19,4), IN Weight DOUBLE, IN Size VARCHAR(50), IN IsFreeShipping TINYINT(1), IN ItemsSold INT,
  IN BriefDescription TEXT, IN Description TEXT, IN EnabledRatio TINYINT(1), IN ShowRatio TINYINT(1), IN SortOrder INT, IN Enabled TINYINT(1), OUT RETURN_VALUE INT)
BEGIN
  UPDATE Catalog.Product p SET p.ParentCategory = ParentCategory, p.ArtNo = ArtNo, p.Name = Name, p.Ratio = Ratio, p.Discount = Discount, p.ShippingPrice = ShippingPrice,
    p.Weight = Weight, p.Size = Size, p.IsFreeShipping = IsFreeShipping, p.ItemsSold = ItemsSold, p.BriefDescription = BriefDescription, p.Description = Description,
    p.EnabledRatio = EnabledRatio, p.ShowRatio = ShowRatio, p.SortOrder = SortOrder, p.Enabled = Enabled, p.DateModified = NOW()
  WHERE p.ID = Id;
  SET RETURN_VALUE = IF(EXISTS (SELECT 1 FROM Catalog.Product p WHERE p.ID = Id), 0, 1);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_UpdateInsertOffer(IN OfferListID INT, IN ProductID VARCHAR(50), IN ShopID INT, IN Amount INT, IN Price DECIMAL(19,4), IN Unit VARCHAR(50), IN Currency VARCHAR(3))
BEGIN
  INSERT INTO Catalog.Offer (OfferListID, ProductID, ShopID, Amount, Price, Unit, Currency) VALUES (OfferListID, ProductID, ShopID, Amount, Price, Unit, Currency)
  ON DUPLICATE KEY UPDATE ShopID = VALUES(ShopID), Amount = VALUES(Amount), Price = VALUES(Price), Unit = VALUES(Unit), Currency = VALUES(Currency);
END//
-- Enabled products of the category that have an offer in a list of that offer type.
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductCountInCategory(IN CategoryID VARCHAR(50), IN OfferType VARCHAR(50))
BEGIN
  SELECT COUNT(DISTINCT p.ID) FROM Catalog.Product p INNER JOIN Catalog.Offer o ON o.ProductID = p.ID INNER JOIN Catalog.OfferList l ON l.OfferListID = o.OfferListID
  WHERE p.ParentCategory = CategoryID AND p.Enabled = 1 AND l.OfferType = OfferType;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_UpdateCategoryProductCount(IN CategoryID VARCHAR(50), IN ProductsCount INT)
BEGIN
  UPDATE Catalog.Category c SET c.Products_Count = ProductsCount WHERE c.ID = CategoryID;
END//
DELIMITER ;
