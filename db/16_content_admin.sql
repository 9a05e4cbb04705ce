-- Procedures of the content admin pages: MailFormat, NewsAdmin2, SettingsSEO.
DELIMITER //
CREATE OR REPLACE PROCEDURE Settings.sp_GetMailFormatTypeCommentByID(IN ID INT)
BEGIN
  SELECT t.Comment FROM Settings.MailFormatType t WHERE t.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Settings.sp_GetScalarNewsPictureNameByID(IN NewsID INT)
BEGIN
  SELECT n.Picture FROM Settings.News n WHERE n.NewsID = NewsID;
END//
CREATE OR REPLACE PROCEDURE Settings.sp_DeleteNews(IN NewsID INT)
BEGIN
  DELETE FROM Settings.News WHERE Settings.News.NewsID = NewsID;
END//
CREATE OR REPLACE PROCEDURE SEO.sp_Update_SettingsSEO(IN ParamName VARCHAR(100), IN ParamValue VARCHAR(1000))
BEGIN
  UPDATE SEO.Settings s SET s.ParamValue = ParamValue WHERE s.ParamName = ParamName;
END//
DELIMITER ;
