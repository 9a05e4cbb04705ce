-- Procedures of the storefront blocks (010 user controls News, NewsSubscription, Voting).
DELIMITER //
CREATE PROCEDURE Settings.sp_GetLastNews()
BEGIN
  SELECT n.NewsID, n.AddDate, n.Title, n.TextAnnotation FROM Settings.News n WHERE n.ShowOnMainPage = 1 ORDER BY n.AddDate DESC, n.NewsID DESC LIMIT 3;
END//
-- Also called by 006 SubscribeDeactivate (which wants exactly one row per address).
CREATE OR REPLACE PROCEDURE dbo.sp_SubscribeGetEmailCountByEmail(IN Email VARCHAR(100))
BEGIN
  SELECT COUNT(*) FROM dbo.Subscribe s WHERE s.Email = Email;
END//
CREATE PROCEDURE dbo.sp_SubscribeInsertEmail(IN Email VARCHAR(100), IN ActivateCode VARCHAR(100), IN DectivateCode VARCHAR(100))
BEGIN
  INSERT INTO dbo.Subscribe (Email, ActivateCode, DectivateCode) VALUES (Email, ActivateCode, DectivateCode);
END//
CREATE PROCEDURE Voice.sp_Get_DefaultTheme()
BEGIN
  SELECT t.ID, t.Name, t.IsClose FROM Voice.VoiceTheme t WHERE t.IsDefault = 1 ORDER BY t.DateAdded DESC, t.ID DESC LIMIT 1;
END//
CREATE PROCEDURE Voice.sp_Get_Answers(IN FKIDTheme INT)
BEGIN
  SELECT a.ID, a.Name, a.CountVoice FROM Voice.Answer a WHERE a.FKIDTheme = FKIDTheme AND a.IsVisible = 1 ORDER BY a.Sort, a.ID;
END//
CREATE PROCEDURE Voice.sp_Add_Voice(IN ID INT)
BEGIN
  UPDATE Voice.Answer a INNER JOIN Voice.VoiceTheme t ON t.ID = a.FKIDTheme SET a.CountVoice = a.CountVoice + 1
  WHERE a.ID = ID AND a.IsVisible = 1 AND t.IsClose = 0;
END//
DELIMITER ;
