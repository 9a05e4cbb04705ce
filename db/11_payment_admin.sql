-- Procedures and data-source commands of the payment-module and shipping admin pages.
DELIMITER //
CREATE OR REPLACE PROCEDURE Settings.sp_UpdateModuleEnableState(IN Enabled TINYINT(1), IN ModuleID INT)
BEGIN
  UPDATE Settings.PaymentModule m SET m.Enabled = Enabled WHERE m.ModuleID = ModuleID;
END//
CREATE OR REPLACE PROCEDURE Settings.sp_GetShippingModuleEnableState(IN ModuleID INT)
BEGIN
  SELECT m.Enabled FROM Settings.ShippingModule m WHERE m.ModuleID = ModuleID;
END//
CREATE OR REPLACE PROCEDURE Settings.sp_UpdateShippingModuleEnableState(IN ModuleID INT, IN Enabled TINYINT(1))
BEGIN
  UPDATE Settings.ShippingModule m SET m.Enabled = Enabled WHERE m.ModuleID = ModuleID;
END//
CREATE OR REPLACE PROCEDURE Settings.sp_UpdateShippingModuleSettings(IN ModuleID INT, IN SettingName VARCHAR(100), IN SettingValue VARCHAR(1000))
BEGIN
  INSERT INTO Settings.ShippingModuleSettings (ModuleID, SettingName, SettingValue) VALUES (ModuleID, SettingName, SettingValue)
  ON DUPLICATE KEY UPDATE SettingValue = VALUES(SettingValue);
END//
-- ShippingMethod.aspx data sources: the grid (SqlDataSourceGridView) and one method in the details view (SqlDataSource1).
CREATE OR REPLACE PROCEDURE `Order`.sp_GetShippingMethods()
BEGIN
  SELECT s.ShippingMethodID, s.Name, s.Description, s.Enabled, s.OrderIndex FROM `Order`.ShippingMethod s ORDER BY s.OrderIndex, s.ShippingMethodID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_GetShippingMethodByID(IN ShippingMethodID INT)
BEGIN
  SELECT s.ShippingMethodID, s.Name, s.Description, s.Enabled, s.OrderIndex FROM `Order`.ShippingMethod s WHERE s.ShippingMethodID = ShippingMethodID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_InsertShippingMethod(IN Name VARCHAR(100), IN Description VARCHAR(1000), IN Enabled TINYINT(1), IN OrderIndex INT)
BEGIN
  INSERT INTO `Order`.ShippingMethod (Name, Description, Enabled, OrderIndex) VALUES (Name, Description, COALESCE(Enabled, 1), COALESCE(OrderIndex, 0));
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_UpdateShippingMethod(IN ShippingMethodID INT, IN Name VARCHAR(100), IN Description VARCHAR(1000), IN Enabled TINYINT(1), IN OrderIndex INT)
BEGIN
  UPDATE `Order`.ShippingMethod s SET s.Name = Name, s.Description = Description, s.Enabled = COALESCE(Enabled, 1), s.OrderIndex = COALESCE(OrderIndex, 0) WHERE s.ShippingMethodID = ShippingMethodID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_DeleteShippingMethod(IN ShippingMethodID INT)
BEGIN
  DELETE FROM `Order`.ShippingMethod WHERE `Order`.ShippingMethod.ShippingMethodID = ShippingMethodID;
END//
DELIMITER ;
