-- Views the code reads.
CREATE VIEW Settings.view_GetSettings AS SELECT s.Name, s.Value FROM Settings.Settings s;
CREATE VIEW `Order`.view_GetOrderPriceDiscount AS SELECT d.PriceRange, d.PercentDiscount FROM `Order`.OrderPriceDiscount d;
CREATE VIEW `Order`.view_GetOrderStatus AS SELECT s.OrderStatusID, s.StatusName FROM `Order`.OrderStatus s ORDER BY s.OrderStatusID;
CREATE VIEW `Order`.view_GetPaymentTypes AS SELECT p.PaymentTypeID, p.Name, p.Description, p.OrderIndex, m.ModuleName FROM `Order`.PaymentType p LEFT JOIN Settings.PaymentModule m ON m.ModuleID = p.PaymentModuleID WHERE p.Enabled = 1 AND COALESCE(m.Enabled, 1) = 1;
-- ShippingModuleID is the method id as text: the checkout prices by it ('2' fixed, '3' per kg, '4' by products) and passes it back as @ShippingMethodID.
CREATE VIEW `Order`.view_GetShippingMethods AS SELECT CAST(s.ShippingMethodID AS CHAR(20)) AS ShippingModuleID, s.ShippingMethodID, s.Name, s.Description, s.OrderIndex FROM `Order`.ShippingMethod s LEFT JOIN Settings.ShippingModule m ON m.ModuleID = s.ShippingMethodID WHERE s.Enabled = 1 AND COALESCE(m.Enabled, 1) = 1;
CREATE VIEW Catalog.view_GetCategoryIDs AS SELECT c.ID FROM Catalog.Category c;
