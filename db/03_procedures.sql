-- Stored procedures (parameters as in SQL Server, without the @); columns are qualified since MariaDB binds bare names to parameters first.
DELIMITER //
CREATE PROCEDURE Customers.sp_GetOfferListIDByCustomerGroupID(IN CustomerGroupID INT)
BEGIN
  SELECT g.OfferListID FROM Customers.CustomerGroup g WHERE g.CustomerGroupID = CustomerGroupID;
END//
CREATE PROCEDURE Customers.sp_GetCustomerGroupDiscount(IN CustomerGroupID INT)
BEGIN
  SELECT g.GroupDiscount FROM Customers.CustomerGroup g WHERE g.CustomerGroupID = CustomerGroupID;
END//
CREATE PROCEDURE Customers.sp_GetCustomerByLoginAndPassword(IN Login VARCHAR(100), IN Password VARCHAR(100))
BEGIN
  SELECT c.ID, c.CustomerGroupID, c.Login, c.Password, c.FirstName, c.LastName, c.BaseContact, c.WWW, c.RegistrationDateTime, c.Subscribed4News, c.Email, g.OfferListID, g.GroupName, g.GroupDiscount
  FROM Customers.Customer c INNER JOIN Customers.CustomerGroup g ON g.CustomerGroupID = c.CustomerGroupID
  WHERE c.Login = Login AND c.Password = Password;
END//
CREATE PROCEDURE Settings.sp_GetDiscountModuleEnableState(IN ModuleID INT)
BEGIN
  SELECT d.Enabled FROM Settings.DiscountModule d WHERE d.ModuleID = ModuleID;
END//
CREATE PROCEDURE Settings.sp_GetMailFormatByID(IN FormatType INT)
BEGIN
  SELECT f.FormatText FROM Settings.MailFormat f WHERE f.FormatType = FormatType AND f.Enable = 1 ORDER BY f.SortOrder, f.MailFormatID LIMIT 1;
END//
CREATE PROCEDURE Settings.sp_GetModuleIDByModuleStringID(IN ModuleStringID VARCHAR(50))
BEGIN
  SELECT m.ModuleID FROM Settings.PaymentModule m WHERE m.ModuleStringID = ModuleStringID;
END//
CREATE PROCEDURE Settings.sp_GetModuleEnableState(IN ModuleID INT)
BEGIN
  SELECT m.Enabled FROM Settings.PaymentModule m WHERE m.ModuleID = ModuleID;
END//
-- SettingValue comes first: Payment/Settings.vb reads it with ExecuteScalar, the admin pages read the row by name.
CREATE PROCEDURE Settings.sp_GetModuleSettings_ByModuleKey(IN ModuleStringID VARCHAR(50), IN PaymentStringSettingID VARCHAR(50))
BEGIN
  SELECT s.SettingValue, s.SettingName, s.SettingDescription
  FROM Settings.PaymentModuleSettings s INNER JOIN Settings.PaymentModule m ON m.ModuleID = s.PaymentModuleID
  WHERE m.ModuleStringID = ModuleStringID AND s.PaymentStringSettingID = PaymentStringSettingID;
END//
CREATE PROCEDURE Settings.sp_UpdatePaymentModuleSettingValue(IN PaymentModuleID INT, IN PaymentStringSettingID VARCHAR(50), IN SettingValue VARCHAR(1000))
BEGIN
  UPDATE Settings.PaymentModuleSettings s SET s.SettingValue = SettingValue WHERE s.PaymentModuleID = PaymentModuleID AND s.PaymentStringSettingID = PaymentStringSettingID;
END//
DELIMITER ;
