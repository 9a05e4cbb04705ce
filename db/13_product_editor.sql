-- Admin product editor (007 product): products, offers, meta, photos, properties, custom options, related products, category content.
DELIMITER //
-- A new product without an Id gets the next numeric one.
CREATE OR REPLACE PROCEDURE Catalog.sp_AddProduct(IN ParentCategory VARCHAR(50), IN ArtNo VARCHAR(50), IN Name VARCHAR(255), IN Ratio DOUBLE, IN Discount DOUBLE,
  IN ShippingPrice DECIMAL(19,4), IN Weight DOUBLE, IN Size VARCHAR(50), IN IsFreeShipping TINYINT(1), IN ItemsSold INT, IN BriefDescription TEXT, IN Description TEXT,
  IN EnabledRatio TINYINT(1), IN ShowRatio TINYINT(1), IN SortOrder INT, IN Enabled TINYINT(1), INOUT Id VARCHAR(50))
BEGIN
  IF Id IS NULL THEN
    SET Id = (SELECT COALESCE(MAX(CAST(p.ID AS UNSIGNED)), 0) + 1 FROM Catalog.Product p WHERE p.ID REGEXP '^[0-9]+$');
  END IF;
  INSERT INTO Catalog.Product (ID, ArtNo, Name, ParentCategory, BriefDescription, Description, Discount, ShippingPrice, Size, Weight, Ratio, IsFreeShipping, ItemsSold, Enabled, EnabledRatio, ShowRatio, SortOrder)
  VALUES (Id, ArtNo, Name, ParentCategory, BriefDescription, Description, Discount, ShippingPrice, Size, Weight, Ratio, IsFreeShipping, ItemsSold, Enabled, EnabledRatio, ShowRatio, SortOrder);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_InsertOffer(IN OfferListID INT, IN ProductID VARCHAR(50), IN ShopID INT, IN Amount INT, IN Price DECIMAL(19,4), IN Unit VARCHAR(50), IN Currency VARCHAR(3))
BEGIN
  INSERT INTO Catalog.Offer (OfferListID, ProductID, ShopID, Amount, Price, Unit, Currency) VALUES (OfferListID, ProductID, ShopID, Amount, Price, Unit, Currency);
END//
CREATE OR REPLACE PROCEDURE SEO.sp_AddProductMetaInfo(IN productId VARCHAR(50), IN title VARCHAR(255), IN metakeywords VARCHAR(1000), IN metadescription VARCHAR(1000))
BEGIN
  INSERT INTO SEO.ProductMetaInfo (ProductId, Title, MetaKeywords, MetaDescription) VALUES (productId, title, metakeywords, metadescription);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_UpdateInsertProductMetaInfo(IN productId VARCHAR(50), IN title VARCHAR(255), IN metakeywords VARCHAR(1000), IN metadescription VARCHAR(1000))
BEGIN
  REPLACE INTO SEO.ProductMetaInfo (ProductId, Title, MetaKeywords, MetaDescription) VALUES (productId, title, metakeywords, metadescription);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_InsertSpecialOffer(IN ProductID VARCHAR(50), IN SortOrder INT)
BEGIN
  INSERT IGNORE INTO Catalog.SpecialOffer (ProductID, SortOrder) VALUES (ProductID, SortOrder);
END//
-- The product with everything that hangs on it.
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteProduct(IN ID VARCHAR(50))
BEGIN
  DELETE o FROM Catalog.Options o INNER JOIN Catalog.CustomOptions c ON c.Id = o.CustomOptionsId WHERE c.ProductID = ID;
  DELETE FROM Catalog.CustomOptions WHERE Catalog.CustomOptions.ProductID = ID;
  DELETE FROM Catalog.ProductProperty WHERE Catalog.ProductProperty.ProductID = ID;
  DELETE FROM Catalog.ProductPhoto WHERE Catalog.ProductPhoto.ProductID = ID;
  DELETE FROM Catalog.RelatedProducts WHERE Catalog.RelatedProducts.ProductID = ID OR Catalog.RelatedProducts.RelatedProductID = ID;
  DELETE FROM Catalog.SpecialOffer WHERE Catalog.SpecialOffer.ProductID = ID;
  DELETE FROM Catalog.FlagProduct WHERE Catalog.FlagProduct.ProductID = ID;
  DELETE FROM Catalog.Offer WHERE Catalog.Offer.ProductID = ID;
  DELETE FROM SEO.ProductMetaInfo WHERE SEO.ProductMetaInfo.ProductId = ID;
  DELETE FROM Catalog.Product WHERE Catalog.Product.ID = ID;
END//
-- An uploaded photo (path NULL) is named by its own id; the first photo of a product becomes its main one.
CREATE OR REPLACE PROCEDURE Catalog.sp_AddProductPhoto(IN ProductID VARCHAR(50), IN path VARCHAR(255), IN Description VARCHAR(1000))
BEGIN
  INSERT INTO Catalog.ProductPhoto (ProductID, Path, Description, Main, PhotoSortOrder)
  SELECT ProductID, path, Description, NOT EXISTS (SELECT 1 FROM Catalog.ProductPhoto ph WHERE ph.ProductID = ProductID AND ph.Main = 1),
    COALESCE((SELECT MAX(ph.PhotoSortOrder) FROM Catalog.ProductPhoto ph WHERE ph.ProductID = ProductID), 0) + 10;
  UPDATE Catalog.ProductPhoto ph SET ph.Path = ph.ProductPhotoID WHERE ph.ProductPhotoID = LAST_INSERT_ID() AND ph.Path IS NULL;
END//
-- The name of the product's newest photo.
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductsByCategory(IN ProductID VARCHAR(50))
BEGIN
  SELECT ph.Path FROM Catalog.ProductPhoto ph WHERE ph.ProductID = ProductID ORDER BY ph.ProductPhotoID DESC LIMIT 1;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_SetProductMainPhoto(IN PhotoId INT)
BEGIN
  UPDATE Catalog.ProductPhoto ph INNER JOIN Catalog.ProductPhoto m ON m.ProductID = ph.ProductID AND m.ProductPhotoID = PhotoId SET ph.Main = (ph.ProductPhotoID = PhotoId);
END//
-- When the main photo goes, the first one left takes its place.
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteProductPhoto(IN PhotoId INT)
BEGIN
  DECLARE pid VARCHAR(50);
  SELECT ph.ProductID INTO pid FROM Catalog.ProductPhoto ph WHERE ph.ProductPhotoID = PhotoId;
  DELETE FROM Catalog.ProductPhoto WHERE Catalog.ProductPhoto.ProductPhotoID = PhotoId;
  IF NOT EXISTS (SELECT 1 FROM Catalog.ProductPhoto ph WHERE ph.ProductID = pid AND ph.Main = 1) THEN
    UPDATE Catalog.ProductPhoto ph SET ph.Main = 1 WHERE ph.ProductID = pid ORDER BY ph.PhotoSortOrder, ph.ProductPhotoID LIMIT 1;
  END IF;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_InsertProductProperty(IN ProductID VARCHAR(50), IN PropertyID INT, IN Value VARCHAR(1000), IN SortIndex INT)
BEGIN
  INSERT INTO Catalog.ProductProperty (ProductID, PropertyID, Value, SortIndex) VALUES (ProductID, PropertyID, Value, SortIndex);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetCOUNTPropertyByName(IN Name VARCHAR(255))
BEGIN
  SELECT COUNT(*) FROM Catalog.Property pr WHERE pr.Name = Name;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_InsertProperty(IN Name VARCHAR(255))
BEGIN
  INSERT INTO Catalog.Property (Name) VALUES (Name);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductPropertyIDByName(IN Name VARCHAR(255))
BEGIN
  SELECT pr.ID FROM Catalog.Property pr WHERE pr.Name = Name ORDER BY pr.ID LIMIT 1;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_AddCustomOption(IN Title VARCHAR(255), IN IsRequired TINYINT(1), IN InputType INT, IN SortOrder INT, IN ProductID VARCHAR(50), OUT RETURN_VALUE INT)
BEGIN
  INSERT INTO Catalog.CustomOptions (ProductID, Title, InputType, IsRequired, SortOrder) VALUES (ProductID, Title, InputType, IsRequired, SortOrder);
  SET RETURN_VALUE = LAST_INSERT_ID();
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_UpdateCustomOption(IN Id INT, IN Title VARCHAR(255), IN IsRequired TINYINT(1), IN InputType INT, IN SortOrder INT, IN ProductID VARCHAR(50))
BEGIN
  UPDATE Catalog.CustomOptions c SET c.Title = Title, c.IsRequired = IsRequired, c.InputType = InputType, c.SortOrder = SortOrder, c.ProductID = ProductID WHERE c.Id = Id;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteCustomOption(IN Id INT)
BEGIN
  DELETE FROM Catalog.Options WHERE Catalog.Options.CustomOptionsId = Id;
  DELETE FROM Catalog.CustomOptions WHERE Catalog.CustomOptions.Id = Id;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_AddOption(IN CustomOptionsId INT, IN Title VARCHAR(255), IN PriceBC DECIMAL(19,4), IN PriceType INT, IN SortOrder INT)
BEGIN
  INSERT INTO Catalog.Options (CustomOptionsId, Title, PriceBC, PriceType, SortOrder) VALUES (CustomOptionsId, Title, PriceBC, PriceType, SortOrder);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_UpdateOption(IN Id INT, IN CustomOptionsId INT, IN Title VARCHAR(255), IN PriceBC DECIMAL(19,4), IN PriceType INT, IN SortOrder INT)
BEGIN
  UPDATE Catalog.Options o SET o.CustomOptionsId = CustomOptionsId, o.Title = Title, o.PriceBC = PriceBC, o.PriceType = PriceType, o.SortOrder = SortOrder WHERE o.Id = Id;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteOption(IN Id INT)
BEGIN
  DELETE FROM Catalog.Options WHERE Catalog.Options.Id = Id;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_InsertRelatedProduct(IN ProductID VARCHAR(50), IN RelatedProductID VARCHAR(50))
BEGIN
  INSERT IGNORE INTO Catalog.RelatedProducts (ProductID, RelatedProductID) VALUES (ProductID, RelatedProductID);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteRelatedProduct(IN ProductID VARCHAR(50), IN RelatedProductID VARCHAR(50))
BEGIN
  DELETE FROM Catalog.RelatedProducts WHERE Catalog.RelatedProducts.ProductID = ProductID AND Catalog.RelatedProducts.RelatedProductID = RelatedProductID;
END//
-- Table-valued function: the category's subcategories (ItemType 0) and products (ItemType 1).
CREATE OR REPLACE PROCEDURE Catalog.CategoryContent(IN CategoryID VARCHAR(50))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS Catalog.CategoryContent;
  CREATE TEMPORARY TABLE Catalog.CategoryContent AS
    SELECT 0 AS ItemType, c.Name, c.CategorySortOrder AS SortOrder, CAST(c.ID AS CHAR(50)) AS ID FROM Catalog.Category c WHERE c.ParentCategory = CategoryID AND c.ID <> 0
    UNION ALL SELECT 1, p.Name, p.SortOrder, p.ID FROM Catalog.Product p WHERE p.ParentCategory = CategoryID;
END//
DELIMITER ;
