-- Procedures of the admin pages: the admin password on CommonSettings (also MembershipService.SetUserPassword).
DELIMITER //
CREATE OR REPLACE PROCEDURE Customers.sp_ChangePassword(IN CustomerID VARCHAR(50), IN Password VARCHAR(100))
BEGIN
  UPDATE Customers.Customer c SET c.Password = Password WHERE c.ID = CustomerID;
END//
DELIMITER ;
