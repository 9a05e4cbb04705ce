-- Procedures of the storefront catalogue (006 Advanced_search, Details, DeleteMessage; 010 CustomOptions, RelatedProducts; 001 ProductService).
DELIMITER //
-- One page of the enabled products with an offer in the list; RETURN_VALUE is the number of all matches.
CREATE OR REPLACE PROCEDURE Catalog.sp_AdvancedSearch(IN Name VARCHAR(255), IN OfferListID INT, IN CategoryId VARCHAR(50), IN PriceFrom DECIMAL(19,4), IN PriceTo DECIMAL(19,4),
  IN ArtNo VARCHAR(50), IN productNum INT, IN productPerPage INT, OUT RETURN_VALUE INT)
BEGIN
  DECLARE skip INT DEFAULT GREATEST(COALESCE(productNum, 1), 1) - 1;
  SELECT SQL_CALC_FOUND_ROWS p.ID, p.ArtNo, p.Name, p.BriefDescription, ph.Path AS Photo, o.Price, p.Discount, o.Amount, p.Ratio
  FROM Catalog.Product p INNER JOIN Catalog.Offer o ON o.ProductID = p.ID AND o.OfferListID = OfferListID
  LEFT JOIN Catalog.ProductPhoto ph ON ph.ProductID = p.ID AND ph.Main = 1
  WHERE p.Enabled = 1 AND p.Name LIKE CONCAT('%', COALESCE(Name, ''), '%')
    AND (ArtNo IS NULL OR p.ArtNo LIKE CONCAT('%', ArtNo, '%'))
    AND (PriceFrom IS NULL OR o.Price >= PriceFrom) AND (PriceTo IS NULL OR o.Price <= PriceTo)
    AND (COALESCE(CategoryId, 'All') IN ('', 'All') OR p.ParentCategory IN (
      WITH RECURSIVE cats AS (SELECT CAST(c.ID AS CHAR(50)) AS ID FROM Catalog.Category c WHERE c.ID = CategoryId
        UNION ALL SELECT CAST(c.ID AS CHAR(50)) FROM Catalog.Category c INNER JOIN cats ON c.ParentCategory = cats.ID)
      SELECT cats.ID FROM cats))
  ORDER BY p.SortOrder, p.Name LIMIT skip, productPerPage;
  SET RETURN_VALUE = FOUND_ROWS();
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductCOUNTbyID(IN ID VARCHAR(50))
BEGIN
  SELECT COUNT(*) FROM Catalog.Product p WHERE p.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductById(IN ID VARCHAR(50))
BEGIN
  SELECT p.ID, p.ArtNo, p.Name, p.ParentCategory, p.BriefDescription, p.Description,
    (SELECT ph.Path FROM Catalog.ProductPhoto ph WHERE ph.ProductID = p.ID AND ph.Main = 1 LIMIT 1) AS Photo,
    p.Discount, p.ShippingPrice, p.Size, p.Weight, p.Ratio, p.Enabled, p.EnabledRatio, p.ShowRatio, p.SortOrder,
    s.ProductID IS NOT NULL AS SpecialOfferId, m.ProductId, m.Title, m.MetaKeywords, m.MetaDescription
  FROM Catalog.Product p LEFT JOIN Catalog.SpecialOffer s ON s.ProductID = p.ID LEFT JOIN SEO.ProductMetaInfo m ON m.ProductId = p.ID
  WHERE p.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductOfferByID(IN ProductID VARCHAR(50), IN OfferListID INT)
BEGIN
  SELECT o.Price, o.Amount, o.Unit, p.Discount
  FROM Catalog.Offer o INNER JOIN Catalog.Product p ON p.ID = o.ProductID
  WHERE o.ProductID = ProductID AND o.OfferListID = OfferListID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductNameAndDescription(IN ProductID VARCHAR(50))
BEGIN
  SELECT p.ArtNo, p.Name, p.Description FROM Catalog.Product p WHERE p.ID = ProductID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetCategoryIDByProductID(IN ProductID VARCHAR(50))
BEGIN
  SELECT p.ParentCategory FROM Catalog.Product p WHERE p.ID = ProductID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetCategoryName(IN CategoryID VARCHAR(50))
BEGIN
  SELECT c.Name FROM Catalog.Category c WHERE c.ID = CategoryID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductPhoto(IN ProductID VARCHAR(50))
BEGIN
  SELECT ph.ProductPhotoID, ph.Path, ph.Description FROM Catalog.ProductPhoto ph WHERE ph.ProductID = ProductID ORDER BY ph.Main DESC, ph.PhotoSortOrder, ph.ProductPhotoID;
END//
-- No row when the product has no main photo.
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductMainPhotoByProductID(IN ID VARCHAR(50))
BEGIN
  SELECT ph.Path FROM Catalog.ProductPhoto ph WHERE ph.ProductID = ID AND ph.Main = 1 LIMIT 1;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductPropertiesByProductID(IN ProductID VARCHAR(50))
BEGIN
  SELECT pr.Name, pp.Value FROM Catalog.ProductProperty pp INNER JOIN Catalog.Property pr ON pr.ID = pp.PropertyID
  WHERE pp.ProductID = ProductID ORDER BY pp.SortIndex, pp.ID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetRealatedProducts(IN ProductID VARCHAR(50), IN OfferListID INT)
BEGIN
  SELECT p.ID, (SELECT ph.Path FROM Catalog.ProductPhoto ph WHERE ph.ProductID = p.ID AND ph.Main = 1 LIMIT 1) AS Photo, p.Name, p.BriefDescription, o.Price, p.Discount
  FROM Catalog.RelatedProducts r INNER JOIN Catalog.Product p ON p.ID = r.RelatedProductID
  INNER JOIN Catalog.Offer o ON o.ProductID = p.ID AND o.OfferListID = OfferListID
  WHERE r.ProductID = ProductID AND p.Enabled = 1 ORDER BY p.SortOrder, p.Name;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetCustomOptionsByProductId(IN ProductId VARCHAR(50))
BEGIN
  SELECT c.Id, c.Title, c.InputType, c.IsRequired, c.SortOrder, c.ProductID FROM Catalog.CustomOptions c WHERE c.ProductID = ProductId ORDER BY c.SortOrder, c.Id;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetOptionsByCustomOptionId(IN CustomOptionId INT)
BEGIN
  SELECT o.Id, o.Title, o.PriceBC, o.PriceType, o.SortOrder FROM Catalog.Options o WHERE o.CustomOptionsId = CustomOptionId ORDER BY o.SortOrder, o.Id;
END//
-- Ratings: one row per vote in Catalog.Ratio, their rounded average kept in Product.Ratio.
CREATE OR REPLACE PROCEDURE Catalog.sp_GetProductRatioByProductID(IN ProductID VARCHAR(50))
BEGIN
  SELECT p.Ratio FROM Catalog.Product p WHERE p.ID = ProductID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetCOUNT_Ratio(IN ClientName VARCHAR(100), IN ProductID VARCHAR(50))
BEGIN
  SELECT COUNT(*) FROM Catalog.Ratio r WHERE r.ClientName = ClientName AND r.ProductID = ProductID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetCOUNTRatioByProductID(IN ProductID VARCHAR(50))
BEGIN
  SELECT COUNT(*) FROM Catalog.Ratio r WHERE r.ProductID = ProductID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_InsertRatio(IN ProductID VARCHAR(50), IN ProductRatio INT, IN ClientName VARCHAR(100))
BEGIN
  INSERT INTO Catalog.Ratio (ProductID, ProductRatio, ClientName) VALUES (ProductID, ProductRatio, ClientName);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetAVGRatioByProductID(IN ProductID VARCHAR(50))
BEGIN
  SELECT COALESCE(ROUND(AVG(r.ProductRatio)), 0) FROM Catalog.Ratio r WHERE r.ProductID = ProductID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_UpdateProductRatio(IN ProductID VARCHAR(50), IN Ratio DOUBLE)
BEGIN
  UPDATE Catalog.Product p SET p.Ratio = Ratio WHERE p.ID = ProductID;
END//
-- Reviews; IDCode is the key of the delete link mailed to the shop.
CREATE OR REPLACE PROCEDURE Catalog.sp_InsertProductDiscussion(IN ProductID VARCHAR(50), IN UserName VARCHAR(100), IN Subject VARCHAR(255), IN Text TEXT, IN IDCode VARCHAR(100))
BEGIN
  INSERT INTO Catalog.ProductDiscussion (ProductID, UserName, Subject, Text, IDCode) VALUES (ProductID, UserName, Subject, Text, IDCode);
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteProductDiscussionByID(IN ID INT)
BEGIN
  DELETE FROM Catalog.ProductDiscussion WHERE Catalog.ProductDiscussion.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_GetCOUNTProductMessageByID(IN IDCode VARCHAR(100))
BEGIN
  SELECT COUNT(*) FROM Catalog.ProductDiscussion d WHERE d.IDCode = IDCode;
END//
CREATE OR REPLACE PROCEDURE Catalog.sp_DeleteProductDiscussionByCodeID(IN IDCode VARCHAR(100))
BEGIN
  DELETE FROM Catalog.ProductDiscussion WHERE Catalog.ProductDiscussion.IDCode = IDCode;
END//
DELIMITER ;

-- The seeded products' photos (www/products_pictures), properties, custom options and related products.
DELETE FROM Catalog.ProductPhoto WHERE ProductPhotoID IN (1, 2);
INSERT INTO Catalog.ProductPhoto (ProductPhotoID, ProductID, Path, Description, Main, PhotoSortOrder) VALUES (1,'1','1','Наушники',1,0),(2,'1','2','Наушники сбоку',0,10);
DELETE FROM Catalog.Property WHERE ID IN (1, 2, 3);
INSERT INTO Catalog.Property (ID, Name) VALUES (1,'Тип'),(2,'Длина кабеля'),(3,'Страниц');
DELETE FROM Catalog.ProductProperty WHERE ID IN (1, 2, 3);
INSERT INTO Catalog.ProductProperty (ID, ProductID, PropertyID, Value, SortIndex) VALUES (1,'1',1,'закрытые',10),(2,'1',2,'1,5 м',20),(3,'2',3,'240',10);
DELETE FROM Catalog.CustomOptions WHERE Id IN (1, 2);
INSERT INTO Catalog.CustomOptions (Id, ProductID, Title, InputType, IsRequired, SortOrder) VALUES (1,'2','Переплёт',0,0,10),(2,'2','Надпись на форзаце',3,0,20);
DELETE FROM Catalog.Options WHERE Id IN (1, 2, 3);
INSERT INTO Catalog.Options (Id, CustomOptionsId, Title, PriceBC, PriceType, SortOrder) VALUES (1,1,'Твёрдый',0,0,10),(2,1,'Подарочный',300,0,20),(3,2,'Надпись',150,0,10);
INSERT IGNORE INTO Catalog.RelatedProducts (ProductID, RelatedProductID) VALUES ('1','2'),('2','1');
