-- Normevel customer database, part 03 (after 03_CL.sql): the Oracle synchronisation of the catalogs (CLY,
-- CL_clsOracleSyn). MariaDB SQL, re-runnable. The Oracle rows arrive one procedure call per row (TableSave with
-- column-mapped parameters) and are upserted, so a second run of the same window makes no duplicates.

-- The one settings row: the Oracle connection string (the Oracle stand-in on this machine, stubs/Oracle, whose
-- database `oracle` holds the source views) and the last sync date; 2018-10-01 lets the first run take every sample row.
DROP TABLE IF EXISTS CL_tblOracleSyn;
CREATE TABLE CL_tblOracleSyn (
  iRowID      INT          NOT NULL PRIMARY KEY DEFAULT 1,
  CNStr       VARCHAR(500) NOT NULL DEFAULT '',
  LastestDate DATETIME(3)  NOT NULL,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  UpdatedDate DATETIME(3)  NULL
);
INSERT INTO CL_tblOracleSyn (iRowID, CNStr, LastestDate)
VALUES (1, 'Data Source=127.0.0.1:3307/ORCL;User Id=normevel;Password=normevel', '2018-10-01');

-- Sold serials of one run (SessionID), staged by CL_spItemOrc_Syn and moved by CL_spItemOrc_Save.
DROP TABLE IF EXISTS CL_tblItemOrc;
CREATE TABLE CL_tblItemOrc (
  iRowID     INT          NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID  VARCHAR(25)  NOT NULL,
  ItemID     VARCHAR(25)  NOT NULL DEFAULT '',
  SoldDate   DATETIME(3)  NULL,
  SeriNo     VARCHAR(30)  NOT NULL DEFAULT '',
  SoldCustID VARCHAR(30)  NOT NULL DEFAULT '',
  SoldSiteID VARCHAR(30)  NOT NULL DEFAULT '',
  SoldEntry  VARCHAR(25)  NOT NULL DEFAULT '',
  KEY IX_ItemOrc (SessionID)
);

DROP PROCEDURE IF EXISTS CL_spItemCate_Orc;
DROP PROCEDURE IF EXISTS CL_spItemList_Orc;
DROP PROCEDURE IF EXISTS CL_spCustomer_Orc;
DROP PROCEDURE IF EXISTS CL_spItemOrc_Syn;
DROP PROCEDURE IF EXISTS CL_spItemOrc_Save;
DROP PROCEDURE IF EXISTS CL_spOracleSyn_Save;

DELIMITER $$

-- An item group; the warranty comes as text ("24 tháng" = months, "2 năm" = years), 36 months when it has no number.
CREATE PROCEDURE CL_spItemCate_Orc(IN p_ItemCateID VARCHAR(15), IN p_ItemCateName VARCHAR(150), IN p_UMName VARCHAR(20),
  IN p_mWarrText VARCHAR(50), IN p_CreatorID VARCHAR(20))
BEGIN
  DECLARE v_mWarr INT DEFAULT IFNULL(CAST(REGEXP_SUBSTR(IFNULL(p_mWarrText, ''), '[0-9]+') AS INT), 36)
    * IF(p_mWarrText LIKE '%năm%', 12, 1);
  INSERT INTO CL_tblItemCate (ItemCateID, ItemCateName, UMName, mWarr, CreatorID, CreatedDate)
  VALUES (p_ItemCateID, IFNULL(p_ItemCateName, ''), IFNULL(p_UMName, ''), v_mWarr, IFNULL(p_CreatorID, ''), NOW(3))
  ON DUPLICATE KEY UPDATE ItemCateName = VALUES(ItemCateName), UMName = VALUES(UMName), mWarr = VALUES(mWarr);
END$$

CREATE PROCEDURE CL_spItemList_Orc(IN p_ItemID VARCHAR(25), IN p_ItemCateID VARCHAR(15), IN p_ItemName VARCHAR(150),
  IN p_Model VARCHAR(50), IN p_UMName VARCHAR(20), IN p_CreatorID VARCHAR(20))
BEGIN
  INSERT INTO CL_tblItemList (ItemID, ItemName, ItemCateID, UMName, Model, CreatorID, CreatedDate)
  VALUES (p_ItemID, IFNULL(p_ItemName, ''), IFNULL(p_ItemCateID, ''), IFNULL(p_UMName, ''), IFNULL(p_Model, ''),
    IFNULL(p_CreatorID, ''), NOW(3))
  ON DUPLICATE KEY UPDATE ItemName = VALUES(ItemName), ItemCateID = VALUES(ItemCateID), UMName = VALUES(UMName),
    Model = VALUES(Model);
END$$

-- A customer site: found again by CustID and SiteID; a new one is the object "<CustID>.<SiteID>".
CREATE PROCEDURE CL_spCustomer_Orc(IN p_CustID VARCHAR(20), IN p_SiteID VARCHAR(20), IN p_CustName VARCHAR(250),
  IN p_Addr VARCHAR(250), IN p_Taxcode VARCHAR(20))
BEGIN
  UPDATE CL_tblObjectList SET ObjectName = IFNULL(p_CustName, ''), Addr = IFNULL(p_Addr, ''), TaxCode = IFNULL(p_Taxcode, '')
  WHERE CustID = p_CustID AND SiteID = IFNULL(p_SiteID, '');
  IF ROW_COUNT() = 0 AND NOT EXISTS (SELECT 1 FROM CL_tblObjectList WHERE CustID = p_CustID AND SiteID = IFNULL(p_SiteID, '')) THEN
    INSERT INTO CL_tblObjectList (ObjectID, ObjectName, Addr, TaxCode, IsCustomer, CustID, SiteID, CreatedDate)
    VALUES (LEFT(CONCAT(p_CustID, '.', IFNULL(p_SiteID, '')), 20), IFNULL(p_CustName, ''), IFNULL(p_Addr, ''),
      IFNULL(p_Taxcode, ''), 1, p_CustID, IFNULL(p_SiteID, ''), NOW(3));
  END IF;
END$$

CREATE PROCEDURE CL_spItemOrc_Syn(IN p_SessionID VARCHAR(25), IN p_ItemID VARCHAR(25), IN p_SoldDate DATETIME(3),
  IN p_SeriNo VARCHAR(30), IN p_SoldCustID VARCHAR(30), IN p_SoldSiteID VARCHAR(30), IN p_SoldEntry VARCHAR(25))
BEGIN
  INSERT INTO CL_tblItemOrc (SessionID, ItemID, SoldDate, SeriNo, SoldCustID, SoldSiteID, SoldEntry)
  VALUES (p_SessionID, IFNULL(p_ItemID, ''), p_SoldDate, IFNULL(p_SeriNo, ''), IFNULL(p_SoldCustID, ''),
    IFNULL(p_SoldSiteID, ''), IFNULL(p_SoldEntry, ''));
END$$

-- The staged serials into CL_tblItemSeri: a serial already there (same item and number) gets the sale, a new one a
-- new SeriID; the warranty ends mWarr months (the item group's, else 36) after the sale.
CREATE PROCEDURE CL_spItemOrc_Save(IN p_SessionID VARCHAR(25), IN p_CreatorID VARCHAR(20))
BEGIN
  UPDATE CL_tblItemSeri S
    JOIN CL_tblItemOrc O ON O.SessionID = p_SessionID AND O.ItemID = S.ItemID AND O.SeriNo = S.SeriNo
    LEFT JOIN CL_tblItemList I ON I.ItemID = O.ItemID LEFT JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID
  SET S.SoldDate = O.SoldDate, S.ExpDate = O.SoldDate + INTERVAL IFNULL(C.mWarr, 36) MONTH, S.SoldEntry = O.SoldEntry,
      S.SoldCustID = O.SoldCustID, S.SoldSiteID = O.SoldSiteID;
  INSERT INTO CL_tblItemSeri (SeriID, ItemID, SeriNo, SoldDate, ExpDate, SoldEntry, SoldCustID, SoldSiteID, CreatorID, CreatedDate)
  SELECT CL_fnSeriID(), O.ItemID, O.SeriNo, O.SoldDate, O.SoldDate + INTERVAL IFNULL(C.mWarr, 36) MONTH, O.SoldEntry,
    O.SoldCustID, O.SoldSiteID, IFNULL(p_CreatorID, ''), NOW(3)
  FROM CL_tblItemOrc O LEFT JOIN CL_tblItemList I ON I.ItemID = O.ItemID LEFT JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID
  WHERE O.SessionID = p_SessionID AND O.SeriNo <> ''
    AND O.iRowID = (SELECT MAX(D.iRowID) FROM CL_tblItemOrc D WHERE D.SessionID = O.SessionID AND D.ItemID = O.ItemID AND D.SeriNo = O.SeriNo)
    AND NOT EXISTS (SELECT 1 FROM CL_tblItemSeri S WHERE S.ItemID = O.ItemID AND S.SeriNo = O.SeriNo);
  DELETE FROM CL_tblItemOrc WHERE SessionID = p_SessionID;
END$$

CREATE PROCEDURE CL_spOracleSyn_Save(IN p_LastestDate DATETIME(3), IN p_CreatorID VARCHAR(20))
BEGIN
  UPDATE CL_tblOracleSyn SET LastestDate = p_LastestDate, CreatorID = IFNULL(p_CreatorID, ''), UpdatedDate = NOW(3);
END$$

DELIMITER ;
