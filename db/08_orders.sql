-- Procedures of the cart, log-in, checkout, payment papers and my account (006 ShoppingCart, OrderConfirmation, MyAccount; 003 master).
DELIMITER //
CREATE OR REPLACE PROCEDURE Customers.sp_GetCustomerContact(IN CustomerGuid VARCHAR(36))
BEGIN
  SELECT c.ID, c.Name, c.Country, c.City, c.Address, c.Email, c.Zone, c.Zip, c.Telephone, c.Fax, c.ICQ FROM Customers.CustomerContact c WHERE c.CustomerID = CustomerGuid;
END//
CREATE OR REPLACE PROCEDURE Customers.sp_InsertCustomerContact(IN CustomerGuid VARCHAR(36), IN Name VARCHAR(255), IN Country VARCHAR(100), IN City VARCHAR(100), IN Zone VARCHAR(100),
  IN Address VARCHAR(255), IN Zip VARCHAR(20), IN Telephone VARCHAR(50), IN Fax VARCHAR(50), IN Email VARCHAR(100), IN ICQ VARCHAR(50))
BEGIN
  INSERT INTO Customers.CustomerContact (ID, CustomerID, Name, Country, City, Zone, Address, Zip, Telephone, Fax, Email, ICQ)
  VALUES (UUID(), CustomerGuid, Name, Country, City, Zone, Address, Zip, Telephone, Fax, Email, ICQ);
END//
CREATE OR REPLACE PROCEDURE Customers.sp_UpdateCustomerContact(IN ContactID VARCHAR(36), IN Name VARCHAR(255), IN Country VARCHAR(100), IN City VARCHAR(100), IN Zone VARCHAR(100),
  IN Address VARCHAR(255), IN Zip VARCHAR(20), IN Telephone VARCHAR(50), IN Fax VARCHAR(50), IN Email VARCHAR(100), IN ICQ VARCHAR(50))
BEGIN
  UPDATE Customers.CustomerContact c SET c.Name = Name, c.Country = Country, c.City = City, c.Zone = Zone, c.Address = Address, c.Zip = Zip,
    c.Telephone = Telephone, c.Fax = Fax, c.Email = Email, c.ICQ = ICQ WHERE c.ID = ContactID;
END//
CREATE OR REPLACE PROCEDURE Customers.sp_DeleteCustomerContact(IN ContactID VARCHAR(36))
BEGIN
  DELETE c FROM Customers.CustomerContact c WHERE c.ID = ContactID;
END//
CREATE OR REPLACE PROCEDURE Customers.sp_ChangeCustomerBaseContact(IN CustomerID VARCHAR(36), IN BaseContactID VARCHAR(36))
BEGIN
  UPDATE Customers.Customer c SET c.BaseContact = BaseContactID WHERE c.ID = CustomerID;
END//
CREATE OR REPLACE PROCEDURE Customers.sp_UpdateCustomerInfo(IN CustomerID VARCHAR(36), IN FirstName VARCHAR(100), IN LastName VARCHAR(100), IN WWW VARCHAR(255), IN Subscribed4News TINYINT(1), IN Email VARCHAR(100))
BEGIN
  UPDATE Customers.Customer c SET c.FirstName = FirstName, c.LastName = LastName, c.WWW = WWW, c.Subscribed4News = Subscribed4News, c.Email = Email WHERE c.ID = CustomerID;
END//
CREATE OR REPLACE PROCEDURE Customers.sp_CheckLogInExist(IN Login VARCHAR(100))
BEGIN
  SELECT c.ID FROM Customers.Customer c WHERE c.Login = Login;
END//
CREATE OR REPLACE PROCEDURE Customers.sp_InsertCustomer(IN CustomerGroupID INT, IN Login VARCHAR(100), IN Password VARCHAR(100), IN FirstName VARCHAR(100), IN LastName VARCHAR(100),
  IN BaseContact VARCHAR(36), IN WWW VARCHAR(255), IN RegistrationDateTime DATETIME, IN Subscribed4News TINYINT(1), IN Email VARCHAR(100))
BEGIN
  INSERT INTO Customers.Customer (ID, CustomerGroupID, Login, Password, FirstName, LastName, BaseContact, WWW, RegistrationDateTime, Subscribed4News, Email)
  VALUES (UUID(), CustomerGroupID, Login, Password, FirstName, LastName, BaseContact, WWW, RegistrationDateTime, Subscribed4News, Email);
END//
CREATE OR REPLACE PROCEDURE Customers.sp_GetCustomerID(IN Login VARCHAR(100), IN RegistrationDateTime DATETIME)
BEGIN
  SELECT c.ID FROM Customers.Customer c WHERE c.Login = Login AND c.RegistrationDateTime = RegistrationDateTime;
END//
-- The saved cart of a customer: one row per product and chosen options; an amount of 0 removes the row.
CREATE OR REPLACE PROCEDURE `Order`.sp_GetTempOrders(IN CustomerID VARCHAR(36))
BEGIN
  SELECT t.ProductID, t.Quantity, t.SelectedOptions FROM `Order`.TempShoppingCart t WHERE t.CustomerID = CustomerID ORDER BY t.ID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_UpdateInsertTempOrder(IN CustomerID VARCHAR(36), IN ProductID VARCHAR(50), IN Amount INT, IN SelectedOptions TEXT)
BEGIN
  IF Amount <= 0 THEN
    DELETE t FROM `Order`.TempShoppingCart t WHERE t.CustomerID = CustomerID AND t.ProductID = ProductID AND COALESCE(t.SelectedOptions, '') = COALESCE(SelectedOptions, '');
  ELSEIF EXISTS (SELECT 1 FROM `Order`.TempShoppingCart t WHERE t.CustomerID = CustomerID AND t.ProductID = ProductID AND COALESCE(t.SelectedOptions, '') = COALESCE(SelectedOptions, '')) THEN
    UPDATE `Order`.TempShoppingCart t SET t.Quantity = Amount WHERE t.CustomerID = CustomerID AND t.ProductID = ProductID AND COALESCE(t.SelectedOptions, '') = COALESCE(SelectedOptions, '');
  ELSE
    INSERT INTO `Order`.TempShoppingCart (CustomerID, ProductID, Quantity, SelectedOptions) VALUES (CustomerID, ProductID, Amount, SelectedOptions);
  END IF;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_UpdateTempOrderSelectedOptions(IN CustomerID VARCHAR(36), IN ProductID VARCHAR(50), IN Amount INT, IN OldSelectedOptions TEXT, IN SelectedOptions TEXT)
BEGIN
  UPDATE `Order`.TempShoppingCart t SET t.Quantity = Amount, t.SelectedOptions = SelectedOptions
  WHERE t.CustomerID = CustomerID AND t.ProductID = ProductID AND COALESCE(t.SelectedOptions, '') = COALESCE(OldSelectedOptions, '');
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_DeleteTEMPOrder(IN CustomerID VARCHAR(36), IN ProductID VARCHAR(50))
BEGIN
  DELETE t FROM `Order`.TempShoppingCart t WHERE t.CustomerID = CustomerID AND t.ProductID = ProductID;
END//
-- '-' for a payment type that no module serves (the checkout skips it).
CREATE OR REPLACE PROCEDURE `Order`.sp_GetPaymentModuleNameByPaymentTypeName(IN PaymentTypeName VARCHAR(100))
BEGIN
  SELECT COALESCE(m.ModuleName, '-') FROM `Order`.PaymentType p LEFT JOIN Settings.PaymentModule m ON m.ModuleID = p.PaymentModuleID WHERE p.Name = PaymentTypeName LIMIT 1;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_GetShippingMethodNameByID(IN ShippingMethodID INT)
BEGIN
  SELECT s.Name FROM `Order`.ShippingMethod s WHERE s.ShippingMethodID = ShippingMethodID;
END//
CREATE OR REPLACE PROCEDURE Settings.sp_GetShippingModuleSettings(IN ModuleID INT)
BEGIN
  SELECT s.SettingName, s.SettingValue FROM Settings.ShippingModuleSettings s WHERE s.ModuleID = ModuleID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_InsertOrder(IN CustomerID VARCHAR(36), IN ShippingMethodID INT, IN PaymentType VARCHAR(100), IN OrderStatusID INT, IN AffiliateID INT,
  IN ShippingCost DECIMAL(19,4), IN OrderDiscount DOUBLE, IN CustomerIP VARCHAR(50), IN Sum DECIMAL(19,4), IN OrderDate DATETIME, IN PaymentDate DATETIME, IN CustomerComment TEXT,
  IN CurrencyCode VARCHAR(10), IN CurrencyValue DECIMAL(19,4), IN ShippingName VARCHAR(255), IN ShippingCountry VARCHAR(100), IN ShippingZone VARCHAR(100), IN ShippingCity VARCHAR(100),
  IN ShippingZip VARCHAR(20), IN ShippingAddress VARCHAR(255), IN ShippingEmail VARCHAR(100), IN ShippingTelephone VARCHAR(50), IN ShippingFax VARCHAR(50), IN BillingName VARCHAR(255),
  IN BillingCountry VARCHAR(100), IN BillingZone VARCHAR(100), IN BillingCity VARCHAR(100), IN BillingZip VARCHAR(20), IN BillingAddress VARCHAR(255), IN BillingEmail VARCHAR(100),
  IN BillingTelephone VARCHAR(50), IN BillingFax VARCHAR(50), OUT RETURN_VALUE INT)
BEGIN
  INSERT INTO `Order`.`Order` (CustomerID, ShippingMethodID, ShippingMethod, PaymentType, OrderStatusID, AffiliateID, ShippingCost, OrderDiscount, CustomerIP, Sum, OrderDate, PaymentDate,
    CustomerComment, CurrencyCode, CurrencyValue, ShippingName, ShippingCountry, ShippingZone, ShippingCity, ShippingZip, ShippingAddress, ShippingEmail, ShippingTelephone, ShippingFax,
    BillingName, BillingCountry, BillingZone, BillingCity, BillingZip, BillingAddress, BillingEmail, BillingTelephone, BillingFax)
  VALUES (CustomerID, ShippingMethodID, (SELECT s.Name FROM `Order`.ShippingMethod s WHERE s.ShippingMethodID = ShippingMethodID), PaymentType, OrderStatusID, AffiliateID, ShippingCost,
    OrderDiscount, CustomerIP, Sum, OrderDate, PaymentDate, CustomerComment, CurrencyCode, CurrencyValue, ShippingName, ShippingCountry, ShippingZone, ShippingCity, ShippingZip,
    ShippingAddress, ShippingEmail, ShippingTelephone, ShippingFax, BillingName, BillingCountry, BillingZone, BillingCity, BillingZip, BillingAddress, BillingEmail, BillingTelephone, BillingFax);
  SET RETURN_VALUE = LAST_INSERT_ID();
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_InsertShoppingCartItem(IN OrderID INT, IN ProductID VARCHAR(50), IN Quantity INT)
BEGIN
  INSERT INTO `Order`.ShoppingCart (OrderID, ProductID, Quantity) VALUES (OrderID, ProductID, Quantity);
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_InsertPaymentDetails(IN OrderID INT, IN CompanyName VARCHAR(255), IN INN VARCHAR(50))
BEGIN
  INSERT INTO `Order`.PaymentDetails (OrderID, CompanyName, INN) VALUES (OrderID, CompanyName, INN);
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_InsertOrderedCartItem(IN OrderID INT, IN Name VARCHAR(255), IN Price DECIMAL(19,4), IN Quantity INT, IN ProductID VARCHAR(50), OUT RETURN_VALUE INT)
BEGIN
  INSERT INTO `Order`.OrderedCart (OrderID, ProductID, Name, Price, Quantity) VALUES (OrderID, ProductID, Name, Price, Quantity);
  SET RETURN_VALUE = LAST_INSERT_ID();
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_InsertOrderCustomOptions(IN OrderID INT, IN CustomOptionId INT, IN OptionId INT, IN CustomOptionTitle VARCHAR(255), IN OptionTitle VARCHAR(255),
  IN OptionPriceBC DECIMAL(19,4), IN OptionPriceType INT, IN OrderedCartItemId INT)
BEGIN
  INSERT INTO `Order`.OrderCustomOptions (OrderID, OrderedCartItemId, CustomOptionId, OptionId, CustomOptionTitle, OptionTitle, OptionPriceBC, OptionPriceType)
  VALUES (OrderID, OrderedCartItemId, CustomOptionId, OptionId, CustomOptionTitle, OptionTitle, OptionPriceBC, OptionPriceType);
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_InsertNotification(IN OrderID INT, IN CustomerName VARCHAR(255), IN OrderSum VARCHAR(50))
BEGIN
  INSERT INTO `Order`.Notification (OrderID, CustomerName, OrderSum) VALUES (OrderID, CustomerName, OrderSum);
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_GetOrderDetailed(IN OrderID INT)
BEGIN
  SELECT s.StatusName, o.ShippingName, o.ShippingCountry, o.ShippingCity, o.ShippingZone, o.ShippingZip, o.ShippingAddress, o.ShippingTelephone, o.ShippingFax, o.ShippingEmail,
    o.BillingName, o.BillingCountry, o.BillingCity, o.BillingZone, o.BillingZip, o.BillingAddress, o.BillingTelephone, o.BillingFax, o.BillingEmail, o.Sum, o.ShippingCost,
    o.OrderDiscount, o.OrderDate, o.ShippingMethod, o.PaymentType, o.CurrencyCode, o.CurrencyValue, o.CustomerComment, o.CustomerIP
  FROM `Order`.`Order` o LEFT JOIN `Order`.OrderStatus s ON s.OrderStatusID = o.OrderStatusID WHERE o.OrderID = OrderID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_GetOrderItems(IN OrderID INT)
BEGIN
  SELECT c.OrderedCartID, c.Name, c.Price, c.Quantity, o.OrderDiscount AS Discount, o.CurrencyCode, o.CurrencyValue, c.ProductID, p.ArtNo
  FROM `Order`.OrderedCart c INNER JOIN `Order`.`Order` o ON o.OrderID = c.OrderID LEFT JOIN Catalog.Product p ON p.ID = c.ProductID WHERE c.OrderID = OrderID ORDER BY c.OrderedCartID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_GetPaymentDetails(IN OrderID INT)
BEGIN
  SELECT d.CompanyName, d.INN FROM `Order`.PaymentDetails d WHERE d.OrderID = OrderID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_GetSelectedOptionsByOrderCartItemId(IN OrderedCartItemId INT)
BEGIN
  SELECT o.CustomOptionId, o.CustomOptionTitle, o.OptionId, o.OptionPriceBC, o.OptionPriceType, o.OptionTitle FROM `Order`.OrderCustomOptions o WHERE o.OrderedCartItemId = OrderedCartItemId ORDER BY o.ID;
END//
DELIMITER ;
