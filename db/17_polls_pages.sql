-- Procedures of the 007 admin pages Voting (poll themes and answers) and AuxCategory (page templates).
DELIMITER //
CREATE OR REPLACE PROCEDURE Voice.sp_Valid_IDTheme(IN ID INT)
BEGIN
  SELECT COUNT(*) FROM Voice.VoiceTheme t WHERE t.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Valid_PSYIDTheme(IN PSYID INT)
BEGIN
  SELECT COUNT(*) FROM Voice.VoiceTheme t WHERE t.PSYID = PSYID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Valid_PSYIDThemeNotByID(IN PSYID INT, IN ID INT)
BEGIN
  SELECT COUNT(*) FROM Voice.VoiceTheme t WHERE t.PSYID = PSYID AND t.ID <> ID;
END//
-- The storefront block shows the current theme, so only one theme is current at a time.
CREATE OR REPLACE PROCEDURE Voice.sp_Set_DefaultTheme(IN ID INT)
BEGIN
  UPDATE Voice.VoiceTheme t SET t.IsDefault = (t.ID = ID);
END//
CREATE OR REPLACE PROCEDURE Voice.sp_UnSet_DefaultTheme(IN ID INT)
BEGIN
  UPDATE Voice.VoiceTheme t SET t.IsDefault = 0 WHERE t.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Delete_Theme(IN ID INT)
BEGIN
  DELETE FROM Voice.Answer WHERE FKIDTheme = ID;
  DELETE FROM Voice.VoiceTheme WHERE Voice.VoiceTheme.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Insert_Theme(IN PSYID INT, IN Name VARCHAR(255), IN IsHaveNullVoice TINYINT(1), IN IsDefault TINYINT(1), IN IsClose TINYINT(1))
BEGIN
  INSERT INTO Voice.VoiceTheme (PSYID, Name, IsHaveNullVoice, IsDefault, IsClose) VALUES (PSYID, Name, IsHaveNullVoice, IsDefault, IsClose);
  SELECT LAST_INSERT_ID();
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Update_Theme(IN ID INT, IN PSYID INT, IN Name VARCHAR(255), IN IsHaveNullVoice TINYINT(1), IN IsDefault TINYINT(1), IN IsClose TINYINT(1))
BEGIN
  UPDATE Voice.VoiceTheme t SET t.PSYID = PSYID, t.Name = Name, t.IsHaveNullVoice = IsHaveNullVoice, t.IsDefault = IsDefault, t.IsClose = IsClose WHERE t.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Valid_IDAnswer(IN ID INT)
BEGIN
  SELECT COUNT(*) FROM Voice.Answer a WHERE a.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Set_Visible(IN ID INT)
BEGIN
  UPDATE Voice.Answer a SET a.IsVisible = 1 WHERE a.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Set_VisibleFalse(IN ID INT)
BEGIN
  UPDATE Voice.Answer a SET a.IsVisible = 0 WHERE a.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Delete_Answer(IN ID INT)
BEGIN
  DELETE FROM Voice.Answer WHERE Voice.Answer.ID = ID;
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Insert_Answer(IN FKIDTheme INT, IN Name VARCHAR(255), IN Sort INT, IN CountVoice INT, IN IsVisible TINYINT(1))
BEGIN
  INSERT INTO Voice.Answer (FKIDTheme, Name, Sort, CountVoice, IsVisible) VALUES (FKIDTheme, Name, Sort, CountVoice, IsVisible);
END//
CREATE OR REPLACE PROCEDURE Voice.sp_Update_Answer(IN ID INT, IN FKIDTheme INT, IN Name VARCHAR(255), IN Sort INT, IN CountVoice INT, IN IsVisible TINYINT(1))
BEGIN
  UPDATE Voice.Answer a SET a.FKIDTheme = FKIDTheme, a.Name = Name, a.Sort = Sort, a.CountVoice = CountVoice, a.IsVisible = IsVisible WHERE a.ID = ID;
END//
-- A template is the text of an information page, picked by its AuxPageID.
CREATE OR REPLACE PROCEDURE Settings.sp_GetAuxTemplate(IN PageID INT)
BEGIN
  SELECT a.PageText FROM Settings.AuxPage a WHERE a.AuxPageID = PageID;
END//
DELIMITER ;
