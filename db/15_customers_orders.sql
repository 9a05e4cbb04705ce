-- Procedures of the admin pages of customers, orders and the newsletter (007 CustomerSearch, ViewCustomer, OrderSearch, ViewOrder, SendMessage).
DELIMITER //
CREATE OR REPLACE PROCEDURE Customers.sp_GetCustomerByID(IN CustomerID VARCHAR(36))
BEGIN
  SELECT c.ID, c.CustomerGroupID, c.Login, c.Password, c.FirstName, c.LastName, c.BaseContact, c.WWW, c.RegistrationDateTime, c.Subscribed4News, c.Email,
    g.OfferListID AS OfferTypeID, g.GroupName, g.GroupDiscount
  FROM Customers.Customer c INNER JOIN Customers.CustomerGroup g ON g.CustomerGroupID = c.CustomerGroupID WHERE c.ID = CustomerID;
END//
CREATE OR REPLACE PROCEDURE Customers.sp_ChangeCustomerGroup(IN CustomerID VARCHAR(36), IN CustomerGroupID INT)
BEGIN
  UPDATE Customers.Customer c SET c.CustomerGroupID = CustomerGroupID WHERE c.ID = CustomerID;
END//
CREATE OR REPLACE PROCEDURE Customers.sp_DeleteCustomer(IN CustomerID VARCHAR(36))
BEGIN
  DELETE t FROM `Order`.TempShoppingCart t WHERE t.CustomerID = CustomerID;
  DELETE k FROM Customers.CustomerContact k WHERE k.CustomerID = CustomerID;
  DELETE c FROM Customers.Customer c WHERE c.ID = CustomerID;
END//
-- One order as a row of the admin order lists.
CREATE OR REPLACE PROCEDURE `Order`.sp_GetOrderHistory_specify(IN OrderID INT)
BEGIN
  SELECT o.OrderID, o.OrderDiscount, s.StatusName, o.Sum, o.OrderDate, o.CurrencyCode, o.CurrencyValue, o.ShippingMethod, o.PaymentType, o.BillingName,
    c.ID, c.FirstName, c.LastName, c.ID2, c.Login, o.CustomerID
  FROM `Order`.`Order` o INNER JOIN `Order`.OrderStatus s ON s.OrderStatusID = o.OrderStatusID INNER JOIN Customers.Customer c ON c.ID = o.CustomerID
  WHERE o.OrderID = OrderID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_GetChangeOrderStatus(IN OrderID INT, IN OrderStatusID INT)
BEGIN
  UPDATE `Order`.`Order` o SET o.OrderStatusID = OrderStatusID WHERE o.OrderID = OrderID;
END//
CREATE OR REPLACE PROCEDURE `Order`.sp_DeleteOrder(IN OrderID INT)
BEGIN
  DELETE x FROM `Order`.OrderCustomOptions x WHERE x.OrderID = OrderID;
  DELETE x FROM `Order`.OrderedCart x WHERE x.OrderID = OrderID;
  DELETE x FROM `Order`.ShoppingCart x WHERE x.OrderID = OrderID;
  DELETE x FROM `Order`.PaymentDetails x WHERE x.OrderID = OrderID;
  DELETE x FROM `Order`.Notification x WHERE x.OrderID = OrderID;
  DELETE x FROM `Order`.`Order` x WHERE x.OrderID = OrderID;
END//
-- The ordered amounts leave the stock of the offer list.
CREATE OR REPLACE PROCEDURE `Order`.sp_DecrementProductsCountAccordingOrder(IN orderId INT, IN offerListId INT)
BEGIN
  UPDATE Catalog.Offer f INNER JOIN (SELECT c.ProductID, SUM(c.Quantity) AS Quantity FROM `Order`.OrderedCart c WHERE c.OrderID = orderId GROUP BY c.ProductID) q ON q.ProductID = f.ProductID
  SET f.Amount = f.Amount - q.Quantity WHERE f.OfferListID = offerListId;
END//
CREATE OR REPLACE PROCEDURE dbo.sp_InsertMessage(IN Title VARCHAR(255), IN MessageText TEXT)
BEGIN
  INSERT INTO dbo.MessageLog (Title, MessageText) VALUES (Title, MessageText);
END//
DELIMITER ;
