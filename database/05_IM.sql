-- Normevel customer database, part 05: inventory (IM). Re-runnable.
-- Vouchers II/IE (IM_frmInside), IT/MO/MI (IM_frmMove), ID (IM_frmDebt) and, through IM_clsItem, WM/WS of the
-- warranty screens: the header is registered in AD_tblEntry (AD_spEntry_Reg) with the IM columns in IM_tblItem;
-- lines are staged per SessionID (IM_spItemDetail_Save) and committed by IM_spItem_Save under the MRowID it returns.
-- Stock moves: a line leaves StoreID1/OwnerID1 (every type but II and ID) and enters StoreID2/OwnerID2 (every type
-- but IE and ID). Goods debt (DebtCode D1/D2 with a DebtorID): IE and MO raise it, II and MI lower it, ID lowers
-- it under D1 (goods settled) and raises it under D2.

DROP TABLE IF EXISTS IM_tblItem;
CREATE TABLE IM_tblItem (
  MRowID   VARCHAR(25)  NOT NULL PRIMARY KEY,           -- = AD_tblEntry.MRowID
  StoreID1 VARCHAR(10)  NOT NULL DEFAULT '',
  StoreID2 VARCHAR(10)  NOT NULL DEFAULT '',
  OwnerID1 VARCHAR(20)  NOT NULL DEFAULT '',
  OwnerID2 VARCHAR(20)  NOT NULL DEFAULT '',
  DebtCode VARCHAR(5)   NOT NULL DEFAULT 'D0',
  DebtorID VARCHAR(20)  NOT NULL DEFAULT '',
  MOMRowID VARCHAR(25)  NOT NULL DEFAULT '',           -- MI: the MO slip it takes in
  Memo1    VARCHAR(150) NOT NULL DEFAULT '',
  Memo2    VARCHAR(150) NOT NULL DEFAULT ''
);

DROP TABLE IF EXISTS IM_tblItemDetail;
CREATE TABLE IM_tblItemDetail (
  RowID     VARCHAR(15)  NOT NULL PRIMARY KEY,
  MRowID    VARCHAR(25)  NOT NULL,
  ItemID    VARCHAR(25)  NOT NULL,
  SeriID    VARCHAR(20)  NOT NULL DEFAULT '',
  SeriNo    VARCHAR(30)  NOT NULL DEFAULT '',
  ItemQty   DECIMAL(18,4) NOT NULL DEFAULT 0,
  Remark    VARCHAR(150) NOT NULL DEFAULT '',
  iTrans    TINYINT UNSIGNED NOT NULL DEFAULT 0,
  OffsetID  INT NOT NULL DEFAULT 0,
  WRowID    VARCHAR(15)  NOT NULL DEFAULT '',
  iRow      INT NOT NULL DEFAULT 0,
  CreatorID VARCHAR(20)  NOT NULL DEFAULT '',
  KEY IX_ItemDetail (MRowID),
  KEY IX_ItemDetail_Seri (SeriID)
);

-- Lines staged per save (SessionID) until IM_spItem_Save commits them.
DROP TABLE IF EXISTS IM_tblItemTmp;
CREATE TABLE IM_tblItemTmp LIKE IM_tblItemDetail;
ALTER TABLE IM_tblItemTmp DROP PRIMARY KEY, DROP KEY IX_ItemDetail, ADD COLUMN iTmpID BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ADD COLUMN SessionID VARCHAR(25) NOT NULL DEFAULT '', ADD KEY IX_ItemTmp (SessionID);

-- Every stock move: one row per line and store side (QtyIn / QtyOut, ItemQty signed).
CREATE OR REPLACE VIEW IM_vwStock AS
SELECT E.MRowID, E.TransID, E.EntryID, E.EntryDate, E.CreatedDate, E.BranchID, E.ObjectID, D.RowID, D.iRow, D.ItemID, D.SeriID,
       D.SeriNo, M.StoreID1 AS StoreID, M.OwnerID1 AS OwnerID, -D.ItemQty AS ItemQty, 0 AS QtyIn, D.ItemQty AS QtyOut,
       M.Memo1
FROM IM_tblItemDetail D JOIN IM_tblItem M ON M.MRowID = D.MRowID JOIN AD_tblEntry E ON E.MRowID = D.MRowID
WHERE M.StoreID1 <> '' AND E.TransID NOT IN ('II', 'ID')
UNION ALL
SELECT E.MRowID, E.TransID, E.EntryID, E.EntryDate, E.CreatedDate, E.BranchID, E.ObjectID, D.RowID, D.iRow, D.ItemID, D.SeriID,
       D.SeriNo, M.StoreID2, M.OwnerID2, D.ItemQty, D.ItemQty, 0, M.Memo1
FROM IM_tblItemDetail D JOIN IM_tblItem M ON M.MRowID = D.MRowID JOIN AD_tblEntry E ON E.MRowID = D.MRowID
WHERE M.StoreID2 <> '' AND E.TransID NOT IN ('IE', 'ID');

-- Every goods-debt move (ItemQty > 0 raises what the debtor owes).
CREATE OR REPLACE VIEW IM_vwDebt AS
SELECT E.MRowID, E.TransID, E.EntryID, E.EntryDate, E.CreatedDate, E.BranchID, M.DebtCode, M.DebtorID, D.RowID, D.iRow, D.ItemID,
       D.SeriID, D.SeriNo, M.Memo1,
       D.ItemQty * CASE WHEN E.TransID IN ('IE', 'MO') OR (E.TransID = 'ID' AND M.DebtCode = 'D2') THEN 1 ELSE -1 END AS ItemQty
FROM IM_tblItemDetail D JOIN IM_tblItem M ON M.MRowID = D.MRowID JOIN AD_tblEntry E ON E.MRowID = D.MRowID
WHERE M.DebtCode IN ('D1', 'D2') AND M.DebtorID <> '' AND E.TransID IN ('IE', 'MO', 'II', 'MI', 'ID');

DROP FUNCTION IF EXISTS IM_fnNewID;
DROP FUNCTION IF EXISTS IM_fnLike;
DROP PROCEDURE IF EXISTS IM_spEntry_Get;
DROP PROCEDURE IF EXISTS IM_spItem_Find;
DROP PROCEDURE IF EXISTS IM_spItem_Save;
DROP PROCEDURE IF EXISTS IM_spItem_Del;
DROP PROCEDURE IF EXISTS IM_spItemDetail_Load;
DROP PROCEDURE IF EXISTS IM_spItemDetail_Save;
DROP PROCEDURE IF EXISTS IM_spItemDetail_Lines;
DROP PROCEDURE IF EXISTS IM_spItemDetail_WM;
DROP PROCEDURE IF EXISTS IM_spItemDetail_MO;
DROP PROCEDURE IF EXISTS IM_spItemDetail_Ihr;
DROP PROCEDURE IF EXISTS IM_spItemDetail_Imp;
DROP PROCEDURE IF EXISTS IM_spViewBalInst_Find;
DROP PROCEDURE IF EXISTS IM_spViewBalInst_Calc;
DROP PROCEDURE IF EXISTS IM_spViewBalInst_Get;
DROP PROCEDURE IF EXISTS IM_spViewBalInst_Del;
DROP PROCEDURE IF EXISTS IM_spViewDebtInst_Find;
DROP PROCEDURE IF EXISTS IM_spViewDebtInst_Calc;
DROP PROCEDURE IF EXISTS IM_spViewDebtInst_Get;
DROP PROCEDURE IF EXISTS IM_prtItem;
DROP PROCEDURE IF EXISTS IM_spReport_Out;
DROP PROCEDURE IF EXISTS IM_rptStoreTrial;
DROP PROCEDURE IF EXISTS IM_rptStoreEnd;
DROP PROCEDURE IF EXISTS IM_rptStoreCard;
DROP PROCEDURE IF EXISTS IM_rptDebtTrial;
DROP PROCEDURE IF EXISTS IM_rptDebtEnd;
DROP PROCEDURE IF EXISTS IM_rptDebtCard;
DROP PROCEDURE IF EXISTS IM_rptSeriInfo;
DROP PROCEDURE IF EXISTS IM_rptSeriWarr;
DROP PROCEDURE IF EXISTS IM_rptSeriSold;

DELIMITER $$
CREATE FUNCTION IM_fnNewID() RETURNS VARCHAR(15) NOT DETERMINISTIC
  RETURN UPPER(LEFT(MD5(CONCAT(UUID(), RAND())), 15))$$

-- A report text filter: '', '%' or '<Listed>' (the picks are in CZ_tblPrintListed) let everything through.
CREATE FUNCTION IM_fnLike(p_Filter VARCHAR(100), p_Value VARCHAR(100)) RETURNS TINYINT(1) DETERMINISTIC
  RETURN IFNULL(p_Filter, '') IN ('', '%', '<Listed>') OR IFNULL(p_Value, '') LIKE REPLACE(p_Filter, '*', '%')$$

-- ---- vouchers --------------------------------------------------------------------------------------------------
CREATE PROCEDURE IM_spItem_Find(IN p_UserID VARCHAR(20), IN p_TransID VARCHAR(5), IN p_Where TEXT)
BEGIN
  SET @IM_sql = CONCAT('SELECT G.* FROM (SELECT E.MRowID, E.EntryID, E.EntryDate, E.ObjectID, M.StoreID1, M.StoreID2, ',
    'M.OwnerID1, M.OwnerID2, M.DebtCode, M.DebtorID, M.MOMRowID, E.BranchID, E.TransID, M.Memo1, M.Memo2, E.iClosed, ',
    'E.CreatorID, E.iLocked, E.CreatedDate, DATE_FORMAT(E.EntryDate, ''%Y/%m'') AS PeriodID, ',
    'IFNULL(O.ObjectName, '''') AS ObjectName, IFNULL(S1.StoreName, '''') AS StoreName1, ',
    'IFNULL(S2.StoreName, '''') AS StoreName2, IFNULL(U.UserName, '''') AS DebtorName, ',
    'IFNULL((SELECT SUM(D.ItemQty) FROM IM_tblItemDetail D WHERE D.MRowID = E.MRowID), 0) AS ItemQty ',
    'FROM AD_tblEntry E JOIN IM_tblItem M ON M.MRowID = E.MRowID ',
    'LEFT JOIN CL_tblObjectList O ON O.ObjectID = E.ObjectID LEFT JOIN CL_tblStoreList S1 ON S1.StoreID = M.StoreID1 ',
    'LEFT JOIN CL_tblStoreList S2 ON S2.StoreID = M.StoreID2 LEFT JOIN AD_tblUserList U ON U.UserID = M.DebtorID) G ',
    IFNULL(p_Where, ''), ' ORDER BY G.EntryDate, G.EntryID');
  PREPARE IM_st FROM @IM_sql; EXECUTE IM_st; DEALLOCATE PREPARE IM_st;
END$$

-- AD_spEntry_Get of the IM transactions: the header with its stores, owners and memos (MI takes in an MO by it).
CREATE PROCEDURE IM_spEntry_Get(IN p_EntryID VARCHAR(30), IN p_TransID VARCHAR(5))
BEGIN
  SELECT E.MRowID, E.TransID, E.EntryID, E.EntryDate, E.BranchID, E.ObjectID, E.CreatorID, E.CreatedDate, E.iClosed,
         E.iLocked, M.StoreID1, M.StoreID2, M.OwnerID1, M.OwnerID2, M.DebtCode, M.DebtorID, M.Memo1, M.Memo2
  FROM AD_tblEntry E JOIN IM_tblItem M ON M.MRowID = E.MRowID
  WHERE E.EntryID = TRIM(p_EntryID) AND E.TransID = p_TransID;
END$$

-- Adds (iSave 2, new MRowID) or edits the header, then replaces the voucher's lines with those staged under
-- p_SessionID (blank lines without an item are dropped). An MI closes and locks its MO slip.
CREATE PROCEDURE IM_spItem_Save(IN p_MRowID VARCHAR(25), IN p_EntryID VARCHAR(30), IN p_EntryDate DATETIME(3),
  IN p_ObjectID VARCHAR(30), IN p_StoreID1 VARCHAR(10), IN p_StoreID2 VARCHAR(10), IN p_OwnerID1 VARCHAR(20),
  IN p_OwnerID2 VARCHAR(20), IN p_DebtCode VARCHAR(5), IN p_DebtorID VARCHAR(20), IN p_MOMRowID VARCHAR(25),
  IN p_BranchID VARCHAR(5), IN p_TransID VARCHAR(5), IN p_Memo1 VARCHAR(150), IN p_Memo2 VARCHAR(150),
  IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT, IN p_SessionID VARCHAR(25))
BEGIN
  DECLARE v_MRowID VARCHAR(25) DEFAULT IFNULL(p_MRowID, '');
  DECLARE v_OldMO VARCHAR(25) DEFAULT '';
  IF p_iSave = 2 OR v_MRowID = '' THEN SET v_MRowID = IM_fnNewID(); END IF;
  SELECT IFNULL(MAX(MOMRowID), '') INTO v_OldMO FROM IM_tblItem WHERE MRowID = v_MRowID;
  CALL AD_spEntry_Reg(p_TransID, v_MRowID, p_BranchID, p_EntryID, DATE(p_EntryDate), p_ObjectID, p_CreatorID,
                      IF(IFNULL(p_MOMRowID, '') = '', '', 'MO'), IFNULL(p_MOMRowID, ''));
  REPLACE INTO IM_tblItem (MRowID, StoreID1, StoreID2, OwnerID1, OwnerID2, DebtCode, DebtorID, MOMRowID, Memo1, Memo2)
  VALUES (v_MRowID, IFNULL(p_StoreID1, ''), IFNULL(p_StoreID2, ''), IFNULL(p_OwnerID1, ''), IFNULL(p_OwnerID2, ''),
          IFNULL(p_DebtCode, 'D0'), IFNULL(p_DebtorID, ''), IFNULL(p_MOMRowID, ''), IFNULL(p_Memo1, ''),
          IFNULL(p_Memo2, ''));
  DELETE FROM IM_tblItemDetail WHERE MRowID = v_MRowID;
  INSERT INTO IM_tblItemDetail (RowID, MRowID, ItemID, SeriID, SeriNo, ItemQty, Remark, iTrans, OffsetID, WRowID, iRow,
                                CreatorID)
  SELECT IM_fnNewID(), v_MRowID, T.ItemID, T.SeriID, T.SeriNo, T.ItemQty, T.Remark, T.iTrans, T.OffsetID, T.WRowID,
         T.iRow, T.CreatorID
  FROM IM_tblItemTmp T WHERE T.SessionID = p_SessionID AND T.ItemID <> '' ORDER BY T.iRow;
  DELETE FROM IM_tblItemTmp WHERE SessionID = p_SessionID;
  IF v_OldMO <> IFNULL(p_MOMRowID, '') THEN
    UPDATE AD_tblEntry SET iClosed = 0, iLocked = 0 WHERE MRowID = v_OldMO;
  END IF;
  UPDATE AD_tblEntry SET iClosed = 2, iLocked = 2 WHERE MRowID = IFNULL(p_MOMRowID, '') AND TransID = 'MO';
  CALL AD_spAuditLogs_Save(p_MenuID, p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), v_MRowID, p_EntryID, 0, '', 0);
  SELECT v_MRowID AS MRowID, JS_fnBit(1) AS IsReturn;
END$$

CREATE PROCEDURE IM_spItem_Del(IN p_MRowID VARCHAR(25), IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(20))
BEGIN
  UPDATE AD_tblEntry SET iClosed = 0, iLocked = 0
  WHERE MRowID = (SELECT MOMRowID FROM IM_tblItem WHERE MRowID = p_MRowID) AND TransID = 'MO';
  DELETE FROM IM_tblItemDetail WHERE MRowID = p_MRowID;
  DELETE FROM IM_tblItem WHERE MRowID = p_MRowID;
  CALL AD_spAuditLogs_Save(p_MenuID, p_UserID, 'Delete', p_MRowID,
                           IFNULL((SELECT EntryID FROM AD_tblEntry WHERE MRowID = p_MRowID), ''), 0, '', 0);
  DELETE FROM AD_tblEntry WHERE MRowID = p_MRowID;
END$$

-- The line schema every line procedure returns (no NULLs): p_Source 'D' lines of p_Key (an MRowID),
-- 'C' copies of them (new lines: RowID and MRowID empty), 'T' picks of CZ_tblItemTmp under session p_Key.
CREATE PROCEDURE IM_spItemDetail_Lines(IN p_Source CHAR(1), IN p_Key VARCHAR(30))
BEGIN
  SELECT IF(p_Source = 'D', L.RowID, '') AS RowID, IF(p_Source = 'D', L.MRowID, '') AS MRowID, L.ItemID,
         L.SeriID, IFNULL(NULLIF(L.SeriNo, ''), IFNULL(R.SeriNo, '')) AS SeriNo, L.ItemQty, L.Remark,
         JS_fnByte(L.iTrans) AS iTrans, L.OffsetID, L.WRowID, L.iRow, IFNULL(I.ItemName, '') AS ItemName,
         IFNULL(I.UMName, '') AS UMName, JS_fnBit(I.IsSeri) AS IsSeri, L.WRowID AS WRID, IFNULL(I.Model, '') AS Model
  FROM (SELECT D.RowID, D.MRowID, D.ItemID, D.SeriID, D.SeriNo, D.ItemQty, D.Remark, D.iTrans, D.OffsetID, D.WRowID,
               D.iRow FROM IM_tblItemDetail D WHERE p_Source IN ('D', 'C') AND D.MRowID = p_Key
        UNION ALL
        SELECT '', '', T.ItemID, T.SeriID, '', T.ItemQty, '', 0, 0, T.WRowID, T.iRowID
        FROM CZ_tblItemTmp T WHERE p_Source = 'T' AND T.SessionID = p_Key) L
  LEFT JOIN CL_tblItemList I ON I.ItemID = L.ItemID
  LEFT JOIN CL_tblItemSeri R ON R.SeriID = L.SeriID AND L.SeriID <> ''
  ORDER BY L.iRow;
END$$

CREATE PROCEDURE IM_spItemDetail_Load(IN p_MRowID VARCHAR(25), IN p_IsTmp INT)
BEGIN
  CALL IM_spItemDetail_Lines('D', IFNULL(p_MRowID, ''));
END$$

-- One call per line (blank lines too, so each call touches a row); IM_spItem_Save keeps those with an item.
CREATE PROCEDURE IM_spItemDetail_Save(IN p_SessionID VARCHAR(25), IN p_RowID VARCHAR(15), IN p_MRowID VARCHAR(25),
  IN p_ItemID VARCHAR(25), IN p_SeriID VARCHAR(20), IN p_SeriNo VARCHAR(30), IN p_ItemQty DECIMAL(18,4),
  IN p_Remark VARCHAR(150), IN p_iTrans INT, IN p_OffsetID INT, IN p_WRowID VARCHAR(15), IN p_iRow INT,
  IN p_CreatorID VARCHAR(20))
BEGIN
  INSERT INTO IM_tblItemTmp (SessionID, RowID, MRowID, ItemID, SeriID, SeriNo, ItemQty, Remark, iTrans, OffsetID, WRowID,
                             iRow, CreatorID)
  VALUES (p_SessionID, IFNULL(p_RowID, ''), IFNULL(p_MRowID, ''), IFNULL(p_ItemID, ''), IFNULL(p_SeriID, ''),
          IFNULL(p_SeriNo, ''), IFNULL(p_ItemQty, 0), IFNULL(p_Remark, ''), IFNULL(p_iTrans, 0), IFNULL(p_OffsetID, 0),
          IFNULL(p_WRowID, ''), IFNULL(p_iRow, 0), IFNULL(p_CreatorID, ''));
END$$

CREATE PROCEDURE IM_spItemDetail_WM(IN p_SessionID VARCHAR(25))
BEGIN
  CALL IM_spItemDetail_Lines('T', IFNULL(p_SessionID, ''));
END$$

CREATE PROCEDURE IM_spItemDetail_MO(IN p_MOMRowID VARCHAR(25))
BEGIN
  CALL IM_spItemDetail_Lines('C', IFNULL(p_MOMRowID, ''));
END$$

CREATE PROCEDURE IM_spItemDetail_Ihr(IN p_EntryID VARCHAR(30))
BEGIN
  CALL IM_spItemDetail_Lines('C', IFNULL((SELECT MAX(MRowID) FROM AD_tblEntry WHERE EntryID = TRIM(p_EntryID)), ''));
END$$

-- Lines of the sheet the login imported last ([z<OutputName>_<Sheet>] with an ItemID column; SeriNo, ItemQty and
-- Remark are read when the sheet has them).
CREATE PROCEDURE IM_spItemDetail_Imp(IN p_OutputName VARCHAR(50), IN p_CreatorID VARCHAR(20))
BEGIN
  DECLARE v_Tbl VARCHAR(150) DEFAULT NULL;
  DECLARE CONTINUE HANDLER FOR NOT FOUND BEGIN END;
  SELECT T.TABLE_NAME INTO v_Tbl FROM YX_tblExcelField X JOIN information_schema.TABLES T
    ON T.TABLE_SCHEMA = DATABASE() AND T.TABLE_NAME = CONCAT('z', p_OutputName, '_', X.SheetName) COLLATE utf8mb4_general_ci
  WHERE X.LoginID = p_CreatorID AND X.ColName = 'ItemID' ORDER BY X.iRowID DESC LIMIT 1;
  SET @IM_sql = 'SELECT '''' AS SeriNo, 1 AS ItemQty, '''' AS Remark, '''' AS ItemID LIMIT 0';
  IF v_Tbl IS NOT NULL THEN
    SELECT CONCAT('SELECT ', IFNULL(MAX(IF(COLUMN_NAME = 'SeriNo', 'CAST(Z.SeriNo AS CHAR)', NULL)), ''''''), ' AS SeriNo, ',
                  IFNULL(MAX(IF(COLUMN_NAME = 'ItemQty', 'Z.ItemQty', NULL)), '1'), ' AS ItemQty, ',
                  IFNULL(MAX(IF(COLUMN_NAME = 'Remark', 'CAST(Z.Remark AS CHAR)', NULL)), ''''''), ' AS Remark, ',
                  'CAST(Z.ItemID AS CHAR) AS ItemID FROM `', v_Tbl, '` Z WHERE IFNULL(Z.ItemID, '''') <> ''''')
    INTO @IM_sql FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = v_Tbl;
  END IF;
  CREATE OR REPLACE TEMPORARY TABLE IM_tmpImp (SeriNo VARCHAR(30), ItemQty DECIMAL(18,4), Remark VARCHAR(150), ItemID VARCHAR(25));
  SET @IM_sql = CONCAT('INSERT INTO IM_tmpImp ', @IM_sql);
  PREPARE IM_st FROM @IM_sql; EXECUTE IM_st; DEALLOCATE PREPARE IM_st;
  SELECT '' AS RowID, '' AS MRowID, Z.ItemID, IFNULL(R.SeriID, '') AS SeriID, IFNULL(Z.SeriNo, '') AS SeriNo,
         IFNULL(Z.ItemQty, 1) AS ItemQty, IFNULL(Z.Remark, '') AS Remark, JS_fnByte(0) AS iTrans, 0 AS OffsetID,
         '' AS WRowID, 0 AS iRow, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName,
         JS_fnBit(I.IsSeri) AS IsSeri, '' AS WRID, IFNULL(I.Model, '') AS Model
  FROM IM_tmpImp Z LEFT JOIN CL_tblItemList I ON I.ItemID = Z.ItemID
  LEFT JOIN CL_tblItemSeri R ON R.ItemID = Z.ItemID AND R.SeriNo = Z.SeriNo AND IFNULL(Z.SeriNo, '') <> '';
  DROP TEMPORARY TABLE IM_tmpImp;
END$$

-- ---- stock and debt balances -----------------------------------------------------------------------------------
-- Balances are summed from the moves on each call, so "recalculate" only reports them.
CREATE PROCEDURE IM_spViewBalInst_Find(IN p_StoreID VARCHAR(10), IN p_OwnerID VARCHAR(20), IN p_Where TEXT)
BEGIN
  SET @IM_p1 = IFNULL(p_StoreID, ''), @IM_p2 = IF(IFNULL(p_OwnerID, '') = '', '%', p_OwnerID);
  SET @IM_sql = CONCAT('SELECT V.StoreID, V.OwnerID, V.ItemID, V.SeriID, V.QtyBal, IFNULL(I.ItemName, '''') AS ItemName, ',
    'IFNULL(NULLIF(R.SeriNo, ''''), V.SeriNo) AS SeriNo, IFNULL(I.UMName, '''') AS UMName, IFNULL(I.Model, '''') AS Model, ',
    'IFNULL(C.ItemCateName, '''') AS ItemCateName, JS_fnBit(0) AS IsSelected ',
    'FROM (SELECT B.StoreID, B.OwnerID, B.ItemID, B.SeriID, MAX(B.SeriNo) AS SeriNo, SUM(B.ItemQty) AS QtyBal ',
    'FROM IM_vwStock B WHERE B.StoreID = ? AND B.OwnerID LIKE ? GROUP BY B.StoreID, B.OwnerID, B.ItemID, B.SeriID ',
    'HAVING SUM(B.ItemQty) <> 0) V LEFT JOIN CL_tblItemList I ON I.ItemID = V.ItemID ',
    'LEFT JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID LEFT JOIN CL_tblItemSeri R ON R.SeriID = V.SeriID AND V.SeriID <> '''' ',
    IFNULL(p_Where, ''), ' ORDER BY V.ItemID, SeriNo');
  PREPARE IM_st FROM @IM_sql; EXECUTE IM_st USING @IM_p1, @IM_p2; DEALLOCATE PREPARE IM_st;
END$$

CREATE PROCEDURE IM_spViewBalInst_Calc(IN p_SessionID VARCHAR(25), IN p_iSession INT)
BEGIN
  SELECT B.StoreID, B.OwnerID, B.ItemID, B.SeriID, SUM(B.ItemQty) AS QtyBal FROM IM_vwStock B
  GROUP BY B.StoreID, B.OwnerID, B.ItemID, B.SeriID HAVING SUM(B.ItemQty) <> 0;
END$$

-- Shortages of the lines staged under p_SessionID against the stock of p_StoreID/p_OwnerID, the voucher's own
-- earlier lines left out (an edit replaces them).
CREATE PROCEDURE IM_spViewBalInst_Get(IN p_TransID VARCHAR(5), IN p_StoreID VARCHAR(10), IN p_OwnerID VARCHAR(20),
  IN p_MRowID VARCHAR(25), IN p_MOMRowID VARCHAR(25), IN p_SessionID VARCHAR(25))
BEGIN
  SELECT T.ItemID, IFNULL(I.ItemName, '') AS ItemName, T.SeriID, MAX(T.SeriNo) AS SeriNo, IFNULL(I.UMName, '') AS UMName,
         SUM(T.ItemQty) AS ItemQty,
         IFNULL((SELECT SUM(B.ItemQty) FROM IM_vwStock B WHERE B.StoreID = p_StoreID AND B.OwnerID = p_OwnerID
                 AND B.ItemID = T.ItemID AND B.SeriID = T.SeriID AND B.MRowID <> IFNULL(p_MRowID, '')), 0) AS QtyBal
  FROM IM_tblItemTmp T LEFT JOIN CL_tblItemList I ON I.ItemID = T.ItemID
  WHERE T.SessionID = p_SessionID AND T.ItemID <> ''
  GROUP BY T.ItemID, T.SeriID
  HAVING QtyBal < ItemQty;
END$$

-- What deleting voucher p_MRowID would drive below zero.
CREATE PROCEDURE IM_spViewBalInst_Del(IN p_MRowID VARCHAR(25))
BEGIN
  SELECT B.StoreID, B.OwnerID, B.ItemID, IFNULL(MAX(I.ItemName), '') AS ItemName, B.SeriID, MAX(B.SeriNo) AS SeriNo,
         SUM(B.ItemQty) AS QtyBal
  FROM IM_vwStock B LEFT JOIN CL_tblItemList I ON I.ItemID = B.ItemID
  WHERE B.MRowID <> p_MRowID
    AND (B.StoreID, B.OwnerID, B.ItemID, B.SeriID) IN
        (SELECT S.StoreID, S.OwnerID, S.ItemID, S.SeriID FROM IM_vwStock S WHERE S.MRowID = p_MRowID AND S.QtyIn <> 0)
  GROUP BY B.StoreID, B.OwnerID, B.ItemID, B.SeriID
  HAVING SUM(B.ItemQty) < 0;
END$$

CREATE PROCEDURE IM_spViewDebtInst_Find(IN p_DebtorID VARCHAR(20), IN p_Where TEXT)
BEGIN
  SET @IM_p1 = IFNULL(p_DebtorID, '');
  SET @IM_sql = CONCAT('SELECT V.DebtorID, V.ItemID, V.SeriID, V.QtyBal, IFNULL(I.ItemName, '''') AS ItemName, ',
    'IFNULL(NULLIF(R.SeriNo, ''''), V.SeriNo) AS SeriNo, IFNULL(I.UMName, '''') AS UMName, JS_fnBit(0) AS IsSelected ',
    'FROM (SELECT B.DebtorID, B.ItemID, B.SeriID, MAX(B.SeriNo) AS SeriNo, SUM(B.ItemQty) AS QtyBal FROM IM_vwDebt B ',
    'WHERE B.DebtorID = ? GROUP BY B.DebtorID, B.ItemID, B.SeriID) V LEFT JOIN CL_tblItemList I ON I.ItemID = V.ItemID ',
    'LEFT JOIN CL_tblItemSeri R ON R.SeriID = V.SeriID AND V.SeriID <> '''' ', IFNULL(p_Where, ''),
    ' ORDER BY V.ItemID, SeriNo');
  PREPARE IM_st FROM @IM_sql; EXECUTE IM_st USING @IM_p1; DEALLOCATE PREPARE IM_st;
END$$

CREATE PROCEDURE IM_spViewDebtInst_Calc(IN p_SessionID VARCHAR(25), IN p_iSession INT)
BEGIN
  SELECT B.DebtorID, B.ItemID, B.SeriID, SUM(B.ItemQty) AS QtyBal FROM IM_vwDebt B
  GROUP BY B.DebtorID, B.ItemID, B.SeriID HAVING SUM(B.ItemQty) <> 0;
END$$

-- Lines staged under p_SessionID that p_DebtorID does not owe (as many), the voucher's own lines left out.
CREATE PROCEDURE IM_spViewDebtInst_Get(IN p_TransID VARCHAR(5), IN p_DebtorID VARCHAR(20), IN p_MRowID VARCHAR(25),
  IN p_SessionID VARCHAR(25))
BEGIN
  SELECT T.ItemID, IFNULL(I.ItemName, '') AS ItemName, T.SeriID, MAX(T.SeriNo) AS SeriNo, IFNULL(I.UMName, '') AS UMName,
         SUM(T.ItemQty) AS ItemQty,
         IFNULL((SELECT SUM(B.ItemQty) FROM IM_vwDebt B WHERE B.DebtorID = p_DebtorID AND B.ItemID = T.ItemID
                 AND B.SeriID = T.SeriID AND B.MRowID <> IFNULL(p_MRowID, '')), 0) AS QtyBal
  FROM IM_tblItemTmp T LEFT JOIN CL_tblItemList I ON I.ItemID = T.ItemID
  WHERE T.SessionID = p_SessionID AND T.ItemID <> ''
  GROUP BY T.ItemID, T.SeriID
  HAVING QtyBal < ItemQty;
END$$

-- ---- prints and reports ------------------------------------------------------------------------------------------
-- Copies the temporary table IM_tmpOut into [z<OutputName>_<p_Name>] (iRowID in its order) and returns it when p_IsReturn
-- (a NULL OutputName keeps IM_tmpOut for the calling report).
CREATE PROCEDURE IM_spReport_Out(IN p_OutputName VARCHAR(50), IN p_Name VARCHAR(40), IN p_IsReturn INT)
BEGIN
  IF p_OutputName IS NOT NULL THEN
  SET @IM_tbl = CONCAT('`z', REPLACE(IFNULL(p_OutputName, ''), '`', ''), '_', p_Name, '`');
  SET @IM_sql = CONCAT('DROP TABLE IF EXISTS ', @IM_tbl);
  PREPARE IM_st FROM @IM_sql; EXECUTE IM_st; DEALLOCATE PREPARE IM_st;
  SET @IM_sql = CONCAT('CREATE TABLE ', @IM_tbl, ' (iRowID INT AUTO_INCREMENT PRIMARY KEY) SELECT * FROM IM_tmpOut');
  PREPARE IM_st FROM @IM_sql; EXECUTE IM_st; DEALLOCATE PREPARE IM_st;
  IF IFNULL(p_IsReturn, 0) <> 0 THEN SELECT * FROM IM_tmpOut; END IF;
  DROP TEMPORARY TABLE IM_tmpOut;
  END IF;
END$$

-- The voucher print: header and lines in [z<OutputName>_IM_prtItem].
CREATE PROCEDURE IM_prtItem(IN p_MRowID VARCHAR(25), IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
  SELECT E.MRowID, E.TransID, IFNULL(T.TransName, '') AS TransName, E.EntryID, E.EntryDate, E.BranchID, E.ObjectID,
         IFNULL(O.ObjectName, '') AS ObjectName, M.StoreID1, IFNULL(S1.StoreName, '') AS StoreName1, M.StoreID2,
         IFNULL(S2.StoreName, '') AS StoreName2, M.OwnerID1, IFNULL(U1.UserName, '') AS OwnerName1, M.OwnerID2,
         IFNULL(U2.UserName, '') AS OwnerName2, M.DebtCode, M.DebtorID, IFNULL(U3.UserName, '') AS DebtorName,
         M.Memo1, M.Memo2, E.CreatorID, ROW_NUMBER() OVER (ORDER BY D.iRow) AS iRow, D.ItemID, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName,
         IFNULL(I.Model, '') AS Model, D.SeriNo, D.ItemQty, D.Remark
  FROM AD_tblEntry E JOIN IM_tblItem M ON M.MRowID = E.MRowID JOIN IM_tblItemDetail D ON D.MRowID = E.MRowID
  LEFT JOIN AD_tblTransList T ON T.TransID = E.TransID LEFT JOIN CL_tblObjectList O ON O.ObjectID = E.ObjectID
  LEFT JOIN CL_tblStoreList S1 ON S1.StoreID = M.StoreID1 LEFT JOIN CL_tblStoreList S2 ON S2.StoreID = M.StoreID2
  LEFT JOIN AD_tblUserList U1 ON U1.UserID = M.OwnerID1 LEFT JOIN AD_tblUserList U2 ON U2.UserID = M.OwnerID2
  LEFT JOIN AD_tblUserList U3 ON U3.UserID = M.DebtorID LEFT JOIN CL_tblItemList I ON I.ItemID = D.ItemID
  WHERE E.MRowID = p_MRowID ORDER BY D.iRow;
  CALL IM_spReport_Out(p_OutputName, 'IM_prtItem', 0);
END$$

-- Stock rows of the filters (branch, store, owner, category, item from the session's picks and the texts).
-- The trial (IM11): per store/owner/item/serial opening (A), in (B), out (C), closing (D) for Date1..Date2;
-- the card (IM13): the moves of Date1..Date2 with an opening row per group and the running balance in D.
CREATE PROCEDURE IM_rptStoreTrial(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_StoreID VARCHAR(100), IN p_OwnerID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100),
  IN p_SeriNo VARCHAR(100), IN p_IsReturn INT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL IM_rptStoreCard(p_SessionID, p_Date1, p_Date2, p_StoreID, p_OwnerID, p_CateID, p_ItemID, p_SeriNo, -1 - IFNULL(p_IsReturn, 0), p_OutputName);
END$$

-- (p_IsReturn below 0 asks for the trial: IM_rptStoreTrial passes -1 - IsReturn.)
CREATE PROCEDURE IM_rptStoreCard(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_StoreID VARCHAR(100), IN p_OwnerID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100),
  IN p_SeriNo VARCHAR(100), IN p_IsReturn INT, IN p_OutputName VARCHAR(50))
BEGIN
  DECLARE v_Trial INT DEFAULT p_IsReturn < 0;
  DECLARE v_Return INT DEFAULT IF(p_IsReturn < 0, -1 - p_IsReturn, p_IsReturn);
  CREATE OR REPLACE TEMPORARY TABLE IM_tmpMove AS
  SELECT B.*, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName, IFNULL(I.Model, '') AS Model,
         IFNULL(I.ItemCateID, '') AS ItemCateID, IFNULL(C.ItemCateName, '') AS ItemCateName,
         IFNULL(S.StoreName, '') AS StoreName, IFNULL(U.UserName, '') AS UserName,
         IFNULL(NULLIF(R.SeriNo, ''), B.SeriNo) AS Serial, IFNULL(R.SoldEntry, '') AS SoldEntry, R.SoldDate, R.ExpDate
  FROM IM_vwStock B LEFT JOIN CL_tblItemList I ON I.ItemID = B.ItemID LEFT JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID
  LEFT JOIN CL_tblStoreList S ON S.StoreID = B.StoreID LEFT JOIN AD_tblUserList U ON U.UserID = B.OwnerID
  LEFT JOIN CL_tblItemSeri R ON R.SeriID = B.SeriID AND B.SeriID <> ''
  WHERE B.EntryDate <= p_Date2 AND CZ_fnListed(p_SessionID, 'ADB', B.BranchID) AND CZ_fnListed(p_SessionID, 'CLS', B.StoreID)
    AND CZ_fnListed(p_SessionID, 'ADU', B.OwnerID) AND CZ_fnListed(p_SessionID, 'CLC', I.ItemCateID)
    AND CZ_fnListed(p_SessionID, 'CLI', B.ItemID) AND IM_fnLike(p_StoreID, B.StoreID) AND IM_fnLike(p_OwnerID, B.OwnerID)
    AND IM_fnLike(p_CateID, I.ItemCateID) AND IM_fnLike(p_ItemID, B.ItemID)
    AND IM_fnLike(p_SeriNo, IFNULL(NULLIF(R.SeriNo, ''), B.SeriNo));
  IF v_Trial THEN
    CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
    SELECT StoreID, StoreName, OwnerID, UserName, ItemCateID, ItemCateName, ItemID, ItemName, UMName, Model, SeriID, Serial,
           SoldEntry, SoldDate, ExpDate,
           SUM(IF(EntryDate < p_Date1, ItemQty, 0)) AS ItemQtyA, SUM(IF(EntryDate >= p_Date1, QtyIn, 0)) AS ItemQtyB,
           SUM(IF(EntryDate >= p_Date1, QtyOut, 0)) AS ItemQtyC, SUM(ItemQty) AS ItemQtyD
    FROM IM_tmpMove GROUP BY StoreID, OwnerID, ItemID, SeriID
    HAVING ItemQtyA <> 0 OR ItemQtyB <> 0 OR ItemQtyC <> 0 OR ItemQtyD <> 0
    ORDER BY StoreID, OwnerID, ItemID, Serial;
    CALL IM_spReport_Out(p_OutputName, 'IM_tmpStoreTrial', v_Return);
  ELSE
    CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
    SELECT X.*, SUM(X.ItemQtyA + X.ItemQtyB - X.ItemQtyC) OVER (PARTITION BY X.StoreID, X.OwnerID, X.ItemID, X.SeriID
             ORDER BY X.iSort, X.EntryDate, X.CreatedDate, X.EntryID, X.iRow) AS ItemQtyD
    FROM (SELECT 0 AS iSort, StoreID, StoreName, OwnerID, UserName, ItemCateID, ItemCateName, ItemID, ItemName, UMName,
                 Model, SeriID, Serial, SoldEntry, SoldDate, ExpDate, '' AS TransID, '' AS EntryID, p_Date1 AS EntryDate, p_Date1 AS CreatedDate,
                 0 AS iRow, 'Tồn đầu kỳ' AS Memo1, SUM(ItemQty) AS ItemQtyA, 0 AS ItemQtyB, 0 AS ItemQtyC
          FROM IM_tmpMove WHERE EntryDate < p_Date1 GROUP BY StoreID, OwnerID, ItemID, SeriID HAVING SUM(ItemQty) <> 0
          UNION ALL
          SELECT 1, StoreID, StoreName, OwnerID, UserName, ItemCateID, ItemCateName, ItemID, ItemName, UMName, Model, SeriID,
                 Serial, SoldEntry, SoldDate, ExpDate, TransID, EntryID, EntryDate, CreatedDate, iRow, Memo1, 0, QtyIn, QtyOut
          FROM IM_tmpMove WHERE EntryDate >= p_Date1) X
    ORDER BY X.StoreID, X.OwnerID, X.ItemID, X.Serial, X.iSort, X.EntryDate, X.CreatedDate, X.EntryID, X.iRow;
    CALL IM_spReport_Out(p_OutputName, 'IM_tmpStoreCard2', v_Return);
  END IF;
  DROP TEMPORARY TABLE IM_tmpMove;
END$$

-- Stock on hand at Date2: D in all, of it QtyWM from the warranty documents (W...) and QtyIM from the vouchers.
CREATE PROCEDURE IM_rptStoreEnd(IN p_SessionID VARCHAR(25), IN p_Date2 DATETIME(3), IN p_StoreID VARCHAR(100),
  IN p_OwnerID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100), IN p_SeriNo VARCHAR(100),
  IN p_IsReturn INT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL IM_rptStoreCard(p_SessionID, '1900-01-01', p_Date2, p_StoreID, p_OwnerID, p_CateID, p_ItemID, p_SeriNo, -1, NULL);
  ALTER TABLE IM_tmpOut RENAME TO IM_tmpEnd;
  CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
  SELECT M.StoreID, M.StoreName, M.OwnerID, M.UserName, M.ItemCateID, M.ItemCateName, M.ItemID, M.ItemName, M.UMName,
         M.Model, M.SeriID, M.Serial, M.SoldEntry, M.SoldDate, M.ExpDate,
         SUM(IF(B.TransID LIKE 'W%', B.ItemQty, 0)) AS QtyWM, SUM(IF(B.TransID LIKE 'W%', 0, B.ItemQty)) AS QtyIM,
         SUM(B.ItemQty) AS ItemQtyD,
         IFNULL((SELECT O.ObjectName FROM IM_vwStock L JOIN CL_tblObjectList O ON O.ObjectID = L.ObjectID
                 WHERE L.StoreID = M.StoreID AND L.OwnerID = M.OwnerID AND L.ItemID = M.ItemID AND L.SeriID = M.SeriID
                   AND L.QtyIn <> 0 AND L.EntryDate <= p_Date2 ORDER BY L.EntryDate DESC LIMIT 1), '') AS ObjectName,
         '' AS ReasonName
  FROM IM_tmpEnd M
  JOIN IM_vwStock B ON B.StoreID = M.StoreID AND B.OwnerID = M.OwnerID AND B.ItemID = M.ItemID AND B.SeriID = M.SeriID
                   AND B.EntryDate <= p_Date2
  GROUP BY M.StoreID, M.OwnerID, M.ItemID, M.SeriID HAVING ItemQtyD <> 0
  ORDER BY M.StoreID, M.OwnerID, M.ItemID, M.Serial;
  DROP TEMPORARY TABLE IM_tmpEnd;
  CALL IM_spReport_Out(p_OutputName, 'IM_tmpStoreEnd', p_IsReturn);
END$$

-- Goods debts per debtor/item/serial: opening (A), raised (B), lowered (C), closing (D) for Date1..Date2
-- (p_IsReturn below 0: the card of the moves, with the running balance in D).
CREATE PROCEDURE IM_rptDebtTrial(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_DebtorID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100), IN p_SeriNo VARCHAR(100),
  IN p_IsReturn INT, IN p_OutputName VARCHAR(50))
BEGIN
  DECLARE v_Card INT DEFAULT p_IsReturn < 0;
  DECLARE v_Return INT DEFAULT IF(p_IsReturn < 0, -1 - p_IsReturn, p_IsReturn);
  CREATE OR REPLACE TEMPORARY TABLE IM_tmpMove AS
  SELECT B.*, IF(B.ItemQty > 0, B.ItemQty, 0) AS QtyIn, IF(B.ItemQty < 0, -B.ItemQty, 0) AS QtyOut,
         IFNULL(U.UserName, '') AS DebtorName, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName,
         IFNULL(I.ItemCateID, '') AS ItemCateID, IFNULL(C.ItemCateName, '') AS ItemCateName,
         IFNULL(NULLIF(R.SeriNo, ''), B.SeriNo) AS Serial
  FROM IM_vwDebt B LEFT JOIN CL_tblItemList I ON I.ItemID = B.ItemID LEFT JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID
  LEFT JOIN AD_tblUserList U ON U.UserID = B.DebtorID LEFT JOIN CL_tblItemSeri R ON R.SeriID = B.SeriID AND B.SeriID <> ''
  WHERE B.EntryDate <= p_Date2 AND CZ_fnListed(p_SessionID, 'ADB', B.BranchID) AND CZ_fnListed(p_SessionID, 'ADU', B.DebtorID)
    AND CZ_fnListed(p_SessionID, 'CLC', I.ItemCateID) AND CZ_fnListed(p_SessionID, 'CLI', B.ItemID)
    AND IM_fnLike(p_DebtorID, B.DebtorID) AND IM_fnLike(p_CateID, I.ItemCateID) AND IM_fnLike(p_ItemID, B.ItemID)
    AND IM_fnLike(p_SeriNo, IFNULL(NULLIF(R.SeriNo, ''), B.SeriNo));
  IF v_Card THEN
    CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
    SELECT X.*, SUM(X.ItemQtyA + X.ItemQtyB - X.ItemQtyC) OVER (PARTITION BY X.DebtorID, X.ItemID, X.SeriID
             ORDER BY X.iSort, X.EntryDate, X.CreatedDate, X.EntryID, X.iRow) AS ItemQtyD
    FROM (SELECT 0 AS iSort, DebtorID, DebtorName, ItemCateID, ItemCateName, ItemID, ItemName, UMName, SeriID, Serial,
                 '' AS TransID, '' AS EntryID, p_Date1 AS EntryDate, p_Date1 AS CreatedDate, 0 AS iRow, 'Số dư đầu kỳ' AS Memo1,
                 SUM(ItemQty) AS ItemQtyA, 0 AS ItemQtyB, 0 AS ItemQtyC
          FROM IM_tmpMove WHERE EntryDate < p_Date1 GROUP BY DebtorID, ItemID, SeriID HAVING SUM(ItemQty) <> 0
          UNION ALL
          SELECT 1, DebtorID, DebtorName, ItemCateID, ItemCateName, ItemID, ItemName, UMName, SeriID, Serial, TransID,
                 EntryID, EntryDate, CreatedDate, iRow, Memo1, 0, QtyIn, QtyOut
          FROM IM_tmpMove WHERE EntryDate >= p_Date1) X
    ORDER BY X.DebtorID, X.ItemID, X.Serial, X.iSort, X.EntryDate, X.CreatedDate, X.EntryID, X.iRow;
    CALL IM_spReport_Out(p_OutputName, 'IM_tmpDebtCard', v_Return);
  ELSE
    CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
    SELECT DebtorID, DebtorName, ItemCateID, ItemCateName, ItemID, ItemName, UMName, SeriID, Serial,
           SUM(IF(EntryDate < p_Date1, ItemQty, 0)) AS ItemQtyA, SUM(IF(EntryDate >= p_Date1, QtyIn, 0)) AS ItemQtyB,
           SUM(IF(EntryDate >= p_Date1, QtyOut, 0)) AS ItemQtyC, SUM(ItemQty) AS ItemQtyD
    FROM IM_tmpMove GROUP BY DebtorID, ItemID, SeriID
    HAVING ItemQtyA <> 0 OR ItemQtyB <> 0 OR ItemQtyC <> 0 OR ItemQtyD <> 0
    ORDER BY DebtorID, ItemID, Serial;
    CALL IM_spReport_Out(p_OutputName, 'IM_tmpDebtTrial', v_Return);
  END IF;
  DROP TEMPORARY TABLE IM_tmpMove;
END$$

CREATE PROCEDURE IM_rptDebtCard(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_DebtorID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100), IN p_SeriNo VARCHAR(100),
  IN p_IsReturn INT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL IM_rptDebtTrial(p_SessionID, p_Date1, p_Date2, p_DebtorID, p_CateID, p_ItemID, p_SeriNo, -1 - IFNULL(p_IsReturn, 0), p_OutputName);
END$$

-- Goods debts at Date2: raised (B) and lowered (C) up to that day and what is owed (D; A = D).
CREATE PROCEDURE IM_rptDebtEnd(IN p_SessionID VARCHAR(25), IN p_Date2 DATETIME(3), IN p_DebtorID VARCHAR(100),
  IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100), IN p_SeriNo VARCHAR(100), IN p_IsReturn INT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL IM_rptDebtTrial(p_SessionID, '1900-01-01', p_Date2, p_DebtorID, p_CateID, p_ItemID, p_SeriNo, 0, NULL);
  ALTER TABLE IM_tmpOut RENAME TO IM_tmpEnd;
  CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
  SELECT DebtorID, DebtorName, ItemCateID, ItemCateName, ItemID, ItemName, UMName, SeriID, Serial, ItemQtyD AS ItemQtyA,
         ItemQtyB, ItemQtyC, ItemQtyD
  FROM IM_tmpEnd WHERE ItemQtyD <> 0;
  DROP TEMPORARY TABLE IM_tmpEnd;
  CALL IM_spReport_Out(p_OutputName, 'IM_tmpDebtEnd', p_IsReturn);
END$$

-- One serial's moves (IM192) with where it is now (StoreIDB, OwnerIDB, SeriBal on every row).
CREATE PROCEDURE IM_rptSeriInfo(IN p_SeriID VARCHAR(20), IN p_IsReturn INT, IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
  SELECT B.TransID, B.EntryID, B.EntryDate, B.StoreID, IFNULL(S.StoreName, '') AS StoreName, B.OwnerID, B.ItemID,
         IFNULL(I.ItemName, '') AS ItemName, B.SeriNo AS Serial, B.QtyIn, B.QtyOut, B.Memo1,
         IFNULL(W.StoreID, '') AS StoreIDB, IFNULL(W.OwnerID, '') AS OwnerIDB, IFNULL(W.QtyBal, 0) AS SeriBal
  FROM IM_vwStock B LEFT JOIN CL_tblStoreList S ON S.StoreID = B.StoreID LEFT JOIN CL_tblItemList I ON I.ItemID = B.ItemID
  LEFT JOIN (SELECT StoreID, OwnerID, SUM(ItemQty) AS QtyBal FROM IM_vwStock WHERE SeriID = p_SeriID
             GROUP BY StoreID, OwnerID HAVING SUM(ItemQty) > 0 ORDER BY MAX(EntryDate) DESC LIMIT 1) W ON 1 = 1
  WHERE B.SeriID = p_SeriID
  ORDER BY B.EntryDate, B.CreatedDate, B.EntryID, B.QtyIn;
  CALL IM_spReport_Out(p_OutputName, 'IM_tmpSeriInfo', p_IsReturn);
END$$

-- Warranty jobs of the serial (IM191), from the warranty module's tickets.
CREATE PROCEDURE IM_rptSeriWarr(IN p_SeriID VARCHAR(20), IN p_IsReturn INT, IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE IM_tmpOut AS
  SELECT W.WRowID, W.WRID AS EntryID, W.WRDate AS EntryDate, W.ObjectName, W.ItemID, W.ItemName, W.Serial, W.ErrorName,
         W.RepairName, W.WStatusName, W.WTID, W.Memo1
  FROM WM_vwWarranty W WHERE W.SeriID = p_SeriID ORDER BY W.WRDate, W.WRID;
  CALL IM_spReport_Out(p_OutputName, 'IM_tmpSeriWarr', p_IsReturn);
END$$

CREATE PROCEDURE IM_rptSeriSold(IN p_SeriID VARCHAR(20))
BEGIN
  SELECT R.SeriID, R.SeriNo, R.ItemID, IFNULL(I.ItemName, '') AS ItemName, IFNULL(R.SoldEntry, '') AS SoldEntry,
         R.SoldDate, R.ExpDate
  FROM CL_tblItemSeri R LEFT JOIN CL_tblItemList I ON I.ItemID = R.ItemID
  WHERE R.SeriID = p_SeriID;
END$$
DELIMITER ;

-- ---------------------------------------------------------------------------------------------------------------
-- Framework rows the IM screens read: grid layouts, find bars, print-list sources (module rows win over the seed's;
-- the shared pickers CLIS, CZMO, CZCLS/CZCLC/CZCLI and WCS go in only where no other module file laid them out).
-- ---------------------------------------------------------------------------------------------------------------
DELETE FROM AD_tblGrid WHERE GridID IN ('II', 'IE', 'IT', 'MO', 'MI', 'ID', 'ITI', 'MOI', 'MII', 'IMVB', 'IMVD', 'IM11',
  'IM12', 'IM13', 'IM31', 'IM32', 'IM33', 'IM191', 'IM192');
DELETE FROM AD_tblGridDetail WHERE GridID IN ('II', 'IE', 'IT', 'MO', 'MI', 'ID', 'ITI', 'MOI', 'MII', 'IMVB', 'IMVD',
  'IM11', 'IM12', 'IM13', 'IM31', 'IM32', 'IM33', 'IM191', 'IM192');
-- A grid takes the columns of Src1 and then those of Src2 (grids laid out already are left as they are).
CREATE OR REPLACE TEMPORARY TABLE IM_zzGrid (GridID VARCHAR(20), GridName VARCHAR(100), IsReadOnly TINYINT,
  IsFilterRow TINYINT, ColCount VARCHAR(50), Src1 VARCHAR(20), Src2 VARCHAR(20));
-- flags: H hidden, E editable, S sum, F fixed left, G group
CREATE OR REPLACE TEMPORARY TABLE IM_zzCol (iRow INT AUTO_INCREMENT PRIMARY KEY, Src VARCHAR(20), ColName VARCHAR(50),
  Caption VARCHAR(100), Width INT, ColType INT, ColEditor INT, ColFormat VARCHAR(30), Flags VARCHAR(10));
INSERT INTO IM_zzGrid VALUES
  ('II', 'Phiếu nhập kho', 1, 1, 'EntryID', 'II', ''),
  ('IE', 'Phiếu xuất kho', 1, 1, 'EntryID', 'II', 'IE'),
  ('IT', 'Phiếu chuyển kho', 1, 1, 'EntryID', 'II', 'IT'),
  ('MO', 'Phiếu xuất mượn hàng', 1, 1, 'EntryID', 'II', 'MO'),
  ('MI', 'Phiếu nhập trả hàng mượn', 1, 1, 'EntryID', 'II', 'MI'),
  ('ID', 'Phiếu đ/c công nợ hàng', 1, 1, 'EntryID', 'II', 'ID'),
  ('ITI', 'Chi tiết phiếu kho', 0, 0, 'ItemID', 'ITI', ''),
  ('MOI', 'Chi tiết xuất mượn', 0, 0, 'ItemID', 'ITI', 'MOI'),
  ('MII', 'Chi tiết nhập trả mượn', 0, 0, 'ItemID', 'ITI', 'MII'),
  ('IMVB', 'Số dư tồn kho', 0, 1, 'ItemID', 'IMVB', ''),
  ('IMVD', 'Số dư công nợ hàng', 0, 1, 'ItemID', 'IMVB', 'IMVD'),
  ('CZMO', 'Chọn phiếu', 0, 1, 'PrintID', 'CZMO', ''),
  ('CLIS', 'Số serial', 1, 1, 'SeriNo', 'CLIS', ''),
  ('WCS', 'Thông tin bán hàng', 1, 0, '', 'WCS', ''),
  ('IM11', 'Cân đối tồn kho', 1, 1, 'ItemID', 'IM11', ''),
  ('IM12', 'Báo cáo tồn kho', 1, 1, 'ItemID', 'IM11', 'IM12'),
  ('IM13', 'Thẻ kho chi tiết', 1, 1, 'ItemID', 'IM11', 'IM13'),
  ('IM31', 'Cân đối công nợ hàng', 1, 1, 'ItemID', 'IM31', ''),
  ('IM32', 'Số dư công nợ hàng', 1, 1, 'ItemID', 'IM31', 'IM32'),
  ('IM33', 'Sổ chi tiết công nợ hàng', 1, 1, 'ItemID', 'IM31', 'IM33'),
  ('IM192', 'Nhập xuất của serial', 1, 0, 'EntryID', 'IM192', ''),
  ('IM191', 'Bảo hành của serial', 1, 0, 'EntryID', 'IM191', '');
INSERT INTO IM_zzCol (Src, ColName, Caption, Width, ColType, ColEditor, ColFormat, Flags) VALUES
  ('II', 'EntryID',    'Số phiếu',   110, 4, 0, '', 'F'),
  ('II', 'EntryDate',  'Ngày',       85,  3, 0, 'dd/MM/yyyy', 'F'),
  ('II', 'ObjectID',   'Đối tượng',  90,  4, 0, '', ''),
  ('II', 'ObjectName', 'Tên đối tượng', 200, 4, 0, '', ''),
  ('II', 'StoreID1',   'Kho xuất',   70,  4, 0, '', ''),
  ('II', 'StoreID2',   'Kho nhập',   70,  4, 0, '', ''),
  ('II', 'DebtCode',   'Công nợ',    60,  4, 0, '', ''),
  ('II', 'DebtorID',   'Người nợ',   80,  4, 0, '', ''),
  ('II', 'ItemQty',    'Số lượng',   80,  2, 0, 'N0', 'S'),
  ('II', 'Memo1',      'Diễn giải',  250, 4, 0, '', ''),
  ('II', 'Memo2',      'Ghi chú',    150, 4, 0, '', ''),
  ('II', 'BranchID',   'Đơn vị',     60,  4, 0, '', ''),
  ('II', 'CreatorID',  'Người lập',  80,  4, 0, '', ''),
  ('II', 'MRowID',     'MRowID',     80,  4, 0, '', 'H'),
  ('ITI', 'ItemID',   'Mã hàng',    120, 4, 6, '', 'E'),
  ('ITI', 'ItemName', 'Tên hàng',   250, 4, 0, '', ''),
  ('ITI', 'UMName',   'ĐVT',        50,  4, 0, '', ''),
  ('ITI', 'Model',    'Model',      90,  4, 0, '', ''),
  ('ITI', 'SeriNo',   'Số serial',  140, 4, 7, '', 'E'),
  ('ITI', 'ItemQty',  'Số lượng',   80,  2, 1, 'N0', 'ES'),
  ('ITI', 'Remark',   'Ghi chú',    200, 4, 0, '', 'E'),
  ('ITI', 'SeriID',   'SeriID',     80,  4, 0, '', 'H'),
  ('ITI', 'IsSeri',   'Serial',     50,  4, 5, '', 'H'),
  ('IMVB', 'IsSelected', 'Chọn',      45,  4, 5, '', 'EW'),
  ('IMVB', 'ItemID',     'Mã hàng',   110, 4, 0, '', ''),
  ('IMVB', 'ItemName',   'Tên hàng',  250, 4, 0, '', ''),
  ('IMVB', 'UMName',     'ĐVT',       50,  4, 0, '', ''),
  ('IMVB', 'SeriNo',     'Số serial', 130, 4, 0, '', ''),
  ('IMVB', 'ItemQty',    'Cần xuất',  80,  2, 0, 'N0', 'S'),
  ('IMVB', 'QtyBal',     'Tồn',       80,  2, 0, 'N0', 'S'),
  ('IMVB', 'SeriID',     'SeriID',    80,  4, 0, '', 'H'),
  ('CZMO', 'IsSelected', 'Chọn',      45,  4, 5, '', 'EW'),
  ('CZMO', 'PrintID',    'Số phiếu',  110, 4, 0, '', ''),
  ('CZMO', 'EntryDate',  'Ngày',      85,  3, 0, 'dd/MM/yyyy', ''),
  ('CZMO', 'TransID',    'Loại',      45,  4, 0, '', ''),
  ('CZMO', 'PrintName',  'Diễn giải', 260, 4, 0, '', ''),
  ('CLIS', 'SeriNo',   'Số serial', 150, 4, 0, '', ''),
  ('CLIS', 'ItemID',   'Mã hàng',   110, 4, 0, '', ''),
  ('CLIS', 'ItemName', 'Tên hàng',  250, 4, 0, '', ''),
  ('CLIS', 'SeriID',   'SeriID',    80,  4, 0, '', 'H'),
  ('WCS', 'SeriNo',    'Số serial',  140, 4, 0, '', ''),
  ('WCS', 'ItemID',    'Mã hàng',    110, 4, 0, '', ''),
  ('WCS', 'ItemName',  'Tên hàng',   220, 4, 0, '', ''),
  ('WCS', 'SoldEntry', 'Phiếu bán',  110, 4, 0, '', ''),
  ('WCS', 'SoldDate',  'Ngày bán',   85,  3, 0, 'dd/MM/yyyy', ''),
  ('WCS', 'ExpDate',   'Hết bảo hành', 85, 3, 0, 'dd/MM/yyyy', ''),
  ('IM11', 'StoreID',      'Kho',          60,  4, 0, '', 'FG'),
  ('IM11', 'OwnerID',      'Thủ kho',      80,  4, 0, '', 'F'),
  ('IM11', 'ItemID',       'Mã hàng',      110, 4, 0, '', ''),
  ('IM11', 'ItemName',     'Tên hàng',     220, 4, 0, '', ''),
  ('IM11', 'UMName',       'ĐVT',          50,  4, 0, '', ''),
  ('IM11', 'Serial',       'Số serial',    130, 4, 0, '', ''),
  ('IM11', 'ItemQtyA',     'Đầu kỳ',       70,  2, 0, 'N0', 'S'),
  ('IM11', 'ItemQtyB',     'Nhập',         70,  2, 0, 'N0', 'S'),
  ('IM11', 'ItemQtyC',     'Xuất',         70,  2, 0, 'N0', 'S'),
  ('IM11', 'ItemQtyD',     'Cuối kỳ',      70,  2, 0, 'N0', 'S'),
  ('IM11', 'SoldEntry',    'Phiếu bán',    100, 4, 0, '', ''),
  ('IM11', 'SoldDate',     'Ngày bán',     85,  3, 0, 'dd/MM/yyyy', ''),
  ('IM11', 'ExpDate',      'Hết bảo hành', 85,  3, 0, 'dd/MM/yyyy', ''),
  ('IM11', 'ItemCateName', 'Nhóm hàng',    150, 4, 0, '', ''),
  ('IM11', 'UserName',     'Tên thủ kho',  150, 4, 0, '', ''),
  ('IM11', 'SeriID',       'SeriID',       80,  4, 0, '', 'H'),
  ('IM12', 'QtyWM',        'Bảo hành',     70,  2, 0, 'N0', 'S'),
  ('IM12', 'QtyIM',        'Kho',          70,  2, 0, 'N0', 'S'),
  ('IM12', 'ObjectName',   'Đối tượng',    180, 4, 0, '', ''),
  ('IM12', 'ReasonName',   'Lý do',        120, 4, 0, '', ''),
  ('IM13', 'TransID',      'Loại',         45,  4, 0, '', ''),
  ('IM13', 'EntryID',      'Số phiếu',     110, 4, 0, '', ''),
  ('IM13', 'EntryDate',    'Ngày',         85,  3, 0, 'dd/MM/yyyy', ''),
  ('IM13', 'Memo1',        'Diễn giải',    200, 4, 0, '', ''),
  ('IM31', 'DebtorID',     'Người nợ',     80,  4, 0, '', 'FG'),
  ('IM31', 'DebtorName',   'Tên người nợ', 150, 4, 0, '', 'F'),
  ('IM31', 'ItemID',       'Mã hàng',      110, 4, 0, '', ''),
  ('IM31', 'ItemName',     'Tên hàng',     220, 4, 0, '', ''),
  ('IM31', 'UMName',       'ĐVT',          50,  4, 0, '', ''),
  ('IM31', 'Serial',       'Số serial',    130, 4, 0, '', ''),
  ('IM31', 'ItemQtyA',     'Đầu kỳ',       70,  2, 0, 'N0', 'S'),
  ('IM31', 'ItemQtyB',     'Phát sinh nợ', 70,  2, 0, 'N0', 'S'),
  ('IM31', 'ItemQtyC',     'Đã trả',       70,  2, 0, 'N0', 'S'),
  ('IM31', 'ItemQtyD',     'Cuối kỳ',      70,  2, 0, 'N0', 'S'),
  ('IM31', 'ItemCateName', 'Nhóm hàng',    150, 4, 0, '', ''),
  ('IM31', 'SeriID',       'SeriID',       80,  4, 0, '', 'H'),
  ('IM33', 'TransID',      'Loại',         45,  4, 0, '', ''),
  ('IM33', 'EntryID',      'Số phiếu',     110, 4, 0, '', ''),
  ('IM33', 'EntryDate',    'Ngày',         85,  3, 0, 'dd/MM/yyyy', ''),
  ('IM33', 'Memo1',        'Diễn giải',    200, 4, 0, '', ''),
  ('IM192', 'EntryDate', 'Ngày',       85,  3, 0, 'dd/MM/yyyy', ''),
  ('IM192', 'TransID',   'Loại',       45,  4, 0, '', ''),
  ('IM192', 'EntryID',   'Số phiếu',   110, 4, 0, '', ''),
  ('IM192', 'StoreID',   'Kho',        60,  4, 0, '', ''),
  ('IM192', 'OwnerID',   'Thủ kho',    80,  4, 0, '', ''),
  ('IM192', 'QtyIn',     'Nhập',       60,  2, 0, 'N0', ''),
  ('IM192', 'QtyOut',    'Xuất',       60,  2, 0, 'N0', ''),
  ('IM192', 'Memo1',     'Diễn giải',  220, 4, 0, '', ''),
  ('IM191', 'EntryID',   'Phiếu nhận', 110, 4, 0, '', ''),
  ('IM191', 'EntryDate', 'Ngày',       85,  3, 0, 'dd/MM/yyyy', ''),
  ('IM191', 'ObjectName', 'Khách hàng', 160, 4, 0, '', ''),
  ('IM191', 'ErrorName', 'Lỗi',        120, 4, 0, '', ''),
  ('IM191', 'RepairName', 'Xử lý',     110, 4, 0, '', ''),
  ('IM191', 'WStatusName', 'Trả',      90,  4, 0, '', ''),
  ('IM191', 'WTID',      'Phiếu trả',  110, 4, 0, '', ''),
  ('IM191', 'Memo1',     'Diễn giải',  200, 4, 0, '', ''),
  ('IM191', 'WRowID',    'WRowID',     80,  4, 0, '', 'H');
DELETE FROM IM_zzGrid WHERE GridID IN (SELECT GridID FROM AD_tblGridDetail);
REPLACE INTO AD_tblGrid (GridID, GridName, IsReadOnly, IsCount, ColCount, IsFilterRow, IsGroupPanel, IsShowFooter)
SELECT GridID, GridName, IsReadOnly, ColCount <> '', ColCount, IsFilterRow, 0, 1 FROM IM_zzGrid;
INSERT INTO AD_tblGridDetail (GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat, ColIndex,
  ColTips, IsSum, IsGroup, IsMerge, IsFixed, IsFixedWidth, IsAllowEdit, IsVisible)
SELECT G.GridID, C.ColName, C.ColName, C.Caption, C.Width, C.ColType, C.ColEditor, C.ColFormat,
  ROW_NUMBER() OVER (PARTITION BY G.GridID ORDER BY C.iRow) - 1, C.Caption, LOCATE('S', C.Flags) > 0,
  LOCATE('G', C.Flags) > 0, 0, LOCATE('F', C.Flags) > 0, LOCATE('W', C.Flags) > 0, LOCATE('E', C.Flags) > 0,
  LOCATE('H', C.Flags) = 0
FROM IM_zzGrid G JOIN IM_zzCol C ON C.Src IN (G.Src1, G.Src2);
DELETE FROM AD_tblGridDetail WHERE (GridID = 'IM12' AND ColName IN ('ItemQtyA', 'ItemQtyB', 'ItemQtyC', 'SoldEntry', 'UserName'))
  OR (GridID = 'IM13' AND ColName = 'UserName');
DROP TEMPORARY TABLE IM_zzGrid;
DROP TEMPORARY TABLE IM_zzCol;

-- the pictures item of the serial's warranty grid
REPLACE INTO AD_tblGridMenu (GridID, MenuID, MenuText, IsGroup, iRow) VALUES ('IM191', 'WWP', 'Hình ảnh', 0, 1);

-- find bars (aliases: G voucher list, I item, C category, V balance, R serial)
DELETE FROM AD_tblFindBar WHERE FindID IN ('II', 'IE', 'IT', 'MO', 'MI', 'ID', 'IMVB', 'IMVD', 'CZMO');
INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow)
SELECT T.TransID, F.DataFind, F.DataField, F.DataType, F.DataCaption, F.DataFunc, '', F.iRow
FROM (SELECT 'II' AS TransID UNION ALL SELECT 'IE' UNION ALL SELECT 'IT' UNION ALL SELECT 'MO' UNION ALL SELECT 'MI'
      UNION ALL SELECT 'ID') T
CROSS JOIN (SELECT 'G.PeriodID' AS DataFind, 'PeriodID' AS DataField, 4 AS DataType, 'Kỳ (yyyy/MM)' AS DataCaption,
                   'Like' AS DataFunc, 1 AS iRow
            UNION ALL SELECT 'G.EntryID', 'EntryID', 4, 'Số phiếu', 'Like', 2
            UNION ALL SELECT 'G.EntryDate', 'EntryDate', 3, 'Ngày', '=', 3
            UNION ALL SELECT 'G.iClosed', 'iClosed', 1, 'Tình trạng (0 mở, 2 đóng)', '=', 4
            UNION ALL SELECT 'G.ObjectID', 'ObjectID', 4, 'Đối tượng', 'Like', 5
            UNION ALL SELECT 'G.DebtorID', 'DebtorID', 4, 'Người nợ', 'Like', 6
            UNION ALL SELECT 'G.Memo1', 'Memo1', 4, 'Diễn giải', 'Like', 7
            UNION ALL SELECT 'G.CreatorID', 'CreatorID', 4, 'Người lập', 'Like', 8) F;
INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow) VALUES
  ('IMVB', 'V.ItemID',   'ItemID',   4, 'Mã hàng',   'Like', '', 1),
  ('IMVB', 'I.ItemName', 'ItemName', 4, 'Tên hàng',  'Like', '', 2),
  ('IMVB', 'V.SeriNo',   'SeriNo',   4, 'Số serial', 'Like', '', 3),
  ('IMVB', 'C.KindID',   'KindID',   4, 'Loại hàng', 'Like', '', 4),
  ('IMVD', 'V.ItemID',   'ItemID',   4, 'Mã hàng',   'Like', '', 1),
  ('IMVD', 'I.ItemName', 'ItemName', 4, 'Tên hàng',  'Like', '', 2),
  ('IMVD', 'V.SeriNo',   'SeriNo',   4, 'Số serial', 'Like', '', 3),
  ('CZMO', 'G.EntryID',  'EntryID',  4, 'Số phiếu',  'Like', '', 1),
  ('CZMO', 'G.EntryDate','EntryDate',3, 'Ngày',      '>=',   '', 2),
  ('CZMO', 'G.Memo1',    'Memo1',    4, 'Diễn giải', 'Like', '', 3);
INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow)
SELECT T.FindID, T.DataFind, T.DataField, 4, T.DataCaption, 'Like', '', T.iRow
FROM (SELECT 'CZCLS' AS FindID, 'S.StoreID' AS DataFind, 'StoreID' AS DataField, 'Mã kho' AS DataCaption, 1 AS iRow
      UNION ALL SELECT 'CZCLS', 'S.StoreName', 'StoreName', 'Tên kho', 2
      UNION ALL SELECT 'CZCLC', 'C.ItemCateID', 'ItemCateID', 'Mã nhóm', 1
      UNION ALL SELECT 'CZCLC', 'C.ItemCateName', 'ItemCateName', 'Tên nhóm', 2
      UNION ALL SELECT 'CZCLI', 'I.ItemID', 'ItemID', 'Mã hàng', 1
      UNION ALL SELECT 'CZCLI', 'I.ItemName', 'ItemName', 'Tên hàng', 2) T
WHERE NOT EXISTS (SELECT 1 FROM AD_tblFindBar F WHERE F.FindID = T.FindID);

-- print-list sources: vouchers to copy lines from or to take in (MO), stores, categories, items
REPLACE INTO CZ_tblPrintSource (FilterID, SqlText, OrderBy) VALUES
  ('MO', 'SELECT G.EntryID AS PrintID, G.Memo1 AS PrintName, G.EntryDate, G.TransID FROM (SELECT E.EntryID, E.EntryDate, E.TransID, E.BranchID, E.iClosed, M.Memo1 FROM AD_tblEntry E JOIN IM_tblItem M ON M.MRowID = E.MRowID) G', 'EntryDate DESC, PrintID');
INSERT IGNORE INTO CZ_tblPrintSource (FilterID, SqlText, OrderBy) VALUES
  ('CLS', 'SELECT S.StoreID AS PrintID, S.StoreName AS PrintName FROM CL_tblStoreList S', 'PrintID'),
  ('CLC', 'SELECT C.ItemCateID AS PrintID, C.ItemCateName AS PrintName FROM CL_tblItemCate C', 'PrintID'),
  ('CLI', 'SELECT I.ItemID AS PrintID, I.ItemName AS PrintName FROM CL_tblItemList I', 'PrintID');
