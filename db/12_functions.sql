-- Table-valued functions: the stand-in calls procedure S.F(args), which fills the temporary table S.F, then reads it.
DELIMITER //
CREATE OR REPLACE PROCEDURE Settings.GetChildCategoryByParent(IN CategoryID VARCHAR(50))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS Settings.GetChildCategoryByParent;
  CREATE TEMPORARY TABLE Settings.GetChildCategoryByParent AS
    WITH RECURSIVE c (id) AS (SELECT CAST(CategoryID AS CHAR(50)) UNION ALL SELECT CAST(k.ID AS CHAR(50)) FROM Catalog.Category k JOIN c ON k.ParentCategory = c.id AND k.ID <> 0)
    SELECT id FROM c;
END//
DELIMITER ;
