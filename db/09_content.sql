-- Procedures of the 006 content pages: NewsView, view_aux (AuxView.aspx), SubscribeDeactivate, links, linksadd,
-- linkactivate (223.aspx) and categoryactivate; the link exchange settings.
DELIMITER //
CREATE OR REPLACE PROCEDURE Settings.sp_GetNewsByID(IN NewsID INT)
BEGIN
  SELECT n.Title, n.MetaTitle, n.MetaKeywords, n.MetaDescription, n.AddDate, n.Picture, n.TextToPublication FROM Settings.News n WHERE n.NewsID = NewsID;
END//
-- The pages pass the PsyID of the links (AuxView.aspx?ID=<PsyID>) as AuxPageID.
CREATE OR REPLACE PROCEDURE Settings.sp_GetAuxCountIDByID(IN AuxPageID INT)
BEGIN
  SELECT COUNT(*) FROM Settings.AuxPage a WHERE a.PsyID = AuxPageID;
END//
CREATE OR REPLACE PROCEDURE Settings.sp_GetAuxPage(IN AuxPageID INT)
BEGIN
  SELECT a.PageName, a.PageTitle, a.PageText, a.AuxMetaKeyWords, a.AuxMetaKeyDescription FROM Settings.AuxPage a WHERE a.PsyID = AuxPageID;
END//
CREATE OR REPLACE PROCEDURE dbo.sp_SubscribeInsertDeactivateReason(IN MessageText TEXT)
BEGIN
  INSERT INTO dbo.SubscribeDeactivateReason (MessageText) VALUES (MessageText);
END//
CREATE OR REPLACE PROCEDURE dbo.sp_SubscribeGetDectivateCodeByEmail(IN Email VARCHAR(100))
BEGIN
  SELECT s.DectivateCode FROM dbo.Subscribe s WHERE s.Email = Email;
END//
CREATE OR REPLACE PROCEDURE dbo.sp_SubscribeGetEmailCountByDeactivateCode(IN DectivateCode VARCHAR(100))
BEGIN
  SELECT COUNT(*) FROM dbo.Subscribe s WHERE s.DectivateCode = DectivateCode;
END//
CREATE OR REPLACE PROCEDURE dbo.sp_SubscribeDeleteEmail(IN DectivateCode VARCHAR(100))
BEGIN
  DELETE FROM dbo.Subscribe WHERE dbo.Subscribe.DectivateCode = DectivateCode;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_Valid_PSYIDCategorySEO(IN PSYID INT)
BEGIN
  SELECT COUNT(*) FROM SEO.CategoryLinks c WHERE c.PSYID = PSYID AND c.IsVisible = 1;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_Valid_IDCategorySEO(IN ID INT)
BEGIN
  SELECT COUNT(*) FROM SEO.CategoryLinks c WHERE c.ID = ID;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_Get_CategoriesListByFKID(IN ID INT)
BEGIN
  SELECT c.ID, c.PSYID, c.CategoryName, (SELECT COUNT(*) FROM SEO.Link l WHERE l.FKIDCategory = c.ID AND l.IsVisible = 1) AS CountLinks
  FROM SEO.CategoryLinks c WHERE c.FKIDParent = ID AND c.IsVisible = 1 ORDER BY c.SortID, c.PSYID;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_Add_CategorySEO(IN PSYID INT, IN FKIDParent INT, IN CategoryName VARCHAR(255), IN IsVisible TINYINT(1), IN SortID INT, IN ActivateCode VARCHAR(100))
BEGIN
  INSERT INTO SEO.CategoryLinks (PSYID, FKIDParent, CategoryName, IsVisible, SortID, ActivateCode) VALUES (PSYID, FKIDParent, CategoryName, IsVisible, SortID, ActivateCode);
  SELECT LAST_INSERT_ID() AS ID;
END//
-- A link without PSYID gets the next free one (MAX + 10, as the pages number sections).
CREATE OR REPLACE PROCEDURE SEO.sp_Add_LinkSEO(IN PSYID INT, IN FKIDCategory INT, IN URLSite VARCHAR(500), IN URLPage VARCHAR(500), IN EMail VARCHAR(100), IN URLBanner VARCHAR(500), IN AltBanner VARCHAR(255), IN DescriptionLink TEXT, IN IsVisible TINYINT(1), IN ActivateCode VARCHAR(100))
BEGIN
  IF PSYID IS NULL THEN SELECT IFNULL(MAX(l.PSYID), 0) + 10 INTO PSYID FROM SEO.Link l; END IF;
  INSERT INTO SEO.Link (PSYID, FKIDCategory, URLSite, URLPage, EMail, URLBanner, AltBanner, DescriptionLink, IsVisible, ActivateCode)
  VALUES (PSYID, FKIDCategory, URLSite, URLPage, EMail, URLBanner, AltBanner, DescriptionLink, IsVisible, ActivateCode);
  SELECT PSYID AS PSYID;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_GetInfoForActivateByActivateCode(IN ActivateCode VARCHAR(100))
BEGIN
  SELECT l.ActivateCode, l.DateActivate, l.URLSite, l.PSYID, l.EMail AS `E-Mail` FROM SEO.Link l WHERE l.ActivateCode = ActivateCode;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_activateLink(IN ActivateCode VARCHAR(100))
BEGIN
  UPDATE SEO.Link l SET l.IsVisible = 1, l.DateActivate = IFNULL(l.DateActivate, NOW()) WHERE l.ActivateCode = ActivateCode;
  SELECT COUNT(*) FROM SEO.Link l WHERE l.ActivateCode = ActivateCode;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_DeleteLinkByActivateCode(IN ActivateCode VARCHAR(100))
BEGIN
  DELETE FROM SEO.Link WHERE SEO.Link.ActivateCode = ActivateCode;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_activateCategory(IN ActivateCode VARCHAR(100))
BEGIN
  UPDATE SEO.CategoryLinks c SET c.IsVisible = 1 WHERE c.ActivateCode = ActivateCode;
  SELECT IFNULL(MAX(c.ID), 0) FROM SEO.CategoryLinks c WHERE c.ActivateCode = ActivateCode;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_DeleteCategoryByActivateCode(IN ActivateCode VARCHAR(100))
BEGIN
  DELETE FROM SEO.CategoryLinks WHERE SEO.CategoryLinks.ActivateCode = ActivateCode;
END//
DELIMITER ;
INSERT IGNORE INTO SEO.Settings (ParamName, ParamValue) VALUES
('SiteLinksURL','<a href="http://127.0.0.1:8080">Магазин</a>'),('EmailActivate','admin@shop.example');
