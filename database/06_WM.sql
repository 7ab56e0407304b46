-- Normevel customer database, part 06: WM (warranty and repair) tables, views, procedures, grid layouts, find bars.
-- MariaDB SQL, loaded by stubs/SqlServer/start.sh as `mariadb normevel < file` on every start: re-runnable.
-- Reads the catalogs of 03_CL.sql (CL_tblItemList I, CL_tblItemCate C, CL_tblItemGrp, CL_tblItemSeri, CL_tblStoreList S,
-- CL_tblObjectList O, CL_tblErrorList, CL_tblReasonList, CL_tblServFee) and the IM vouchers of 05_IM.sql.
-- A ticket is one received device line (WM_tblWarranty, key WRowID); it carries its repair (WW), retest (WC) and
-- return (WT) state and its current store/holder (StoreID/OwnerID, moved by the IM vouchers WM and WS, recomputed by
-- WM_spWarranty_Set). Lines of a new document are staged by SessionID (the *Tmp tables) before their header is saved.
-- @iSave is 2 for add, 3 for edit. Report procedures rebuild `z<OutputName>_WM_tmp<Name>` and return it when
-- p_IsReturn; p_iFilter is 1 all, 2 warranty (KindID 1BH), 3 repair (the other kinds).

-- ---------------------------------------------------------------------------------------------------------------
-- Tables
-- ---------------------------------------------------------------------------------------------------------------
-- Key counters outlive a reload of this file (the keys are also in AD_tblEntry, IM_tblItemDetail, CL_tblItemSeri).
CREATE TABLE IF NOT EXISTS WM_tblCounter (
  Prefix VARCHAR(5) NOT NULL PRIMARY KEY,
  LastNo BIGINT NOT NULL DEFAULT 0
);

-- Receipt header (WR).
DROP TABLE IF EXISTS WM_tblReceipt;
CREATE TABLE WM_tblReceipt (
  MRowID      VARCHAR(15)  NOT NULL PRIMARY KEY,
  TransID     VARCHAR(5)   NOT NULL DEFAULT 'WR',
  EntryID     VARCHAR(30)  NOT NULL,
  EntryDate   DATETIME(3)  NOT NULL,
  DueDate     DATETIME(3)  NULL,
  ObjectID    VARCHAR(30)  NOT NULL DEFAULT '',
  BranchID    VARCHAR(5)   NOT NULL DEFAULT '',
  StoreID     VARCHAR(10)  NOT NULL DEFAULT '',
  OwnerID     VARCHAR(20)  NOT NULL DEFAULT '',
  KindID      VARCHAR(5)   NOT NULL DEFAULT '',
  Contact     VARCHAR(150) NOT NULL DEFAULT '',
  Mobile      VARCHAR(100) NOT NULL DEFAULT '',
  Addr        VARCHAR(250) NOT NULL DEFAULT '',
  Memo1       VARCHAR(250) NOT NULL DEFAULT '',
  Memo2       VARCHAR(250) NOT NULL DEFAULT '',
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL,
  KEY IX_Receipt_Mobile (Mobile)
);

-- Tickets: receipt line + repair + retest + return state + current store/holder.
DROP TABLE IF EXISTS WM_tblWarranty;
CREATE TABLE WM_tblWarranty (
  WRowID       VARCHAR(15)  NOT NULL PRIMARY KEY,
  MRowID       VARCHAR(15)  NOT NULL,
  ItemID       VARCHAR(25)  NOT NULL DEFAULT '',
  SeriID       VARCHAR(20)  NOT NULL DEFAULT '',
  SeriNo       VARCHAR(30)  NOT NULL DEFAULT '',
  SoldDate     DATETIME(3)  NULL,
  TagsDate     DATETIME(3)  NULL,
  ItemQty      DECIMAL(18,4) NOT NULL DEFAULT 1,
  ServiceAmt   DECIMAL(18,4) NOT NULL DEFAULT 0,
  RebateAmt    DECIMAL(18,4) NOT NULL DEFAULT 0,
  Remark       VARCHAR(150) NOT NULL DEFAULT '',
  iRow         INT NOT NULL DEFAULT 0,
  History      TINYINT(1)   NOT NULL DEFAULT 0,      -- the serial came in before
  StoreID      VARCHAR(10)  NOT NULL DEFAULT '',     -- where the unit is now
  OwnerID      VARCHAR(20)  NOT NULL DEFAULT '',
  WWEntryID    VARCHAR(30)  NOT NULL DEFAULT '',     -- repair (WW): number, date, parts store and holder
  WWDate       DATETIME(3)  NULL,
  WWStoreID    VARCHAR(10)  NOT NULL DEFAULT '',
  WWOwnerID    VARCHAR(20)  NOT NULL DEFAULT '',
  WWCreatorID  VARCHAR(20)  NOT NULL DEFAULT '',
  ErrorID      VARCHAR(10)  NOT NULL DEFAULT '',
  ReasonID     VARCHAR(10)  NOT NULL DEFAULT '',
  RepairID     VARCHAR(5)   NOT NULL DEFAULT '0NEW',
  RepairedNote VARCHAR(500) NOT NULL DEFAULT '',
  RepairedDate DATETIME(3)  NULL,
  RepairerID   VARCHAR(20)  NOT NULL DEFAULT '',     -- first repairer
  TestID       VARCHAR(5)   NOT NULL DEFAULT '',
  TesterID     VARCHAR(20)  NOT NULL DEFAULT '',
  TestedDate   DATETIME(3)  NULL,
  TestedNote   VARCHAR(500) NOT NULL DEFAULT '',
  WStatus      VARCHAR(3)   NOT NULL DEFAULT '00',   -- return status (system list WT)
  WTMRowID     VARCHAR(15)  NOT NULL DEFAULT '',
  CreatorID    VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate  DATETIME(3)  NOT NULL,
  KEY IX_Warranty_MRowID (MRowID),
  KEY IX_Warranty_SeriNo (SeriNo)
);

DROP TABLE IF EXISTS WM_tblReceiptTmp;
CREATE TABLE WM_tblReceiptTmp (
  iRowID BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID VARCHAR(25) NOT NULL, WRowID VARCHAR(15) NOT NULL DEFAULT '', ItemID VARCHAR(25) NOT NULL DEFAULT '',
  SeriNo VARCHAR(30) NOT NULL DEFAULT '', SoldDate DATETIME(3) NULL, TagsDate DATETIME(3) NULL,
  ItemQty DECIMAL(18,4) NOT NULL DEFAULT 0, ServiceAmt DECIMAL(18,4) NOT NULL DEFAULT 0,
  RebateAmt DECIMAL(18,4) NOT NULL DEFAULT 0, Remark VARCHAR(150) NOT NULL DEFAULT '', iRow INT NOT NULL DEFAULT 0,
  KEY IX_ReceiptTmp (SessionID)
);

-- Parts and services of a repair (several repairers per ticket).
DROP TABLE IF EXISTS WM_tblWorkDetail;
CREATE TABLE WM_tblWorkDetail (
  RowID     VARCHAR(15)  NOT NULL PRIMARY KEY,
  MRowID    VARCHAR(15)  NOT NULL DEFAULT '',
  WRowID    VARCHAR(15)  NOT NULL,
  ItemID    VARCHAR(25)  NOT NULL DEFAULT '',
  ItemQty   DECIMAL(18,4) NOT NULL DEFAULT 0,
  UnitCost  DECIMAL(18,4) NOT NULL DEFAULT 0,
  ServAmt   DECIMAL(18,4) NOT NULL DEFAULT 0,
  ServFeeID VARCHAR(10)  NOT NULL DEFAULT '',
  LocusRepr VARCHAR(150) NOT NULL DEFAULT '',
  Remark    VARCHAR(150) NOT NULL DEFAULT '',
  UsedDate  DATETIME(3)  NULL,
  StoreID   VARCHAR(10)  NOT NULL DEFAULT '',      -- the parts store and holder the part left
  OwnerID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatorID VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3) NOT NULL,
  KEY IX_WorkDetail (WRowID)
);

DROP TABLE IF EXISTS WM_tblWorkDetailTmp;
CREATE TABLE WM_tblWorkDetailTmp (
  iRowID BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID VARCHAR(25) NOT NULL, RowID VARCHAR(15) NOT NULL DEFAULT '', WRowID VARCHAR(15) NOT NULL DEFAULT '',
  ItemID VARCHAR(25) NOT NULL DEFAULT '', ItemQty DECIMAL(18,4) NOT NULL DEFAULT 0,
  UnitCost DECIMAL(18,4) NOT NULL DEFAULT 0, ServAmt DECIMAL(18,4) NOT NULL DEFAULT 0,
  ServFeeID VARCHAR(10) NOT NULL DEFAULT '', LocusRepr VARCHAR(150) NOT NULL DEFAULT '',
  Remark VARCHAR(150) NOT NULL DEFAULT '', UsedDate DATETIME(3) NULL, CreatorID VARCHAR(20) NOT NULL DEFAULT '',
  KEY IX_WorkDetailTmp (SessionID)
);

-- Return header (WT) and lines.
DROP TABLE IF EXISTS WM_tblReturn;
CREATE TABLE WM_tblReturn (
  MRowID      VARCHAR(15)  NOT NULL PRIMARY KEY,
  TransID     VARCHAR(5)   NOT NULL DEFAULT 'WT',
  EntryID     VARCHAR(30)  NOT NULL,
  EntryDate   DATETIME(3)  NOT NULL,
  WRMRowID    VARCHAR(15)  NOT NULL DEFAULT '',
  ObjectID    VARCHAR(30)  NOT NULL DEFAULT '',
  StoreID     VARCHAR(10)  NOT NULL DEFAULT '',
  OwnerID     VARCHAR(20)  NOT NULL DEFAULT '',
  BranchID    VARCHAR(5)   NOT NULL DEFAULT '',
  Memo1       VARCHAR(250) NOT NULL DEFAULT '',
  Memo2       VARCHAR(250) NOT NULL DEFAULT '',
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS WM_tblReturnItem;
CREATE TABLE WM_tblReturnItem (
  RowID      VARCHAR(15)  NOT NULL PRIMARY KEY,
  MRowID     VARCHAR(15)  NOT NULL,
  WRowID     VARCHAR(15)  NOT NULL,
  WStatus    VARCHAR(3)   NOT NULL DEFAULT '',
  ItemID     VARCHAR(25)  NOT NULL DEFAULT '',     -- the unit handed back (another one for a swap)
  SeriID     VARCHAR(20)  NOT NULL DEFAULT '',
  ItemQty    DECIMAL(18,4) NOT NULL DEFAULT 0,
  ServiceAmt DECIMAL(18,4) NOT NULL DEFAULT 0,
  ReturnAmt  DECIMAL(18,4) NOT NULL DEFAULT 0,
  RebateAmt  DECIMAL(18,4) NOT NULL DEFAULT 0,
  Remark     VARCHAR(150) NOT NULL DEFAULT '',
  iRow       INT NOT NULL DEFAULT 0,
  KEY IX_ReturnItem (MRowID),
  KEY IX_ReturnItem_W (WRowID)
);

DROP TABLE IF EXISTS WM_tblReturnItemTmp;
CREATE TABLE WM_tblReturnItemTmp (
  iRowID BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID VARCHAR(25) NOT NULL, RowID VARCHAR(15) NOT NULL DEFAULT '', WRowID VARCHAR(15) NOT NULL DEFAULT '',
  WStatus VARCHAR(3) NOT NULL DEFAULT '', ItemID VARCHAR(25) NOT NULL DEFAULT '', SeriID VARCHAR(20) NOT NULL DEFAULT '',
  ItemQty DECIMAL(18,4) NOT NULL DEFAULT 0, ServiceAmt DECIMAL(18,4) NOT NULL DEFAULT 0,
  ReturnAmt DECIMAL(18,4) NOT NULL DEFAULT 0, RebateAmt DECIMAL(18,4) NOT NULL DEFAULT 0,
  Remark VARCHAR(150) NOT NULL DEFAULT '', iRow INT NOT NULL DEFAULT 0,
  KEY IX_ReturnItemTmp (SessionID)
);

DROP TABLE IF EXISTS WM_tblWarrantyPic;
CREATE TABLE WM_tblWarrantyPic (
  iRowID  INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  WRowID  VARCHAR(15) NOT NULL,
  ItemPic LONGBLOB NULL,
  KEY IX_WarrantyPic (WRowID)
);

-- Print output of the document prints (one set of rows per workstation OutputName).
DROP TABLE IF EXISTS WM_tblPrint;
CREATE TABLE WM_tblPrint (
  OutputName VARCHAR(50) NOT NULL,
  TransID    VARCHAR(5)  NOT NULL,
  MRowID     VARCHAR(15) NOT NULL,
  WRowID     VARCHAR(15) NOT NULL,
  iRow       INT NOT NULL DEFAULT 0,
  KEY IX_Print (OutputName, TransID)
);

-- ---------------------------------------------------------------------------------------------------------------
-- Views: one row per ticket with every name the screens and reports show (alias W / T / G in the *_Find procedures)
-- ---------------------------------------------------------------------------------------------------------------
CREATE OR REPLACE VIEW WM_vwWarranty AS
SELECT W.WRowID, W.MRowID AS WRMRowID, R.EntryID AS WRID, R.EntryDate AS WRDate, R.DueDate, R.KindID,
  IFNULL(LK.CodeName, '') AS KindName, IFNULL(LK.CodeName, '') AS KindText, R.ObjectID, IFNULL(O.ObjectName, '') AS ObjectName,
  IFNULL(O.ObjCateID, '') AS ObjCateID, R.Contact, R.Mobile, R.Addr, R.Memo1, R.Memo2, R.BranchID,
  R.StoreID AS WRStoreID, R.OwnerID AS WROwnerID, R.CreatorID AS CreatorWR, IFNULL(E.iClosed, 0) AS iClosed,
  W.ItemID, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName, JS_fnBit(I.IsSeri) AS IsSeri,
  IFNULL(I.Model, '') AS Model, IFNULL(I.ItemCateID, '') AS ItemCateID, IFNULL(C.ItemCateName, '') AS ItemCateName,
  IFNULL(C.ItemGrpID, '') AS ItemGrpID, IFNULL(GR.ItemGrpName, '') AS ItemGrpName,
  W.SeriID, W.SeriNo, W.SeriNo AS Serial, W.SoldDate, W.TagsDate, W.ItemQty, W.ServiceAmt, W.RebateAmt,
  W.Remark, W.Remark AS RemarkWR, W.iRow, W.History,
  W.StoreID, W.OwnerID, W.OwnerID AS WOwnerID, IFNULL(S.KindID, '') AS STKindID, IFNULL(S.StoreName, '') AS StoreName,
  W.WWEntryID, W.WWDate, W.WWStoreID, W.WWOwnerID, W.WWCreatorID,
  W.ErrorID, IFNULL(ER.ErrorName, '') AS ErrorName, W.ReasonID, IFNULL(RS.ReasonName, '') AS ReasonName,
  W.RepairID, IFNULL(LR.CodeName, '') AS RepairName, IFNULL(LR.CodeName, '') AS RepairText, W.RepairedNote,
  W.RepairedDate, W.RepairerID, IFNULL((SELECT GROUP_CONCAT(DISTINCT D.CreatorID) FROM WM_tblWorkDetail D
                                         WHERE D.WRowID = W.WRowID), W.RepairerID) AS RepairerList,
  W.TestID, IFNULL(LT.CodeName, '') AS TestName, W.TesterID, W.TestedDate, W.TestedNote,
  W.WStatus, IFNULL(LW.CodeName, '') AS WStatusName, IFNULL(LW.CodeName, '') AS ReturnName,
  IFNULL(LW.CodeName, '') AS ReturnText, W.WTMRowID, IFNULL(T.EntryID, '') AS WTID, T.EntryDate AS WTDate,
  IFNULL(T.CreatorID, '') AS CreatorWT, IFNULL(RI.ItemID, '') AS WTItemID, IFNULL(TI.ItemName, '') AS WTItemName,
  IFNULL(RI.SeriID, '') AS WTSeriID, IFNULL(TS.SeriNo, '') AS WTSeriNo, IFNULL(RI.ItemQty, 0) AS WTItemQty,
  IFNULL(RI.ReturnAmt, 0) AS ReturnAmt, W.CreatorID, W.CreatedDate
FROM WM_tblWarranty W
JOIN WM_tblReceipt R ON R.MRowID = W.MRowID
LEFT JOIN AD_tblEntry E ON E.MRowID = R.MRowID
LEFT JOIN CL_tblObjectList O ON O.ObjectID = R.ObjectID
LEFT JOIN CL_tblItemList I ON I.ItemID = W.ItemID
LEFT JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID
LEFT JOIN CL_tblItemGrp GR ON GR.ItemGrpID = C.ItemGrpID
LEFT JOIN CL_tblStoreList S ON S.StoreID = W.StoreID
LEFT JOIN CL_tblErrorList ER ON ER.ErrorID = W.ErrorID
LEFT JOIN CL_tblReasonList RS ON RS.ReasonID = W.ReasonID
LEFT JOIN AD_tblSysList LK ON LK.FilterID = 'WR' AND LK.CodeID = R.KindID
LEFT JOIN AD_tblSysList LR ON LR.FilterID = 'WWR' AND LR.CodeID = W.RepairID
LEFT JOIN AD_tblSysList LT ON LT.FilterID = 'WWT' AND LT.CodeID = W.TestID
LEFT JOIN AD_tblSysList LW ON LW.FilterID = 'WT' AND LW.CodeID = W.WStatus
LEFT JOIN WM_tblReturn T ON T.MRowID = W.WTMRowID
LEFT JOIN WM_tblReturnItem RI ON RI.MRowID = W.WTMRowID AND RI.WRowID = W.WRowID
LEFT JOIN CL_tblItemList TI ON TI.ItemID = RI.ItemID
LEFT JOIN CL_tblItemSeri TS ON TS.SeriID = RI.SeriID;

-- ---------------------------------------------------------------------------------------------------------------
-- Procedures
-- ---------------------------------------------------------------------------------------------------------------
DROP FUNCTION IF EXISTS WM_fnNewID;
DROP PROCEDURE IF EXISTS WM_spExec;
DROP PROCEDURE IF EXISTS WM_spEntry_Get;
DROP PROCEDURE IF EXISTS WM_spReceipt_Find;
DROP PROCEDURE IF EXISTS WM_spReceipt_Save;
DROP PROCEDURE IF EXISTS WM_spReceipt_Del;
DROP PROCEDURE IF EXISTS WM_spReceipt_Fill;
DROP PROCEDURE IF EXISTS WM_spReceipt_Close;
DROP PROCEDURE IF EXISTS WM_spReceiptItem_Load;
DROP PROCEDURE IF EXISTS WM_spReceiptItem_Save1;
DROP PROCEDURE IF EXISTS WM_spReceiptItem_CLR;
DROP PROCEDURE IF EXISTS WM_spReceiptItem_Imp;
DROP PROCEDURE IF EXISTS WM_spWarranty_Find;
DROP PROCEDURE IF EXISTS WM_spWarranty_Set;
DROP PROCEDURE IF EXISTS WM_spStock_Set;
DROP PROCEDURE IF EXISTS WM_spWarranty_Search;
DROP PROCEDURE IF EXISTS WM_spWarranty_DBA;
DROP PROCEDURE IF EXISTS WM_spWarrantyPic_Get;
DROP PROCEDURE IF EXISTS WM_spWarrantyPic_Save;
DROP PROCEDURE IF EXISTS WM_spWork_Find;
DROP PROCEDURE IF EXISTS WM_spWork_Save;
DROP PROCEDURE IF EXISTS WM_spWork_Del;
DROP PROCEDURE IF EXISTS WM_spWorkDetail_Load;
DROP PROCEDURE IF EXISTS WM_spWorkDetail_Save;
DROP PROCEDURE IF EXISTS WM_spWorkDetail_Del;
DROP PROCEDURE IF EXISTS WM_spRetest_Find;
DROP PROCEDURE IF EXISTS WM_spRetest_Save;
DROP PROCEDURE IF EXISTS WM_spReturn_Find;
DROP PROCEDURE IF EXISTS WM_spReturn_Save;
DROP PROCEDURE IF EXISTS WM_spReturn_Del;
DROP PROCEDURE IF EXISTS WM_spReturnItem_Load;
DROP PROCEDURE IF EXISTS WM_spReturnItem_GWR;
DROP PROCEDURE IF EXISTS WM_spReturnItem_Save;
DROP PROCEDURE IF EXISTS WM_prtReceipt;
DROP PROCEDURE IF EXISTS WM_prtWork;
DROP PROCEDURE IF EXISTS WM_prtRetest;
DROP PROCEDURE IF EXISTS WM_prtReturn;
DROP PROCEDURE IF EXISTS WM_spReport_Out;
DROP FUNCTION IF EXISTS WM_fnIn;
DROP FUNCTION IF EXISTS WM_fnLevel;
DROP PROCEDURE IF EXISTS WM_spReport_Src;
DROP PROCEDURE IF EXISTS WM_spReport_Ret;
DROP PROCEDURE IF EXISTS WM_rptWarranty;
DROP PROCEDURE IF EXISTS WM_rptAccessories;
DROP PROCEDURE IF EXISTS WM_rptReceipt;
DROP PROCEDURE IF EXISTS WM_rptReturnDue;
DROP PROCEDURE IF EXISTS WM_rptReturn;
DROP PROCEDURE IF EXISTS WM_rptSwap;
DROP PROCEDURE IF EXISTS WM_rptRefund;
DROP PROCEDURE IF EXISTS WM_rptServFee;
DROP PROCEDURE IF EXISTS WM_rptGetBack;
DROP PROCEDURE IF EXISTS WM_rptDebtTrial;
DROP PROCEDURE IF EXISTS WM_rptViewPivot;

DELIMITER $$

-- Next key with a two-letter prefix: WR receipt, WL ticket, WW repair, WC retest, WD repair line, WT return, WI return line.
CREATE FUNCTION WM_fnNewID(p_Prefix VARCHAR(5)) RETURNS VARCHAR(15)
MODIFIES SQL DATA
BEGIN
  INSERT INTO WM_tblCounter (Prefix, LastNo) VALUES (p_Prefix, 1) ON DUPLICATE KEY UPDATE LastNo = LastNo + 1;
  RETURN CONCAT(p_Prefix, LPAD((SELECT LastNo FROM WM_tblCounter WHERE Prefix = p_Prefix), 10, '0'));
END$$

-- Runs a built statement (the *_Find procedures: fixed SELECT + the find bar's WHERE).
-- p_N: the statement's placeholders (?), bound to @WM_p1..@WM_p<N>.
CREATE PROCEDURE WM_spExec(IN p_Sql TEXT, IN p_N INT)
BEGIN
  SET @WM_sql = p_Sql;
  PREPARE WM_st FROM @WM_sql;
  CASE p_N WHEN 2 THEN EXECUTE WM_st USING @WM_p1, @WM_p2; WHEN 3 THEN EXECUTE WM_st USING @WM_p1, @WM_p2, @WM_p3;
    ELSE EXECUTE WM_st; END CASE;
  DEALLOCATE PREPARE WM_st;
END$$

-- A document by number; receipts and returns with their customer columns (WM_frmReturn, CD_clsCash.ListGWT), through
-- AD_spEntry_Get.
CREATE PROCEDURE WM_spEntry_Get(IN p_EntryID VARCHAR(30), IN p_TransID VARCHAR(5))
BEGIN
  IF IFNULL(p_TransID, '') IN ('WR', 'WT') THEN
    SELECT E.MRowID, E.TransID, E.EntryID, E.EntryDate, E.BranchID, R.KindID, E.ObjectID, IFNULL(O.ObjectName, '') AS ObjectName,
           R.Addr, R.Contact, R.Mobile, IF(p_TransID = 'WT', T.Memo1, R.Memo1) AS Memo1, IF(p_TransID = 'WT', T.Memo2, R.Memo2) AS Memo2,
           E.CreatorID, E.CreatedDate, E.iClosed, E.iLocked
    FROM AD_tblEntry E
    LEFT JOIN WM_tblReturn T ON T.MRowID = E.MRowID
    JOIN WM_tblReceipt R ON R.MRowID = IF(E.TransID = 'WT', T.WRMRowID, E.MRowID)
    LEFT JOIN CL_tblObjectList O ON O.ObjectID = R.ObjectID
    WHERE E.EntryID = TRIM(p_EntryID) AND E.TransID = p_TransID;
  ELSE
    SELECT MRowID, TransID, EntryID, EntryDate, BranchID, ObjectID, CreatorID, CreatedDate, iClosed, iLocked
    FROM AD_tblEntry WHERE EntryID = TRIM(p_EntryID) AND (IFNULL(p_TransID, '') = '' OR TransID = p_TransID);
  END IF;
END$$

-- ---- receipts (WR) ------------------------------------------------------------------------------------------------
CREATE PROCEDURE WM_spReceipt_Find(IN p_UserID VARCHAR(20), IN p_TransID VARCHAR(5), IN p_Where TEXT)
BEGIN
  CALL WM_spExec(CONCAT('SELECT G.* FROM (SELECT R.MRowID, R.TransID, R.EntryID, R.EntryDate, IFNULL(R.DueDate, R.EntryDate) AS DueDate, R.ObjectID, ',
    'IFNULL(O.ObjectName, '''') AS ObjectName, R.BranchID, R.StoreID, R.OwnerID, R.KindID, IFNULL(K.CodeName, '''') AS KindName, ',
    'R.Contact, R.Mobile, R.Addr, R.Memo1, R.Memo2, IFNULL(E.iClosed, 0) AS iClosed, R.CreatorID, R.CreatedDate, ',
    '(SELECT COUNT(*) FROM WM_tblWarranty W WHERE W.MRowID = R.MRowID) AS ItemCount ',
    'FROM WM_tblReceipt R LEFT JOIN AD_tblEntry E ON E.MRowID = R.MRowID ',
    'LEFT JOIN CL_tblObjectList O ON O.ObjectID = R.ObjectID ',
    'LEFT JOIN AD_tblSysList K ON K.FilterID = ''WR'' AND K.CodeID = R.KindID) G ', IFNULL(p_Where, ''),
    ' ORDER BY G.EntryDate DESC, G.EntryID DESC'), 0);
END$$

-- Header and staged lines: new lines become tickets in the receipt store and holder; lines left out of an edit are
-- dropped unless they moved on already.
CREATE PROCEDURE WM_spReceipt_Save(IN p_MRowID VARCHAR(15), IN p_EntryID VARCHAR(30), IN p_EntryDate DATETIME(3),
  IN p_DueDate DATETIME(3), IN p_ObjectID VARCHAR(30), IN p_BranchID VARCHAR(5), IN p_StoreID VARCHAR(10),
  IN p_OwnerID VARCHAR(20), IN p_KindID VARCHAR(5), IN p_Contact VARCHAR(150), IN p_Mobile VARCHAR(100),
  IN p_Addr VARCHAR(250), IN p_Memo1 VARCHAR(250), IN p_Memo2 VARCHAR(250), IN p_CreatorID VARCHAR(20),
  IN p_MenuID VARCHAR(10), IN p_iSave TINYINT, IN p_SessionID VARCHAR(25))
BEGIN
  DECLARE v_MRowID VARCHAR(15) DEFAULT IFNULL(p_MRowID, '');
  IF p_iSave = 2 OR v_MRowID = '' THEN
    SET v_MRowID = WM_fnNewID('WR');
    INSERT INTO WM_tblReceipt (MRowID, EntryID, EntryDate, CreatorID, CreatedDate) VALUES (v_MRowID, p_EntryID, p_EntryDate, p_CreatorID, NOW(3));
  END IF;
  UPDATE WM_tblReceipt SET EntryID = p_EntryID, EntryDate = p_EntryDate, DueDate = p_DueDate, ObjectID = IFNULL(p_ObjectID, ''),
    BranchID = IFNULL(p_BranchID, ''), StoreID = IFNULL(p_StoreID, ''), OwnerID = IFNULL(p_OwnerID, ''), KindID = IFNULL(p_KindID, ''),
    Contact = IFNULL(p_Contact, ''), Mobile = IFNULL(p_Mobile, ''), Addr = IFNULL(p_Addr, ''), Memo1 = IFNULL(p_Memo1, ''),
    Memo2 = IFNULL(p_Memo2, '')
  WHERE MRowID = v_MRowID;
  CALL AD_spEntry_Reg('WR', v_MRowID, p_BranchID, p_EntryID, p_EntryDate, p_ObjectID, p_CreatorID, '', '');

  DELETE FROM WM_tblReceiptTmp WHERE SessionID = p_SessionID AND ItemID = '';
  -- lines left out of the edit go, unless the ticket has moved on
  DELETE W FROM WM_tblWarranty W
  WHERE W.MRowID = v_MRowID AND W.RepairID = '0NEW' AND W.WStatus = '00' AND W.StoreID = IFNULL(p_StoreID, '')
    AND NOT EXISTS (SELECT 1 FROM WM_tblReceiptTmp T WHERE T.SessionID = p_SessionID AND T.WRowID = W.WRowID);
  UPDATE WM_tblWarranty W JOIN WM_tblReceiptTmp T ON T.SessionID = p_SessionID AND T.WRowID = W.WRowID
  SET W.ItemID = T.ItemID, W.SeriNo = T.SeriNo, W.SoldDate = T.SoldDate, W.TagsDate = T.TagsDate, W.ItemQty = T.ItemQty,
      W.ServiceAmt = T.ServiceAmt, W.RebateAmt = T.RebateAmt, W.Remark = T.Remark, W.iRow = T.iRow,
      W.StoreID = IF(W.RepairID = '0NEW' AND W.WStatus = '00', IFNULL(p_StoreID, ''), W.StoreID),
      W.OwnerID = IF(W.RepairID = '0NEW' AND W.WStatus = '00', IFNULL(p_OwnerID, ''), W.OwnerID)
  WHERE W.MRowID = v_MRowID;
  INSERT INTO WM_tblWarranty (WRowID, MRowID, ItemID, SeriNo, SoldDate, TagsDate, ItemQty, ServiceAmt, RebateAmt, Remark, iRow,
    StoreID, OwnerID, CreatorID, CreatedDate)
  SELECT WM_fnNewID('WL'), v_MRowID, T.ItemID, T.SeriNo, T.SoldDate, T.TagsDate, T.ItemQty, T.ServiceAmt, T.RebateAmt, T.Remark,
    T.iRow, IFNULL(p_StoreID, ''), IFNULL(p_OwnerID, ''), p_CreatorID, NOW(3)
  FROM WM_tblReceiptTmp T WHERE T.SessionID = p_SessionID AND (T.WRowID = '' OR NOT EXISTS
    (SELECT 1 FROM WM_tblWarranty X WHERE X.WRowID = T.WRowID))
  ORDER BY T.iRow;
  -- the serial's catalog row (made for a serial not known yet), and whether it came in before
  INSERT INTO CL_tblItemSeri (SeriID, ItemID, SeriNo, SoldDate, ExpDate, CreatorID, CreatedDate)
  SELECT WM_fnNewID('SR'), W.ItemID, W.SeriNo, MAX(W.SoldDate), MAX(W.TagsDate), p_CreatorID, NOW(3) FROM WM_tblWarranty W
  WHERE W.MRowID = v_MRowID AND W.SeriNo <> '' AND W.ItemID <> ''
    AND NOT EXISTS (SELECT 1 FROM CL_tblItemSeri S WHERE S.ItemID = W.ItemID AND S.SeriNo = W.SeriNo)
  GROUP BY W.ItemID, W.SeriNo;
  UPDATE WM_tblWarranty W
  SET W.SeriID = IFNULL((SELECT S.SeriID FROM CL_tblItemSeri S WHERE S.ItemID = W.ItemID AND S.SeriNo = W.SeriNo LIMIT 1), ''),
      W.History = JS_fnBit(W.SeriNo <> '' AND EXISTS (SELECT 1 FROM WM_tblWarranty H WHERE H.SeriNo = W.SeriNo
                                                      AND H.ItemID = W.ItemID AND H.MRowID <> W.MRowID))
  WHERE W.MRowID = v_MRowID;
  DELETE FROM WM_tblReceiptTmp WHERE SessionID = p_SessionID;
  CALL WM_spStock_Set('WR', v_MRowID);
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'WR'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), v_MRowID, p_EntryID, 0, '', 1);
  SELECT v_MRowID AS MRowID, JS_fnBit(1) AS IsReturn;
END$$

CREATE PROCEDURE WM_spReceipt_Del(IN p_MRowID VARCHAR(15), IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(20))
BEGIN
  DELETE P FROM WM_tblWarrantyPic P JOIN WM_tblWarranty W ON W.WRowID = P.WRowID WHERE W.MRowID = p_MRowID;
  DELETE FROM WM_tblWarranty WHERE MRowID = p_MRowID;
  DELETE FROM WM_tblReceipt WHERE MRowID = p_MRowID;
  CALL WM_spStock_Set('WR', p_MRowID);
  CALL AD_spEntry_Unreg(p_MRowID);
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'WR'), p_UserID, 'Delete', p_MRowID, p_MRowID, 0, '', 1);
END$$

-- The last customer seen with this phone.
CREATE PROCEDURE WM_spReceipt_Fill(IN p_Mobile VARCHAR(100))
BEGIN
  SELECT R.ObjectID, R.Contact, R.Addr FROM WM_tblReceipt R WHERE R.Mobile = TRIM(p_Mobile)
  UNION ALL
  SELECT O.ObjectID, O.Contact, O.Addr FROM CL_tblObjectList O WHERE O.Mobile = TRIM(p_Mobile)
  LIMIT 1;
END$$

-- iClosed of a receipt: 2 once every ticket is returned or put into stock, else 0.
CREATE PROCEDURE WM_spReceipt_Close(IN p_MRowID VARCHAR(15))
BEGIN
  UPDATE AD_tblEntry E SET E.iClosed = IF(NOT EXISTS (SELECT 1 FROM WM_tblWarranty W LEFT JOIN CL_tblStoreList S ON S.StoreID = W.StoreID
      WHERE W.MRowID = p_MRowID AND W.WStatus = '00' AND IFNULL(S.KindID, '4TN') IN ('4TN', '5SC', '6KT', '7TH')), 2, 0)
  WHERE E.MRowID = p_MRowID;
END$$

CREATE PROCEDURE WM_spReceiptItem_Load(IN p_MRowID VARCHAR(15), IN p_IsTmp INT)
BEGIN
  SELECT W.WRowID, W.MRowID, W.ItemID, W.SeriID, W.SeriNo, W.SoldDate, W.TagsDate, W.ItemQty, W.ServiceAmt, W.RebateAmt,
         W.Remark, W.iRow, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName, JS_fnBit(I.IsSeri) AS IsSeri,
         W.History, JS_fnBit(W.RepairID <> '0NEW' OR W.WStatus <> '00' OR W.StoreID <> R.StoreID) AS iLocked
  FROM WM_tblWarranty W JOIN WM_tblReceipt R ON R.MRowID = W.MRowID
  LEFT JOIN CL_tblItemList I ON I.ItemID = W.ItemID
  WHERE W.MRowID = p_MRowID ORDER BY W.iRow, W.WRowID;
END$$

CREATE PROCEDURE WM_spReceiptItem_Save1(IN p_SessionID VARCHAR(25), IN p_WRowID VARCHAR(15), IN p_MRowID VARCHAR(15),
  IN p_ItemID VARCHAR(25), IN p_SeriNo VARCHAR(30), IN p_SoldDate DATETIME(3), IN p_TagsDate DATETIME(3),
  IN p_ItemQty DECIMAL(18,4), IN p_ServiceAmt DECIMAL(18,4), IN p_RebateAmt DECIMAL(18,4), IN p_Remark VARCHAR(150),
  IN p_iRow INT, IN p_CreatorID VARCHAR(20))
BEGIN
  INSERT INTO WM_tblReceiptTmp (SessionID, WRowID, ItemID, SeriNo, SoldDate, TagsDate, ItemQty, ServiceAmt, RebateAmt, Remark, iRow)
  VALUES (p_SessionID, IFNULL(p_WRowID, ''), IFNULL(p_ItemID, ''), TRIM(IFNULL(p_SeriNo, '')), p_SoldDate, p_TagsDate,
          IFNULL(p_ItemQty, 0), IFNULL(p_ServiceAmt, 0), IFNULL(p_RebateAmt, 0), IFNULL(p_Remark, ''), IFNULL(p_iRow, 0));
END$$

-- Drops one ticket (line header button CLR), with its repair lines and pictures.
CREATE PROCEDURE WM_spReceiptItem_CLR(IN p_wRowID VARCHAR(15))
BEGIN
  DECLARE v_MRowID VARCHAR(15) DEFAULT (SELECT MRowID FROM WM_tblWarranty WHERE WRowID = p_wRowID);
  DELETE FROM WM_tblWorkDetail WHERE WRowID = p_wRowID;
  CALL WM_spStock_Set('WW', CONCAT('WW', SUBSTRING(p_wRowID, 3)));
  DELETE FROM WM_tblWarrantyPic WHERE WRowID = p_wRowID;
  DELETE FROM WM_tblWarranty WHERE WRowID = p_wRowID;
  CALL WM_spStock_Set('WR', v_MRowID);
END$$

-- ---- tickets: picker, recalculation, search, pictures -----------------------------------------------------------------
-- The tickets at a store and holder (picker of WM_frmMove / WM_frmStored), not returned yet.
CREATE PROCEDURE WM_spWarranty_Find(IN p_UserID VARCHAR(20), IN p_TransID VARCHAR(5), IN p_StoreID VARCHAR(10),
  IN p_OwnerID VARCHAR(20), IN p_IsStore TINYINT, IN p_Where TEXT)
BEGIN
  CALL WM_spWarranty_Set('', 0);
  SET @WM_p1 = IFNULL(p_IsStore, 1), @WM_p2 = IFNULL(p_StoreID, ''), @WM_p3 = IF(IFNULL(p_OwnerID, '') = '', '%', p_OwnerID);
  CALL WM_spExec(CONCAT('SELECT W.* FROM (SELECT * FROM WM_vwWarranty WHERE WStatus = ''00'' AND (? = 0 OR ',
    '(StoreID = ? AND OwnerID LIKE ?))) W ', IFNULL(p_Where, ''), ' ORDER BY W.WRDate, W.WRID, W.iRow'), 3);
END$$

-- Recomputes each open ticket's store and holder: the last WM/WS voucher line that moved it, else its receipt.
CREATE PROCEDURE WM_spWarranty_Set(IN p_SessionID VARCHAR(25), IN p_iSession INT)
BEGIN
  UPDATE WM_tblWarranty W JOIN WM_tblReceipt R ON R.MRowID = W.MRowID
  LEFT JOIN (SELECT D.WRowID, H.StoreID2, H.OwnerID2,
               ROW_NUMBER() OVER (PARTITION BY D.WRowID ORDER BY E.EntryDate DESC, E.CreatedDate DESC) AS N
             FROM IM_tblItemDetail D JOIN IM_tblItem H ON H.MRowID = D.MRowID JOIN AD_tblEntry E ON E.MRowID = D.MRowID
             WHERE E.TransID IN ('WM', 'WS') AND D.WRowID <> '') M ON M.WRowID = W.WRowID AND M.N = 1
  SET W.StoreID = IFNULL(M.StoreID2, R.StoreID), W.OwnerID = IFNULL(M.OwnerID2, R.OwnerID)
  WHERE W.WStatus = '00';
END$$

-- The stock moves of a WM document, kept as an IM voucher under the document's MRowID (IM_vwStock counts them):
-- a receipt brings its units into the receipt store, a repair takes its parts (2LK) out of the parts store, a
-- return takes the units handed back out of the return store.
CREATE PROCEDURE WM_spStock_Set(IN p_TransID VARCHAR(5), IN p_MRowID VARCHAR(15))
BEGIN
  DELETE FROM IM_tblItemDetail WHERE MRowID = p_MRowID;
  DELETE FROM IM_tblItem WHERE MRowID = p_MRowID;
  IF p_TransID = 'WR' THEN
    INSERT INTO IM_tblItem (MRowID, StoreID2, OwnerID2) SELECT MRowID, StoreID, OwnerID FROM WM_tblReceipt WHERE MRowID = p_MRowID;
    INSERT INTO IM_tblItemDetail (RowID, MRowID, ItemID, SeriID, SeriNo, ItemQty, WRowID, iRow, CreatorID)
    SELECT W.WRowID, p_MRowID, W.ItemID, W.SeriID, W.SeriNo, W.ItemQty, W.WRowID, W.iRow, W.CreatorID
    FROM WM_tblWarranty W WHERE W.MRowID = p_MRowID;
  ELSEIF p_TransID = 'WW' THEN
    INSERT INTO IM_tblItem (MRowID, StoreID1, OwnerID1) SELECT p_MRowID, WWStoreID, WWOwnerID FROM WM_tblWarranty
    WHERE WRowID = CONCAT('WL', SUBSTRING(p_MRowID, 3)) AND WWStoreID <> '';
    INSERT INTO IM_tblItemDetail (RowID, MRowID, ItemID, ItemQty, WRowID, CreatorID)
    SELECT D.RowID, p_MRowID, D.ItemID, D.ItemQty, D.WRowID, D.CreatorID
    FROM WM_tblWorkDetail D JOIN CL_tblItemList I ON I.ItemID = D.ItemID JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID
    WHERE D.MRowID = p_MRowID AND C.KindID = '2LK' AND D.StoreID <> '';
  ELSE
    INSERT INTO IM_tblItem (MRowID, StoreID1, OwnerID1) SELECT MRowID, StoreID, OwnerID FROM WM_tblReturn WHERE MRowID = p_MRowID;
    INSERT INTO IM_tblItemDetail (RowID, MRowID, ItemID, SeriID, SeriNo, ItemQty, WRowID, iRow)
    SELECT RI.RowID, p_MRowID, RI.ItemID, RI.SeriID, IFNULL(S.SeriNo, ''), RI.ItemQty, RI.WRowID, RI.iRow
    FROM WM_tblReturnItem RI LEFT JOIN CL_tblItemSeri S ON S.SeriID = RI.SeriID AND RI.SeriID <> ''
    WHERE RI.MRowID = p_MRowID AND RI.ItemQty > 0;
  END IF;
END$$

CREATE PROCEDURE WM_spWarranty_Search(IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(20), IN p_Where TEXT)
BEGIN
  CALL WM_spWarranty_Set('', 0);
  CALL WM_spExec(CONCAT('SELECT W.*, W.SeriNo AS WRSeriNo, W.SeriID AS WRSeriID FROM WM_vwWarranty W ', IFNULL(p_Where, ''),
    ' ORDER BY W.WRDate DESC, W.WRID, W.iRow'), 0);
END$$

-- Dashboard: open tickets the user holds.
CREATE PROCEDURE WM_spWarranty_DBA(IN p_UserID VARCHAR(20))
BEGIN
  SELECT WRID AS EntryID, WRDate AS EntryDate, SeriNo, SeriID, Serial, ItemID, ItemName, ObjectName
  FROM WM_vwWarranty WHERE WStatus = '00' AND OwnerID = p_UserID ORDER BY WRDate DESC;
END$$

CREATE PROCEDURE WM_spWarrantyPic_Get(IN p_WRowID VARCHAR(15))
BEGIN
  SELECT iRowID, ItemPic FROM WM_tblWarrantyPic WHERE WRowID = p_WRowID ORDER BY iRowID;
END$$

CREATE PROCEDURE WM_spWarrantyPic_Save(IN p_iRowID INT, IN p_WRowID VARCHAR(15), IN p_ItemPic LONGBLOB, IN p_IsDel INT)
BEGIN
  IF IFNULL(p_IsDel, 0) <> 0 THEN
    DELETE FROM WM_tblWarrantyPic WHERE iRowID = p_iRowID;
  ELSE
    INSERT INTO WM_tblWarrantyPic (WRowID, ItemPic) VALUES (p_WRowID, p_ItemPic);
  END IF;
END$$

-- ---- repair (WW) and retest (WC) ------------------------------------------------------------------------------------
-- One row per ticket held in a repair (5SC) store (p_IsStore: in p_StoreID when given); MRowID is the ticket's stable
-- repair key. StoreID/OwnerID here are the parts store and holder of the repair.
CREATE PROCEDURE WM_spWork_Find(IN p_UserID VARCHAR(20), IN p_TransID VARCHAR(5), IN p_StoreID VARCHAR(10),
  IN p_IsStore TINYINT, IN p_Where TEXT)
BEGIN
  CALL WM_spWarranty_Set('', 0);
  SET @WM_p1 = IFNULL(p_IsStore, 0), @WM_p2 = IF(IFNULL(p_StoreID, '') = '', '%', p_StoreID);
  CALL WM_spExec(CONCAT('SELECT T.* FROM (SELECT CONCAT(''WW'', SUBSTRING(WRowID, 3)) AS MRowID, WRowID, WWEntryID AS EntryID, ',
    'IFNULL(WWDate, CURDATE()) AS EntryDate, WRID, WRDate, IFNULL(DueDate, WRDate) AS DueDate, ObjectID, ObjectName, Contact, Mobile, BranchID, KindID, KindName, ItemID, ',
    'ItemName, UMName, SeriNo, SeriID, ErrorID, ErrorName, RepairID, RepairName, TestID, TestName, ReasonID, ReasonName, ',
    'RepairedNote, RepairedDate, WWStoreID AS StoreID, WWOwnerID AS OwnerID, WWCreatorID AS CreatorID, STKindID, ',
    'StoreID AS WStoreID, WOwnerID, iClosed, Remark, Memo1 ',
    'FROM WM_vwWarranty WHERE WStatus = ''00'' AND (? = 0 OR (STKindID = ''5SC'' AND StoreID LIKE ?))) T ',
    IFNULL(p_Where, ''), ' ORDER BY T.DueDate, T.WRID'), 2);
END$$

CREATE PROCEDURE WM_spWork_Save(IN p_MRowID VARCHAR(15), IN p_EntryID VARCHAR(30), IN p_EntryDate DATETIME(3),
  IN p_WRowID VARCHAR(15), IN p_StoreID VARCHAR(10), IN p_OwnerID VARCHAR(20), IN p_ErrorID VARCHAR(10),
  IN p_ReasonID VARCHAR(10), IN p_RepairID VARCHAR(5), IN p_RepairedNote VARCHAR(500), IN p_CreatorID VARCHAR(20),
  IN p_MenuID VARCHAR(10), IN p_SessionID VARCHAR(25))
BEGIN
  DECLARE v_MRowID VARCHAR(15) DEFAULT CONCAT('WW', SUBSTRING(p_WRowID, 3));
  DECLARE v_BranchID VARCHAR(5) DEFAULT (SELECT R.BranchID FROM WM_tblReceipt R JOIN WM_tblWarranty W ON W.MRowID = R.MRowID
                                         WHERE W.WRowID = p_WRowID);
  UPDATE WM_tblWarranty SET WWEntryID = IFNULL(p_EntryID, ''), WWDate = IFNULL(p_EntryDate, NOW(3)),
    WWStoreID = IFNULL(p_StoreID, ''), WWOwnerID = IFNULL(p_OwnerID, ''), ErrorID = IFNULL(p_ErrorID, ''),
    ReasonID = IFNULL(p_ReasonID, ''), RepairID = IFNULL(p_RepairID, '0NEW'), RepairedNote = IFNULL(p_RepairedNote, ''),
    RepairedDate = IF(IFNULL(p_RepairID, '0NEW') = '0NEW', NULL, NOW(3)),
    WWCreatorID = IF(WWCreatorID = '', p_CreatorID, WWCreatorID), RepairerID = IF(RepairerID = '', p_CreatorID, RepairerID)
  WHERE WRowID = p_WRowID;
  CALL AD_spEntry_Reg('WW', v_MRowID, v_BranchID, p_EntryID, IFNULL(p_EntryDate, NOW(3)), '', p_CreatorID, 'WR',
                      (SELECT MRowID FROM WM_tblWarranty WHERE WRowID = p_WRowID));
  -- the repairer's lines: staged ones kept, his others dropped
  DELETE FROM WM_tblWorkDetailTmp WHERE SessionID = p_SessionID AND ItemID = '' AND ServAmt = 0;
  DELETE D FROM WM_tblWorkDetail D
  WHERE D.WRowID = p_WRowID AND D.CreatorID = p_CreatorID
    AND NOT EXISTS (SELECT 1 FROM WM_tblWorkDetailTmp T WHERE T.SessionID = p_SessionID AND T.RowID = D.RowID);
  UPDATE WM_tblWorkDetail D JOIN WM_tblWorkDetailTmp T ON T.SessionID = p_SessionID AND T.RowID = D.RowID
  SET D.ItemID = T.ItemID, D.ItemQty = T.ItemQty, D.UnitCost = T.UnitCost, D.ServAmt = T.ServAmt, D.ServFeeID = T.ServFeeID,
      D.LocusRepr = T.LocusRepr, D.Remark = T.Remark, D.UsedDate = T.UsedDate, D.StoreID = IFNULL(p_StoreID, ''),
      D.OwnerID = IFNULL(p_OwnerID, '');
  INSERT INTO WM_tblWorkDetail (RowID, MRowID, WRowID, ItemID, ItemQty, UnitCost, ServAmt, ServFeeID, LocusRepr, Remark, UsedDate,
    StoreID, OwnerID, CreatorID, CreatedDate)
  SELECT WM_fnNewID('WD'), v_MRowID, p_WRowID, T.ItemID, T.ItemQty, T.UnitCost, T.ServAmt, T.ServFeeID, T.LocusRepr, T.Remark,
    T.UsedDate, IFNULL(p_StoreID, ''), IFNULL(p_OwnerID, ''), IF(T.CreatorID = '', p_CreatorID, T.CreatorID), NOW(3)
  FROM WM_tblWorkDetailTmp T
  WHERE T.SessionID = p_SessionID AND NOT EXISTS (SELECT 1 FROM WM_tblWorkDetail X WHERE X.RowID = T.RowID);
  DELETE FROM WM_tblWorkDetailTmp WHERE SessionID = p_SessionID;
  DELETE FROM IM_tblItemTmp WHERE SessionID = p_SessionID;
  CALL WM_spStock_Set('WW', v_MRowID);
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'WW'), p_CreatorID, 'Edit', p_WRowID, p_EntryID, 0, p_RepairID, 1);
END$$

-- Clears the repair of a ticket (its result, fault, reason and parts).
CREATE PROCEDURE WM_spWork_Del(IN p_MRowID VARCHAR(15), IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(20))
BEGIN
  DECLARE v_WRowID VARCHAR(15) DEFAULT CONCAT('WL', SUBSTRING(p_MRowID, 3));
  DELETE FROM WM_tblWorkDetail WHERE WRowID = v_WRowID;
  UPDATE WM_tblWarranty SET WWEntryID = '', WWDate = NULL, WWStoreID = '', WWOwnerID = '', WWCreatorID = '', ErrorID = '',
    ReasonID = '', RepairID = '0NEW', RepairedNote = '', RepairedDate = NULL, RepairerID = ''
  WHERE WRowID = v_WRowID;
  CALL WM_spStock_Set('WW', p_MRowID);
  CALL AD_spEntry_Unreg(p_MRowID);
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'WW'), p_UserID, 'Delete', v_WRowID, p_MRowID, 0, '', 1);
END$$

CREATE PROCEDURE WM_spWorkDetail_Load(IN p_WRowID VARCHAR(15), IN p_CreatorID VARCHAR(20))
BEGIN
  SELECT D.RowID, D.MRowID, D.WRowID, D.ItemID, IFNULL(I.ItemName, IFNULL(F.ServFeeName, '')) AS ItemName,
         IFNULL(I.UMName, '') AS UMName, D.ItemQty, D.UnitCost, D.ServAmt, D.ServFeeID, IFNULL(F.ServFeeName, '') AS ServFeeName,
         D.LocusRepr, D.Remark, D.UsedDate, JS_fnByte(0) AS iLocked, D.CreatorID
  FROM WM_tblWorkDetail D
  LEFT JOIN CL_tblItemList I ON I.ItemID = D.ItemID
  LEFT JOIN CL_tblServFee F ON F.ServFeeID = D.ServFeeID
  WHERE D.WRowID = p_WRowID ORDER BY D.CreatedDate, D.RowID;
END$$

CREATE PROCEDURE WM_spWorkDetail_Save(IN p_SessionID VARCHAR(25), IN p_RowID VARCHAR(15), IN p_MRowID VARCHAR(15),
  IN p_WRowID VARCHAR(15), IN p_ItemID VARCHAR(25), IN p_ItemQty DECIMAL(18,4), IN p_UnitCost DECIMAL(18,4),
  IN p_ServAmt DECIMAL(18,4), IN p_ServFeeID VARCHAR(10), IN p_LocusRepr VARCHAR(150), IN p_Remark VARCHAR(150),
  IN p_UsedDate DATETIME(3), IN p_CreatorID VARCHAR(20))
BEGIN
  INSERT INTO WM_tblWorkDetailTmp (SessionID, RowID, WRowID, ItemID, ItemQty, UnitCost, ServAmt, ServFeeID, LocusRepr, Remark,
    UsedDate, CreatorID)
  VALUES (p_SessionID, IFNULL(p_RowID, ''), IFNULL(p_WRowID, ''), IFNULL(p_ItemID, ''), IFNULL(p_ItemQty, 0),
    IFNULL(p_UnitCost, 0), IFNULL(p_ServAmt, 0), IFNULL(p_ServFeeID, ''), IFNULL(p_LocusRepr, ''), IFNULL(p_Remark, ''),
    p_UsedDate, IFNULL(p_CreatorID, ''));
  -- parts (2LK) also go to the IM staging, where IM_spViewBalInst_Get checks them against the parts store
  INSERT INTO IM_tblItemTmp (SessionID, RowID, MRowID, ItemID, ItemQty, WRowID, CreatorID)
  SELECT p_SessionID, IFNULL(p_RowID, ''), IFNULL(p_MRowID, ''), I.ItemID, IFNULL(p_ItemQty, 0), IFNULL(p_WRowID, ''),
         IFNULL(p_CreatorID, '')
  FROM CL_tblItemList I JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID WHERE I.ItemID = p_ItemID AND C.KindID = '2LK';
END$$

CREATE PROCEDURE WM_spWorkDetail_Del(IN p_RowID VARCHAR(15), IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(20))
BEGIN
  DECLARE v_MRowID VARCHAR(15) DEFAULT (SELECT MRowID FROM WM_tblWorkDetail WHERE RowID = p_RowID);
  DELETE FROM WM_tblWorkDetail WHERE RowID = p_RowID;
  CALL WM_spStock_Set('WW', v_MRowID);
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'WW'), p_UserID, 'Delete', p_RowID, p_RowID, 0, '', 1);
END$$

-- Tickets held in a test (6KT) store (in p_StoreID when given).
CREATE PROCEDURE WM_spRetest_Find(IN p_UserID VARCHAR(20), IN p_TransID VARCHAR(5), IN p_StoreID VARCHAR(10), IN p_Where TEXT)
BEGIN
  CALL WM_spWarranty_Set('', 0);
  SET @WM_p1 = IF(IFNULL(p_StoreID, '') = '', '%', p_StoreID), @WM_p2 = '6KT';
  CALL WM_spExec(CONCAT('SELECT T.* FROM (SELECT CONCAT(''WC'', SUBSTRING(WRowID, 3)) AS MRowID, WRowID, WRID, WRDate, IFNULL(DueDate, WRDate) AS DueDate, ',
    'ObjectID, ObjectName, Contact, Mobile, Memo1, Memo2, BranchID, KindID, KindName, ItemID, ItemName, UMName, SeriNo, SeriID, ',
    'ErrorID, ErrorName, RepairID, RepairName, RepairedNote, TestID, TestName, TesterID, TestedNote, IFNULL(TestedDate, CURDATE()) AS TestedDate, ',
    'StoreID AS WStoreID, WOwnerID, STKindID, iClosed, Remark ',
    'FROM WM_vwWarranty WHERE WStatus = ''00'' AND StoreID LIKE ? AND STKindID = ?) T ',
    IFNULL(p_Where, ''), ' ORDER BY T.DueDate, T.WRID'), 2);
END$$

CREATE PROCEDURE WM_spRetest_Save(IN p_WRowID VARCHAR(15), IN p_TestID VARCHAR(5), IN p_TesterID VARCHAR(20),
  IN p_TestedDate DATETIME(3), IN p_TestedNote VARCHAR(500), IN p_MenuID VARCHAR(10))
BEGIN
  UPDATE WM_tblWarranty SET TestID = IFNULL(p_TestID, ''), TesterID = IFNULL(p_TesterID, ''), TestedDate = p_TestedDate,
    TestedNote = IFNULL(p_TestedNote, '')
  WHERE WRowID = p_WRowID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'WC'), p_TesterID, 'Edit', p_WRowID, p_WRowID, 0, p_TestID, 1);
END$$

-- ---- returns (WT) -----------------------------------------------------------------------------------------------------
CREATE PROCEDURE WM_spReturn_Find(IN p_UserID VARCHAR(20), IN p_TransID VARCHAR(5), IN p_Where TEXT)
BEGIN
  CALL WM_spExec(CONCAT('SELECT G.* FROM (SELECT T.MRowID, T.TransID, T.EntryID, T.EntryDate, T.WRMRowID, R.EntryID AS WRID, ',
    'R.EntryDate AS WRDate, R.ObjectID, IFNULL(O.ObjectName, '''') AS ObjectName, T.BranchID, R.KindID, T.StoreID, T.OwnerID, ',
    'R.Contact, R.Mobile, R.Addr, T.Memo1, T.Memo2, IFNULL(E.iClosed, 0) AS iClosed, T.CreatorID, T.CreatedDate ',
    'FROM WM_tblReturn T JOIN WM_tblReceipt R ON R.MRowID = T.WRMRowID LEFT JOIN AD_tblEntry E ON E.MRowID = T.MRowID ',
    'LEFT JOIN CL_tblObjectList O ON O.ObjectID = R.ObjectID) G ', IFNULL(p_Where, ''), ' ORDER BY G.EntryDate DESC, G.EntryID DESC'), 0);
END$$

-- Header and staged lines: each line sets its ticket's return status; the receipt closes once all are done.
CREATE PROCEDURE WM_spReturn_Save(IN p_MRowID VARCHAR(15), IN p_WRMRowID VARCHAR(15), IN p_EntryID VARCHAR(30),
  IN p_EntryDate DATETIME(3), IN p_ObjectID VARCHAR(30), IN p_StoreID VARCHAR(10), IN p_OwnerID VARCHAR(20),
  IN p_BranchID VARCHAR(5), IN p_Memo1 VARCHAR(250), IN p_Memo2 VARCHAR(250), IN p_CreatorID VARCHAR(20),
  IN p_MenuID VARCHAR(10), IN p_iSave TINYINT, IN p_SessionID VARCHAR(25))
BEGIN
  DECLARE v_MRowID VARCHAR(15) DEFAULT IFNULL(p_MRowID, '');
  IF p_iSave = 2 OR v_MRowID = '' THEN
    SET v_MRowID = WM_fnNewID('WT');
    INSERT INTO WM_tblReturn (MRowID, EntryID, EntryDate, CreatorID, CreatedDate) VALUES (v_MRowID, p_EntryID, p_EntryDate, p_CreatorID, NOW(3));
  END IF;
  UPDATE WM_tblReturn SET EntryID = p_EntryID, EntryDate = p_EntryDate, WRMRowID = IFNULL(p_WRMRowID, ''),
    ObjectID = IFNULL(p_ObjectID, ''), StoreID = IFNULL(p_StoreID, ''), OwnerID = IFNULL(p_OwnerID, ''),
    BranchID = IFNULL(p_BranchID, ''), Memo1 = IFNULL(p_Memo1, ''), Memo2 = IFNULL(p_Memo2, '')
  WHERE MRowID = v_MRowID;
  CALL AD_spEntry_Reg('WT', v_MRowID, p_BranchID, p_EntryID, p_EntryDate, p_ObjectID, p_CreatorID, 'WR', p_WRMRowID);

  UPDATE WM_tblWarranty W JOIN WM_tblReturnItem RI ON RI.WRowID = W.WRowID AND RI.MRowID = v_MRowID
  SET W.WStatus = '00', W.WTMRowID = ''
  WHERE NOT EXISTS (SELECT 1 FROM WM_tblReturnItemTmp T WHERE T.SessionID = p_SessionID AND T.WRowID = RI.WRowID);
  DELETE RI FROM WM_tblReturnItem RI
  WHERE RI.MRowID = v_MRowID AND NOT EXISTS (SELECT 1 FROM WM_tblReturnItemTmp T WHERE T.SessionID = p_SessionID AND T.WRowID = RI.WRowID);
  UPDATE WM_tblReturnItem RI JOIN WM_tblReturnItemTmp T ON T.SessionID = p_SessionID AND T.WRowID = RI.WRowID
  SET RI.WStatus = T.WStatus, RI.ItemID = T.ItemID, RI.SeriID = T.SeriID, RI.ItemQty = T.ItemQty, RI.ServiceAmt = T.ServiceAmt,
      RI.ReturnAmt = T.ReturnAmt, RI.RebateAmt = T.RebateAmt, RI.Remark = T.Remark, RI.iRow = T.iRow
  WHERE RI.MRowID = v_MRowID;
  INSERT INTO WM_tblReturnItem (RowID, MRowID, WRowID, WStatus, ItemID, SeriID, ItemQty, ServiceAmt, ReturnAmt, RebateAmt, Remark, iRow)
  SELECT WM_fnNewID('WI'), v_MRowID, T.WRowID, T.WStatus, T.ItemID, T.SeriID, T.ItemQty, T.ServiceAmt, T.ReturnAmt, T.RebateAmt,
    T.Remark, T.iRow
  FROM WM_tblReturnItemTmp T
  WHERE T.SessionID = p_SessionID AND NOT EXISTS (SELECT 1 FROM WM_tblReturnItem X WHERE X.MRowID = v_MRowID AND X.WRowID = T.WRowID);
  UPDATE WM_tblWarranty W JOIN WM_tblReturnItem RI ON RI.WRowID = W.WRowID AND RI.MRowID = v_MRowID
  SET W.WStatus = RI.WStatus, W.WTMRowID = v_MRowID;
  DELETE FROM WM_tblReturnItemTmp WHERE SessionID = p_SessionID;
  DELETE FROM IM_tblItemTmp WHERE SessionID = p_SessionID;
  CALL WM_spStock_Set('WT', v_MRowID);
  CALL WM_spReceipt_Close(p_WRMRowID);
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'WT'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), v_MRowID, p_EntryID, 0, '', 1);
  SELECT v_MRowID AS MRowID, JS_fnBit(1) AS IsReturn;
END$$

CREATE PROCEDURE WM_spReturn_Del(IN p_MRowID VARCHAR(15), IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(20))
BEGIN
  DECLARE v_WRMRowID VARCHAR(15) DEFAULT (SELECT WRMRowID FROM WM_tblReturn WHERE MRowID = p_MRowID);
  UPDATE WM_tblWarranty SET WStatus = '00', WTMRowID = '' WHERE WTMRowID = p_MRowID;
  DELETE FROM WM_tblReturnItem WHERE MRowID = p_MRowID;
  DELETE FROM WM_tblReturn WHERE MRowID = p_MRowID;
  CALL WM_spStock_Set('WT', p_MRowID);
  CALL AD_spEntry_Unreg(p_MRowID);
  CALL WM_spReceipt_Close(v_WRMRowID);
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'WT'), p_UserID, 'Delete', p_MRowID, p_MRowID, 0, '', 1);
END$$

CREATE PROCEDURE WM_spReturnItem_Load(IN p_MRowID VARCHAR(15), IN p_IsTmp INT)
BEGIN
  SELECT RI.RowID, RI.MRowID, RI.WRowID, RI.WStatus, RI.ItemID, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName,
         JS_fnBit(I.IsSeri) AS IsSeri, RI.SeriID, IFNULL(S.SeriNo, IF(RI.SeriID = W.SeriID, W.SeriNo, '')) AS SeriNo,
         W.SeriID AS SeriIDR, W.SeriNo AS SeriNoR, RI.ItemQty, RI.ServiceAmt, RI.ReturnAmt, RI.RebateAmt, RI.Remark, RI.iRow,
         W.RepairID, IFNULL(L.CodeName, '') AS RepairName, W.StoreID, W.OwnerID, CAST(0 AS DECIMAL(18,4)) AS QtyBal
  FROM WM_tblReturnItem RI JOIN WM_tblWarranty W ON W.WRowID = RI.WRowID
  LEFT JOIN CL_tblItemList I ON I.ItemID = RI.ItemID
  LEFT JOIN CL_tblItemSeri S ON S.SeriID = RI.SeriID AND RI.SeriID <> ''
  LEFT JOIN AD_tblSysList L ON L.FilterID = 'WWR' AND L.CodeID = W.RepairID
  WHERE RI.MRowID = p_MRowID ORDER BY RI.iRow, RI.RowID;
END$$

-- The open tickets of a receipt as return lines: the received unit by default; QtyBal 1 while it is in a warranty store.
CREATE PROCEDURE WM_spReturnItem_GWR(IN p_WRMRowID VARCHAR(15))
BEGIN
  CALL WM_spWarranty_Set('', 0);
  SELECT CAST('' AS CHAR(15)) AS RowID, CAST('' AS CHAR(15)) AS MRowID, W.WRowID, CAST('' AS CHAR(3)) AS WStatus, W.ItemID,
         W.ItemName, W.UMName, W.IsSeri, W.SeriID, W.SeriNo, W.SeriID AS SeriIDR, W.SeriNo AS SeriNoR, W.ItemQty,
         W.ServiceAmt + IFNULL((SELECT SUM(D.ServAmt) FROM WM_tblWorkDetail D WHERE D.WRowID = W.WRowID), 0) AS ServiceAmt,
         CAST(0 AS DECIMAL(18,4)) AS ReturnAmt, W.RebateAmt, W.Remark, W.iRow, W.RepairID, W.RepairName, W.StoreID, W.OwnerID,
         CAST(IF(W.STKindID IN ('4TN', '5SC', '6KT', '7TH'), W.ItemQty, 0) AS DECIMAL(18,4)) AS QtyBal
  FROM WM_vwWarranty W WHERE W.WRMRowID = p_WRMRowID AND W.WStatus = '00' ORDER BY W.iRow, W.WRowID;
END$$

CREATE PROCEDURE WM_spReturnItem_Save(IN p_SessionID VARCHAR(25), IN p_RowID VARCHAR(15), IN p_MRowID VARCHAR(15),
  IN p_WRowID VARCHAR(15), IN p_WStatus VARCHAR(3), IN p_ItemID VARCHAR(25), IN p_SeriID VARCHAR(20), IN p_ItemQty DECIMAL(18,4),
  IN p_ServiceAmt DECIMAL(18,4), IN p_ReturnAmt DECIMAL(18,4), IN p_RebateAmt DECIMAL(18,4), IN p_Remark VARCHAR(150), IN p_iRow INT)
BEGIN
  INSERT INTO WM_tblReturnItemTmp (SessionID, RowID, WRowID, WStatus, ItemID, SeriID, ItemQty, ServiceAmt, ReturnAmt, RebateAmt, Remark, iRow)
  VALUES (p_SessionID, IFNULL(p_RowID, ''), IFNULL(p_WRowID, ''), IFNULL(p_WStatus, ''), IFNULL(p_ItemID, ''), IFNULL(p_SeriID, ''),
    IFNULL(p_ItemQty, 0), IFNULL(p_ServiceAmt, 0), IFNULL(p_ReturnAmt, 0), IFNULL(p_RebateAmt, 0), IFNULL(p_Remark, ''), IFNULL(p_iRow, 0));
  IF IFNULL(p_ItemQty, 0) > 0 THEN   -- the unit handed back, checked by IM_spViewBalInst_Get against the return store
    INSERT INTO IM_tblItemTmp (SessionID, RowID, MRowID, ItemID, SeriID, ItemQty, WRowID, iRow)
    VALUES (p_SessionID, IFNULL(p_RowID, ''), IFNULL(p_MRowID, ''), IFNULL(p_ItemID, ''), IFNULL(p_SeriID, ''), p_ItemQty,
            IFNULL(p_WRowID, ''), IFNULL(p_iRow, 0));
  END IF;
END$$

-- ---- prints: the rows of one document in [z<OutputName>_WM_prt<Name>] -----------------------------------------------
CREATE PROCEDURE WM_prtReceipt(IN p_MRowID VARCHAR(15), IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.*, IFNULL(U.UserName, '') AS CreatorName, IFNULL(S.StoreName, '') AS WRStoreName
  FROM WM_vwWarranty W LEFT JOIN AD_tblUserList U ON U.UserID = W.CreatorWR
  LEFT JOIN CL_tblStoreList S ON S.StoreID = W.WRStoreID
  WHERE W.WRMRowID = p_MRowID ORDER BY W.iRow, W.WRowID;
  CALL WM_spReport_Out(p_OutputName, 'WM_prtReceipt', 0);
END$$

CREATE PROCEDURE WM_prtWork(IN p_WRowID VARCHAR(15), IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.*, IFNULL(D.RowID, '') AS RowID, IFNULL(D.ItemID, '') AS PartID,
         IFNULL(I.ItemName, IFNULL(F.ServFeeName, '')) AS PartName, IFNULL(I.UMName, '') AS PartUM, IFNULL(D.ItemQty, 0) AS PartQty,
         IFNULL(D.UnitCost, 0) AS UnitCost, IFNULL(D.ServAmt, 0) AS ServAmt, IFNULL(D.LocusRepr, '') AS LocusRepr,
         IFNULL(D.CreatorID, '') AS PartCreatorID
  FROM WM_vwWarranty W LEFT JOIN WM_tblWorkDetail D ON D.WRowID = W.WRowID
  LEFT JOIN CL_tblItemList I ON I.ItemID = D.ItemID LEFT JOIN CL_tblServFee F ON F.ServFeeID = D.ServFeeID
  WHERE W.WRowID = p_WRowID ORDER BY D.CreatedDate, D.RowID;
  CALL WM_spReport_Out(p_OutputName, 'WM_prtWork', 0);
END$$

CREATE PROCEDURE WM_prtRetest(IN p_WRowID VARCHAR(15), IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.*, IFNULL(U.UserName, '') AS TesterName FROM WM_vwWarranty W LEFT JOIN AD_tblUserList U ON U.UserID = W.TesterID
  WHERE W.WRowID = p_WRowID;
  CALL WM_spReport_Out(p_OutputName, 'WM_prtRetest', 0);
END$$

CREATE PROCEDURE WM_prtReturn(IN p_MRowID VARCHAR(15), IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.*, T.EntryID, T.EntryDate, RI.WStatus AS LineStatus, RI.ItemQty AS WTQty, RI.ServiceAmt AS WTServiceAmt,
         RI.RebateAmt AS WTRebateAmt, RI.Remark AS WTRemark, RI.iRow AS WTRow, T.Memo1 AS WTMemo1,
         IFNULL(U.UserName, '') AS CreatorName
  FROM WM_tblReturn T JOIN WM_tblReturnItem RI ON RI.MRowID = T.MRowID JOIN WM_vwWarranty W ON W.WRowID = RI.WRowID
  LEFT JOIN AD_tblUserList U ON U.UserID = T.CreatorID
  WHERE T.MRowID = p_MRowID ORDER BY RI.iRow, RI.RowID;
  CALL WM_spReport_Out(p_OutputName, 'WM_prtReturn', 0);
END$$

-- ---- reports WM11-WM31, WM29 ----------------------------------------------------------------------------------------
-- Copies the temporary table WM_tmpOut into [z<OutputName>_<p_Name>] and returns its rows when p_IsReturn.
CREATE PROCEDURE WM_spReport_Out(IN p_OutputName VARCHAR(50), IN p_Name VARCHAR(40), IN p_IsReturn TINYINT)
BEGIN
  SET @WM_tbl = CONCAT('`z', REPLACE(IFNULL(p_OutputName, ''), '`', ''), '_', p_Name, '`');
  CALL WM_spExec(CONCAT('DROP TABLE IF EXISTS ', @WM_tbl), 0);
  CALL WM_spExec(CONCAT('CREATE TABLE ', @WM_tbl, ' AS SELECT * FROM WM_tmpOut'), 0);
  IF IFNULL(p_IsReturn, 0) <> 0 THEN SELECT * FROM WM_tmpOut; END IF;
  DROP TEMPORARY TABLE WM_tmpOut;
END$$

-- A report filter: '<Listed>' reads the picks of the print list, '' or '%' lets everything through, else a LIKE pattern.
CREATE FUNCTION WM_fnIn(p_SessionID VARCHAR(25), p_ListID VARCHAR(20), p_Param VARCHAR(100), p_Value VARCHAR(100))
RETURNS TINYINT(1) READS SQL DATA
  RETURN CASE WHEN IFNULL(p_Param, '') = '<Listed>' THEN CZ_fnListed(p_SessionID, p_ListID, p_Value)
              WHEN IFNULL(p_Param, '') IN ('', '%') THEN 1
              ELSE IFNULL(p_Value, '') LIKE REPLACE(p_Param, '*', '%') END$$

-- The tickets a report reads: branch (ADB), customer group/customer, item category/item, service kind (1 all,
-- 2 warranty 1BH, 3 repair).
CREATE PROCEDURE WM_spReport_Src(IN p_SessionID VARCHAR(25), IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100),
  IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100), IN p_iFilter INT)
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpSrc AS
  SELECT W.* FROM WM_vwWarranty W
  WHERE CZ_fnListed(p_SessionID, 'ADB', W.BranchID) AND WM_fnIn(p_SessionID, 'CLOG', p_ObjCateID, W.ObjCateID)
    AND WM_fnIn(p_SessionID, 'CLO', p_ObjectID, W.ObjectID) AND WM_fnIn(p_SessionID, 'CLC', p_CateID, W.ItemCateID)
    AND WM_fnIn(p_SessionID, 'CLI', p_ItemID, W.ItemID)
    AND (IFNULL(p_iFilter, 1) <= 1 OR (p_iFilter = 2) = (W.KindID = '1BH'));
END$$

CREATE PROCEDURE WM_rptWarranty(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100),
  IN p_iFilter INT, IN p_iRepairer INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Src(p_SessionID, p_ObjCateID, p_ObjectID, p_CateID, p_ItemID, p_iFilter);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.WRID AS EntryID, W.WRDate AS EntryDate, W.*, CASE IFNULL(p_iRepairer, 1) WHEN 2 THEN W.RepairerID
    WHEN 3 THEN IFNULL((SELECT D.CreatorID FROM WM_tblWorkDetail D WHERE D.WRowID = W.WRowID ORDER BY D.CreatedDate DESC LIMIT 1),
                       W.RepairerID) ELSE W.RepairerList END AS RepairerName
  FROM WM_tmpSrc W WHERE DATE(W.WRDate) BETWEEN DATE(p_Date1) AND DATE(p_Date2) ORDER BY W.WRDate, W.WRID, W.iRow;
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpWarranty', p_IsReturn);
END$$

CREATE PROCEDURE WM_rptAccessories(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_CreatorID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100), IN p_iFilter INT, IN p_IsReturn TINYINT,
  IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Src(p_SessionID, '', '', '', '', p_iFilter);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.WRID AS EntryID, W.WRDate AS EntryDate, W.WRowID, W.ItemID AS WItemID, W.Model AS WModel, W.ItemName AS WItemName,
         W.SeriNo AS WSerial, W.SeriNo AS Serial, W.SeriID, D.ItemID, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName,
         D.ItemQty, D.UnitCost, D.ServAmt, D.UsedDate, D.CreatorID, W.ErrorName, W.RepairName, W.RepairedDate, W.RepairedNote,
         W.TestName, W.TesterID, W.TestedDate, W.TestedNote, W.WStatusName, W.KindName, W.ObjectName, W.Contact, W.Mobile
  FROM WM_tblWorkDetail D JOIN WM_tmpSrc W ON W.WRowID = D.WRowID
  JOIN CL_tblItemList I ON I.ItemID = D.ItemID JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID AND C.KindID = '2LK'
  WHERE DATE(IFNULL(D.UsedDate, D.CreatedDate)) BETWEEN DATE(p_Date1) AND DATE(p_Date2)
    AND WM_fnIn(p_SessionID, 'ADU', p_CreatorID, D.CreatorID) AND WM_fnIn(p_SessionID, 'CLC', p_CateID, I.ItemCateID)
    AND WM_fnIn(p_SessionID, 'CLI', p_ItemID, D.ItemID)
  ORDER BY D.UsedDate, W.WRID;
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpAccessories', p_IsReturn);
END$$

CREATE PROCEDURE WM_rptReceipt(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100),
  IN p_CreatorID VARCHAR(100), IN p_iFilter INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Src(p_SessionID, p_ObjCateID, p_ObjectID, p_CateID, p_ItemID, p_iFilter);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.WRID AS EntryID, W.WRDate AS EntryDate, W.*, W.TagsDate AS ExpDate, CAST('' AS CHAR(250)) AS SoldCustName,
         JS_fnBit(W.WTDate IS NOT NULL AND DATE(W.WTDate) <= DATE(W.DueDate)) AS IsInDay
  FROM WM_tmpSrc W
  WHERE DATE(W.WRDate) BETWEEN DATE(p_Date1) AND DATE(p_Date2) AND WM_fnIn(p_SessionID, 'ADU', p_CreatorID, W.CreatorWR)
  ORDER BY W.WRDate, W.WRID, W.iRow;
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpReceipt', p_IsReturn);
END$$

CREATE PROCEDURE WM_rptReturnDue(IN p_SessionID VARCHAR(25), IN p_Date2 DATETIME(3), IN p_ObjCateID VARCHAR(100),
  IN p_ObjectID VARCHAR(100), IN p_CreatorID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100),
  IN p_iFilter INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spWarranty_Set('', 0);
  CALL WM_spReport_Src(p_SessionID, p_ObjCateID, p_ObjectID, p_CateID, p_ItemID, p_iFilter);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.WRID AS EntryID, W.WRDate AS EntryDate, W.*, DATEDIFF(p_Date2, W.DueDate) AS DaysLate
  FROM WM_tmpSrc W
  WHERE W.WStatus = '00' AND W.STKindID IN ('4TN', '5SC', '6KT', '7TH') AND DATE(W.DueDate) <= DATE(p_Date2)
    AND WM_fnIn(p_SessionID, 'ADU', p_CreatorID, W.CreatorWR)
  ORDER BY W.DueDate, W.WRID, W.iRow;
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpReturnDue', p_IsReturn);
END$$

-- Returned tickets of the period (p_WStatus '' all, else one return status), one row per return line.
CREATE PROCEDURE WM_spReport_Ret(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CreatorID VARCHAR(100), IN p_CateID VARCHAR(100),
  IN p_ItemID VARCHAR(100), IN p_iFilter INT, IN p_WStatus VARCHAR(3))
BEGIN
  CALL WM_spReport_Src(p_SessionID, p_ObjCateID, p_ObjectID, p_CateID, p_ItemID, p_iFilter);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.WTID AS EntryID, W.WTDate AS EntryDate, T.MRowID, W.WRID, W.WRDate, W.WRowID, W.ItemID, W.ItemName, W.UMName,
         W.SeriNo AS Serial, W.SeriID, W.ItemID AS WR_ItemID, W.ItemName AS WR_ItemName, W.SeriNo AS WR_Serial,
         W.WTItemID AS WT_ItemID, W.WTItemName AS WT_ItemName, W.WTSeriNo AS WT_Serial, W.WTSeriID AS WT_SeriID,
         RI.ItemQty, RI.ServiceAmt, RI.ReturnAmt, RI.RebateAmt, W.RepairID, W.RepairName, W.WStatus, W.ReturnName,
         W.WStatusName AS WTstatusName, RI.Remark, T.Memo1, W.ObjectID, W.ObjectName, W.Contact, W.Mobile, W.KindName,
         T.CreatorID
  FROM WM_tblReturnItem RI JOIN WM_tblReturn T ON T.MRowID = RI.MRowID JOIN WM_tmpSrc W ON W.WRowID = RI.WRowID
  WHERE DATE(T.EntryDate) BETWEEN DATE(p_Date1) AND DATE(p_Date2) AND (p_WStatus = '' OR RI.WStatus = p_WStatus)
    AND WM_fnIn(p_SessionID, 'ADU', p_CreatorID, T.CreatorID)
  ORDER BY T.EntryDate, T.EntryID, RI.iRow;
END$$

CREATE PROCEDURE WM_rptReturn(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CreatorID VARCHAR(100), IN p_CateID VARCHAR(100),
  IN p_ItemID VARCHAR(100), IN p_iFilter INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Ret(p_SessionID, p_Date1, p_Date2, p_ObjCateID, p_ObjectID, p_CreatorID, p_CateID, p_ItemID, p_iFilter, '');
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpReturn', p_IsReturn);
END$$

CREATE PROCEDURE WM_rptSwap(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CreatorID VARCHAR(100), IN p_CateID VARCHAR(100),
  IN p_ItemID VARCHAR(100), IN p_iFilter INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Ret(p_SessionID, p_Date1, p_Date2, p_ObjCateID, p_ObjectID, p_CreatorID, p_CateID, p_ItemID, p_iFilter, '2D');
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpSwap', p_IsReturn);
END$$

CREATE PROCEDURE WM_rptRefund(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CreatorID VARCHAR(100), IN p_CateID VARCHAR(100),
  IN p_ItemID VARCHAR(100), IN p_iFilter INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Ret(p_SessionID, p_Date1, p_Date2, p_ObjCateID, p_ObjectID, p_CreatorID, p_CateID, p_ItemID, p_iFilter, '3H');
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpRefund', p_IsReturn);
END$$

-- Service fees of the repairs done in the period; EntryID is the return that billed them, if any.
CREATE PROCEDURE WM_rptServFee(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CreatorID VARCHAR(100), IN p_CateID VARCHAR(100),
  IN p_ItemID VARCHAR(100), IN p_iFilter INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Src(p_SessionID, p_ObjCateID, p_ObjectID, p_CateID, p_ItemID, p_iFilter);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.WTID AS EntryID, W.WTDate AS EntryDate, W.WRID, W.WRDate, W.ItemID, W.ItemName, W.SeriNo AS Serial, W.SeriID,
         D.ServFeeID, IFNULL(F.ServFeeName, '') AS ServFeeName, D.ServAmt, D.UsedDate, W.RepairName, W.ReturnName, D.Remark,
         W.Memo1, W.ObjectID, W.ObjectName, W.Contact, W.Mobile, W.KindName, D.CreatorID
  FROM WM_tblWorkDetail D JOIN WM_tmpSrc W ON W.WRowID = D.WRowID LEFT JOIN CL_tblServFee F ON F.ServFeeID = D.ServFeeID
  WHERE D.ServAmt <> 0 AND DATE(IFNULL(D.UsedDate, D.CreatedDate)) BETWEEN DATE(p_Date1) AND DATE(p_Date2)
    AND WM_fnIn(p_SessionID, 'ADU', p_CreatorID, D.CreatorID)
  ORDER BY D.UsedDate, W.WRID;
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpServFee', p_IsReturn);
END$$

-- Tickets whose unit came back within 30 days of an earlier ticket of the same serial (p_iDate 1: by receipt date,
-- 2: by repair date).
CREATE PROCEDURE WM_rptGetBack(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100),
  IN p_iKind INT, IN p_iDate INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Src(p_SessionID, p_ObjCateID, p_ObjectID, p_CateID, p_ItemID, p_iKind);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT W.WRID AS EntryID, W.WRDate AS EntryDate, W.WRMRowID AS MRowID, W.*, P.WRID AS PrevWRID,
         IFNULL(P.WTDate, P.WRDate) AS PrevDate
  FROM WM_tmpSrc W
  JOIN WM_vwWarranty P ON P.SeriNo = W.SeriNo AND P.ItemID = W.ItemID AND P.WRowID <> W.WRowID AND P.WRDate < W.WRDate
   AND DATEDIFF(W.WRDate, IFNULL(P.WTDate, P.WRDate)) <= 30
  WHERE W.SeriNo <> '' AND DATE(IF(IFNULL(p_iDate, 1) = 2, W.RepairedDate, W.WRDate)) BETWEEN DATE(p_Date1) AND DATE(p_Date2)
  ORDER BY W.WRDate, W.WRID;
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpGetBack', p_IsReturn);
END$$

-- Tickets per customer: A open at Date1, B received in the period, C returned or stocked in the period, D open at Date2.
CREATE PROCEDURE WM_rptDebtTrial(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjCateID VARCHAR(100), IN p_ObjectID VARCHAR(100), IN p_CateID VARCHAR(100), IN p_ItemID VARCHAR(100),
  IN p_iFilter INT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Src(p_SessionID, p_ObjCateID, p_ObjectID, p_CateID, p_ItemID, p_iFilter);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT X.*, X.ItemQtyA + X.ItemQtyB - X.ItemQtyC AS ItemQtyD FROM (
    SELECT W.WRID AS EntryID, W.WRDate AS EntryDate, W.ObjCateID, IFNULL(OC.ObjCateName, '') AS ObjCateName, W.ObjectID,
           W.ObjectName, W.ItemCateID, W.ItemCateName, W.ItemID, W.ItemName, W.SeriNo AS Serial, W.SeriID, W.History, W.TagsDate,
           IF(DATE(W.WRDate) < DATE(p_Date1) AND (IFNULL(W.WTDate, S.WSDate) IS NULL
              OR DATE(IFNULL(W.WTDate, S.WSDate)) >= DATE(p_Date1)), W.ItemQty, 0) AS ItemQtyA,
           IF(DATE(W.WRDate) BETWEEN DATE(p_Date1) AND DATE(p_Date2), W.ItemQty, 0) AS ItemQtyB,
           IF(DATE(IFNULL(W.WTDate, S.WSDate)) BETWEEN DATE(p_Date1) AND DATE(p_Date2), W.ItemQty, 0) AS ItemQtyC
    FROM WM_tmpSrc W LEFT JOIN CL_tblObjectCate OC ON OC.ObjCateID = W.ObjCateID
    LEFT JOIN (SELECT D.WRowID, MAX(E.EntryDate) AS WSDate FROM IM_tblItemDetail D JOIN AD_tblEntry E ON E.MRowID = D.MRowID
               WHERE E.TransID = 'WS' AND D.WRowID <> '' GROUP BY D.WRowID) S ON S.WRowID = W.WRowID
    WHERE DATE(W.WRDate) <= DATE(p_Date2)) X
  WHERE X.ItemQtyA + X.ItemQtyB + X.ItemQtyC <> 0
  ORDER BY X.ObjectID, X.EntryDate, X.EntryID;
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpDebtTrial', p_IsReturn);
END$$

-- The value of a ticket for an analysis level code (names as in the level lists of WM_rptViewPivot).
CREATE FUNCTION WM_fnLevel(p_Code VARCHAR(10), p_WRowID VARCHAR(15), p_IsName TINYINT) RETURNS VARCHAR(250) READS SQL DATA
  RETURN (SELECT CASE p_Code
    WHEN 'CLG' THEN IF(p_IsName, ItemGrpName, ItemGrpID) WHEN 'CLC' THEN IF(p_IsName, ItemCateName, ItemCateID)
    WHEN 'CLI' THEN IF(p_IsName, ItemName, ItemID) WHEN 'CLE' THEN IF(p_IsName, ErrorName, ErrorID)
    WHEN 'WWR' THEN IF(p_IsName, RepairName, RepairID) WHEN 'WWT' THEN IF(p_IsName, TestName, TestID)
    WHEN 'WR' THEN IF(p_IsName, KindName, KindID) WHEN 'WT' THEN IF(p_IsName, WStatusName, WStatus)
    WHEN 'CLOG' THEN ObjCateID WHEN 'CLO' THEN IF(p_IsName, ObjectName, ObjectID) WHEN 'ADU' THEN CreatorWR
    WHEN 'CLR' THEN SeriNo ELSE '' END FROM WM_vwWarranty WHERE WRowID = p_WRowID)$$

-- Tickets received in the period with three analysis levels (Group1..3: the level's value, filtered by lists G1..G3).
CREATE PROCEDURE WM_rptViewPivot(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_Option1ID VARCHAR(10), IN p_Option2ID VARCHAR(10), IN p_Option3ID VARCHAR(10), IN p_Group1ID VARCHAR(100),
  IN p_Group2ID VARCHAR(100), IN p_Group3ID VARCHAR(100), IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL WM_spReport_Src(p_SessionID, '', '', '', '', 1);
  CREATE OR REPLACE TEMPORARY TABLE WM_tmpOut AS
  SELECT X.* FROM (
    SELECT W.WRID AS EntryID, W.WRDate AS EntryDate, W.*, W.CreatorWR AS CreatorUser,
           WM_fnLevel(p_Option1ID, W.WRowID, 0) AS Group1ID, WM_fnLevel(p_Option1ID, W.WRowID, 1) AS Group1Name,
           WM_fnLevel(p_Option2ID, W.WRowID, 0) AS Group2ID, WM_fnLevel(p_Option2ID, W.WRowID, 1) AS Group2Name,
           WM_fnLevel(p_Option3ID, W.WRowID, 0) AS Group3ID, WM_fnLevel(p_Option3ID, W.WRowID, 1) AS Group3Name
    FROM WM_tmpSrc W WHERE DATE(W.WRDate) BETWEEN DATE(p_Date1) AND DATE(p_Date2)) X
  WHERE WM_fnIn(p_SessionID, 'G1', p_Group1ID, X.Group1ID) AND WM_fnIn(p_SessionID, 'G2', p_Group2ID, X.Group2ID)
    AND WM_fnIn(p_SessionID, 'G3', p_Group3ID, X.Group3ID)
  ORDER BY X.Group1ID, X.Group2ID, X.Group3ID, X.EntryDate;
  CALL WM_spReport_Out(p_OutputName, 'WM_tmpWarranty', p_IsReturn);
END$$

DELIMITER ;

-- ---------------------------------------------------------------------------------------------------------------
-- Grid layouts, find bars and grid menus of the WM screens and reports (this file's keys are replaced on each load).
-- WM_zzGrid(GridID, name, read-only, filter row, count column, columns): columns are
-- "Name|Caption|Width|ColType|ColEditor|Format|Flags" separated by ';' (ColType 1 int 2 decimal 3 date 4 text;
-- ColEditor 3 date, 5 check, 6 combo, 7 button; flags H hidden, E editable, S sum, F fixed, G group, M merge).
-- ---------------------------------------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS WM_zzGrid;
DELIMITER $$
CREATE PROCEDURE WM_zzGrid(IN p_GridID VARCHAR(20), IN p_GridName VARCHAR(100), IN p_IsReadOnly TINYINT,
  IN p_IsFilterRow TINYINT, IN p_ColCount VARCHAR(50), IN p_Cols TEXT)
BEGIN
  DECLARE i INT DEFAULT 0;
  DECLARE c TEXT;
  DELETE FROM AD_tblGridDetail WHERE GridID = p_GridID;
  REPLACE INTO AD_tblGrid (GridID, GridName, IsReadOnly, IsCount, ColCount, IsFilterRow, IsGroupPanel, IsShowFooter)
  VALUES (p_GridID, p_GridName, p_IsReadOnly, p_ColCount <> '', p_ColCount, p_IsFilterRow, 0, 1);
  WHILE i < 1 + CHAR_LENGTH(p_Cols) - CHAR_LENGTH(REPLACE(p_Cols, ';', '')) DO
    SET i = i + 1, c = TRIM(SUBSTRING_INDEX(SUBSTRING_INDEX(p_Cols, ';', i), ';', -1));
    SET @f = CONCAT(c, '||||||');
    INSERT INTO AD_tblGridDetail (GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat, ColIndex,
      ColTips, IsSum, IsGroup, IsMerge, IsFixed, IsFixedWidth, IsAllowEdit, IsVisible)
    SELECT p_GridID, N, N, Cap, IF(W = '', 100, W), IF(T = '', 4, T), IF(Ed = '', 0, Ed), Fm, i - 1, Cap,
      LOCATE('S', Fl) > 0, LOCATE('G', Fl) > 0, LOCATE('M', Fl) > 0, LOCATE('F', Fl) > 0, 0, LOCATE('E', Fl) > 0, LOCATE('H', Fl) = 0
    FROM (SELECT SUBSTRING_INDEX(@f, '|', 1) AS N, SUBSTRING_INDEX(SUBSTRING_INDEX(@f, '|', 2), '|', -1) AS Cap,
                 SUBSTRING_INDEX(SUBSTRING_INDEX(@f, '|', 3), '|', -1) AS W, SUBSTRING_INDEX(SUBSTRING_INDEX(@f, '|', 4), '|', -1) AS T,
                 SUBSTRING_INDEX(SUBSTRING_INDEX(@f, '|', 5), '|', -1) AS Ed, SUBSTRING_INDEX(SUBSTRING_INDEX(@f, '|', 6), '|', -1) AS Fm,
                 SUBSTRING_INDEX(SUBSTRING_INDEX(@f, '|', 7), '|', -1) AS Fl) X;
  END WHILE;
END$$
DELIMITER ;

SET @WM_Hdr = 'EntryID|Số phiếu|110|||| F;EntryDate|Ngày|85|3||dd/MM/yyyy|';
-- receipts
CALL WM_zzGrid('WR', 'Phiếu nhận bảo hành', 1, 1, 'EntryID', CONCAT(@WM_Hdr, ';DueDate|Hẹn trả|85|3||dd/MM/yyyy|;KindName|Loại dịch vụ|100;ObjectID|Mã KH|90;ObjectName|Khách hàng|180;Contact|Người liên hệ|130;Mobile|Điện thoại|100;Addr|Địa chỉ|180;Memo1|Ghi chú|150;StoreID|Kho nhận|70;OwnerID|Người nhận|80;CreatorID|Người lập|80;ItemCount|Số máy|60|1||N0|S;MRowID|MRowID|80||||H;KindID|KindID|50||||H;BranchID|BranchID|50||||H;iClosed|iClosed|40|1|||H'));
CALL WM_zzGrid('WRI', 'Hàng nhận bảo hành', 0, 0, 'ItemID', 'ItemID|Mã hàng|110||6||E;ItemName|Tên hàng|220;UMName|ĐVT|50;SeriNo|Số serial|130||||E;SoldDate|Ngày bán|85|3|3|dd/MM/yyyy|E;TagsDate|Hạn bảo hành|85|3|3|dd/MM/yyyy|E;ItemQty|SL|50|2|1|N0|ES;ServiceAmt|Phí dịch vụ|90|2|1|N0|ES;RebateAmt|Tiền chương trình|90|2|1|N0|ES;Remark|Phụ kiện, tình trạng|200||||E;History|Đã nhận trước|60|4|5||;WRowID|WRowID|80||||H;MRowID|MRowID|80||||H;SeriID|SeriID|80||||H;IsSeri|IsSeri|40|4|5||H;iRow|iRow|40|1|||H;iLocked|iLocked|40|1|||H');
-- handover and into stock (IM vouchers WM, WS)
SET @WM_IMH = CONCAT(@WM_Hdr, ';ObjectID|Bộ phận|90;ObjectName|Tên bộ phận|160;StoreID1|Kho xuất|70;OwnerID1|Người giao|80;StoreID2|Kho nhận|70;OwnerID2|Người nhận|80;ItemQty|SL|50|2||N0|S;Memo1|Ghi chú|160;CreatorID|Người lập|80;MRowID|MRowID|80||||H;iClosed|iClosed|40|1|||H');
CALL WM_zzGrid('WM', 'Phiếu bàn giao hàng', 1, 1, 'EntryID', @WM_IMH);
CALL WM_zzGrid('WS', 'Nhập kho hàng BH', 1, 1, 'EntryID', CONCAT(@WM_IMH, ';DebtCode|Mã công nợ|60;DebtorID|Người nợ|80'));
SET @WM_IMI = 'WRID|Phiếu nhận|110;ItemID|Mã hàng|110;ItemName|Tên hàng|220;UMName|ĐVT|50;SeriNo|Số serial|130||||E;ItemQty|SL|50|2|1|N0|ES;Remark|Ghi chú|180||||E;WRowID|WRowID|80||||H;SeriID|SeriID|80||||H;IsSeri|IsSeri|40|4|5||H;RowID|RowID|80||||H;MRowID|MRowID|80||||H;iRow|iRow|40|1|||H;iTrans|iTrans|40|1|||H;OffsetID|OffsetID|40|1|||H;iLocked|iLocked|40|1|||H';
CALL WM_zzGrid('WMI', 'Hàng bàn giao', 0, 0, 'ItemID', @WM_IMI);
CALL WM_zzGrid('WSI', 'Hàng nhập kho', 0, 0, 'ItemID', @WM_IMI);
-- the warranty picker
CALL WM_zzGrid('WMR', 'Chọn hàng bảo hành', 1, 1, 'WRID', 'WRID|Phiếu nhận|110;WRDate|Ngày nhận|85|3||dd/MM/yyyy|;DueDate|Hẹn trả|85|3||dd/MM/yyyy|;ObjectName|Khách hàng|160;ItemID|Mã hàng|110;ItemName|Tên hàng|200;SeriNo|Số serial|130;ItemQty|SL|50|2||N0|S;RepairName|Xử lý|110;TestName|Kiểm tra|90;StoreID|Kho|60;OwnerID|Người giữ|80;KindName|Loại|90;WRowID|WRowID|80||||H;SeriID|SeriID|80||||H;RepairID|RepairID|50||||H;TestID|TestID|50||||H');
-- repair and retest
CALL WM_zzGrid('WW', 'Hàng đang xử lý', 1, 1, 'WRID', 'WRID|Phiếu nhận|110||||F;WRDate|Ngày nhận|85|3||dd/MM/yyyy|;DueDate|Hẹn trả|85|3||dd/MM/yyyy|;KindName|Loại|90;ObjectName|Khách hàng|160;Mobile|Điện thoại|100;ItemID|Mã hàng|110;ItemName|Tên hàng|200;SeriNo|Số serial|130;ErrorName|Lỗi|120;RepairName|Xử lý|110;TestName|Kiểm tra|90;WStoreID|Kho|60;WOwnerID|Người giữ|80;MRowID|MRowID|80||||H;WRowID|WRowID|80||||H;STKindID|STKindID|50||||H;CreatorID|CreatorID|60||||H;iClosed|iClosed|40|1|||H');
CALL WM_zzGrid('WWI', 'Linh kiện và dịch vụ', 0, 0, 'ItemID', 'ItemID|Mã linh kiện|110||6||E;ItemName|Tên|200;UMName|ĐVT|50;ItemQty|SL|50|2|1|N0|ES;UnitCost|Đơn giá|90|2|1|N0|E;ServAmt|Thành tiền|90|2|1|N0|ES;ServFeeID|Phí dịch vụ|90||6||E;LocusRepr|Vị trí sửa|120||||E;Remark|Ghi chú|150||||E;UsedDate|Ngày|85|3||dd/MM/yyyy|;CreatorID|Người sửa|80;RowID|RowID|80||||H;MRowID|MRowID|80||||H;WRowID|WRowID|80||||H;iLocked|iLocked|40|1|||H');
CALL WM_zzGrid('WCI', 'Linh kiện đã thay', 1, 0, 'ItemID', 'ItemID|Mã linh kiện|110;ItemName|Tên|200;UMName|ĐVT|50;ItemQty|SL|50|2||N0|S;ServAmt|Thành tiền|90|2||N0|S;ServFeeName|Phí dịch vụ|120;LocusRepr|Vị trí sửa|120;Remark|Ghi chú|150;UsedDate|Ngày|85|3||dd/MM/yyyy|;CreatorID|Người sửa|80;RowID|RowID|80||||H');
CALL WM_zzGrid('WWZ', 'Tin nhắn Zalo', 1, 0, '', 'ZaloCode|Mẫu|60;ZaloName|Nội dung|180;CreatorID|Người gửi|80;CreatedDate|Thời điểm|130|3||dd/MM/yyyy HH:mm|');
-- returns
CALL WM_zzGrid('WT', 'Phiếu trả bảo hành', 1, 1, 'EntryID', CONCAT(@WM_Hdr, ';WRID|Phiếu nhận|110;WRDate|Ngày nhận|85|3||dd/MM/yyyy|;ObjectName|Khách hàng|180;Contact|Người liên hệ|130;Mobile|Điện thoại|100;StoreID|Kho trả|70;OwnerID|Người trả|80;Memo1|Ghi chú|150;CreatorID|Người lập|80;MRowID|MRowID|80||||H;WRMRowID|WRMRowID|80||||H;KindID|KindID|50||||H;iClosed|iClosed|40|1|||H'));
CALL WM_zzGrid('WTI', 'Hàng trả', 0, 0, 'ItemID', 'WStatus|Trả|90||6||E;SeriNoR|Serial nhận|130;ItemID|Mã hàng trả|110||6||E;ItemName|Tên hàng|200;UMName|ĐVT|50;SeriNo|Serial trả|130||7||E;ItemQty|SL|50|2|1|N0|ES;ServiceAmt|Phí dịch vụ|90|2|1|N0|ES;ReturnAmt|Hoàn tiền|90|2|1|N0|ES;RebateAmt|Tiền chương trình|90|2|1|N0|ES;RepairName|Xử lý|110;Remark|Ghi chú|150||||E;StoreID|Kho|60;OwnerID|Người giữ|80;QtyBal|Tồn|50|2||N0|;RowID|RowID|80||||H;MRowID|MRowID|80||||H;WRowID|WRowID|80||||H;SeriID|SeriID|80||||H;SeriIDR|SeriIDR|80||||H;IsSeri|IsSeri|40|4|5||H;iRow|iRow|40|1|||H;RepairID|RepairID|50||||H');
-- search (banded): fixed band the received unit, then repair, test, receipt, return, returned unit
CALL WM_zzGrid('WZF', 'Tìm kiếm hàng bảo hành', 1, 1, 'WRSeriNo', 'WRSeriNo|Số serial|130||||F;ItemID|Mã hàng|110||||F;ItemName|Tên hàng|200;ErrorName|Lỗi|120;ReasonName|Nguyên nhân|120;RepairName|Xử lý|110;RepairedDate|Ngày xử lý|85|3||dd/MM/yyyy|;RepairedNote|Ghi chú xử lý|150;RepairerList|Người sửa|100;TestName|Kiểm tra|90;TestedDate|Ngày kiểm|85|3||dd/MM/yyyy|;TesterID|Người kiểm|80;WRID|Phiếu nhận|110;WRDate|Ngày nhận|85|3||dd/MM/yyyy|;KindText|Loại|90;ObjectName|Khách hàng|160;Contact|Liên hệ|120;Mobile|Điện thoại|100;Addr|Địa chỉ|160;RemarkWR|Phụ kiện, tình trạng|150;ReturnText|Trả|90;WTID|Phiếu trả|110;WTDate|Ngày trả|85|3||dd/MM/yyyy|;WTItemID|Mã hàng trả|110;WTItemName|Tên hàng trả|180;WTSeriNo|Serial trả|130;WRSeriID|WRSeriID|80||||H;WTSeriID|WTSeriID|80||||H;WRowID|WRowID|80||||H');

-- reports (banded; columns outside the bands go to the fixed and scroll bands)
SET @WM_R = 'EntryID|Số phiếu|110||||F;EntryDate|Ngày|85|3||dd/MM/yyyy|F;ItemID|Mã hàng|110||||F;ItemName|Tên hàng|200||||F;Serial|Số serial|130;SeriID|SeriID|80||||H';
SET @WM_Cust = 'ObjectID|Mã KH|90;ObjectName|Khách hàng|160;Contact|Liên hệ|120;Mobile|Điện thoại|100;Addr|Địa chỉ|160;KindName|Loại dịch vụ|100';
CALL WM_zzGrid('WM11', 'Thống kê hàng bảo hành', 1, 1, 'EntryID', CONCAT(@WM_R, ';RepairName|Xử lý|110;RepairedDate|Ngày xử lý|85|3||dd/MM/yyyy|;RepairerID|Người sửa|90;RepairedNote|Ghi chú xử lý|150;ErrorName|Lỗi|120;ReasonName|Nguyên nhân|120;TestName|Kiểm tra|90;TesterID|Người kiểm|80;TestedDate|Ngày kiểm|85|3||dd/MM/yyyy|;TestedNote|Ghi chú kiểm|150;WRID|Phiếu nhận|110;WRDate|Ngày nhận|85|3||dd/MM/yyyy|;CreatorWR|Người nhận|80;RemarkWR|Phụ kiện, tình trạng|150;WStatusName|Trả|90;WTID|Phiếu trả|110;WTDate|Ngày trả|85|3||dd/MM/yyyy|;CreatorWT|Người trả|80;ItemGrpName|Loại hàng|120;ItemCateName|Nhóm hàng|120;', @WM_Cust, ';ItemQty|SL|50|2||N0|S;RepairerName|Người sửa (chọn)|100'));
CALL WM_zzGrid('WM12', 'Thống kê linh kiện sử dụng', 1, 1, 'EntryID', CONCAT(@WM_R, ';UMName|ĐVT|50;ItemQty|SL|50|2||N0|S;UnitCost|Đơn giá|90|2||N0|;ServAmt|Thành tiền|90|2||N0|S;CreatorID|Người sửa|80;WItemID|Mã máy|110;WModel|Model|90;WItemName|Tên máy|180;WSerial|Serial máy|130;ErrorName|Lỗi|120;RepairName|Xử lý|110;RepairedDate|Ngày xử lý|85|3||dd/MM/yyyy|;RepairedNote|Ghi chú xử lý|150;TestName|Kiểm tra|90;TesterID|Người kiểm|80;TestedDate|Ngày kiểm|85|3||dd/MM/yyyy|;TestedNote|Ghi chú kiểm|150;WStatusName|Trả|90;KindName|Loại dịch vụ|100;ObjectName|Khách hàng|160;Contact|Liên hệ|120;Mobile|Điện thoại|100'));
CALL WM_zzGrid('WM13', 'Bảng kê hàng nhận bảo hành', 1, 1, 'EntryID', CONCAT(@WM_R, ';SoldDate|Ngày bán|85|3||dd/MM/yyyy|;TagsDate|Hạn bảo hành|85|3||dd/MM/yyyy|;ExpDate|Hết hạn|85|3||dd/MM/yyyy|;ItemQty|SL|50|2||N0|S;ServiceAmt|Phí dịch vụ|90|2||N0|S;RebateAmt|Tiền chương trình|90|2||N0|S;RepairName|Xử lý|110;TestName|Kiểm tra|90;ReturnName|Trả|90;IsInDay|Đúng hẹn|60|4|5||;StoreID|Kho|60;OwnerID|Người giữ|80;Remark|Phụ kiện, tình trạng|150;Memo1|Ghi chú|150;SoldCustName|Khách mua|150;', @WM_Cust));
CALL WM_zzGrid('WM14', 'Bảng kê hàng đến hạn', 1, 1, 'EntryID', CONCAT(@WM_R, ';DueDate|Hẹn trả|85|3||dd/MM/yyyy|;DaysLate|Trễ (ngày)|60|1||N0|;ItemQty|SL|50|2||N0|S;StoreID|Kho|60;OwnerID|Người giữ|80;RepairName|Xử lý|110;TestName|Kiểm tra|90;Remark|Phụ kiện, tình trạng|150;Memo1|Ghi chú|150;', @WM_Cust));
SET @WM_Ret = CONCAT(@WM_R, ';WRID|Phiếu nhận|110;ItemQty|SL|50|2||N0|S;ServiceAmt|Phí dịch vụ|90|2||N0|S;ReturnAmt|Hoàn tiền|90|2||N0|S;RebateAmt|Tiền chương trình|90|2||N0|S;RepairName|Xử lý|110;ReturnName|Trả|90;Remark|Ghi chú|150;Memo1|Diễn giải|150;', @WM_Cust, ';CreatorID|Người lập|80;WT_ItemID|Mã hàng trả|110;WT_ItemName|Tên hàng trả|180;WT_Serial|Serial trả|130;WR_Serial|Serial nhận|130||||H;WTstatusName|Trạng thái|90;MRowID|MRowID|80||||H');
CALL WM_zzGrid('WM15', 'Bảng kê hàng trả bảo hành', 1, 1, 'EntryID', @WM_Ret);
CALL WM_zzGrid('WM16', 'Bảng kê hàng trả đổi hàng', 1, 1, 'EntryID', @WM_Ret);
CALL WM_zzGrid('WM17', 'Bảng kê hàng trả hoàn tiền', 1, 1, 'EntryID', @WM_Ret);
CALL WM_zzGrid('WM18', 'Bảng kê hàng bị quay lại trong 30 ngày', 1, 1, 'EntryID', CONCAT(@WM_R, ';MRowID|MRowID|80||||H;PrevWRID|Phiếu nhận trước|110;PrevDate|Ngày trả trước|85|3||dd/MM/yyyy|;ErrorName|Lỗi|120;RepairText|Xử lý|110;RepairedDate|Ngày xử lý|85|3||dd/MM/yyyy|;RepairerList|Người sửa|100;RepairedNote|Ghi chú xử lý|150;ObjectName|Khách hàng|160;TagsDate|Hạn bảo hành|85|3||dd/MM/yyyy|;ItemCateID|Mã nhóm|80;ItemCateName|Nhóm hàng|120;ItemGrpID|Mã loại|80;ItemGrpName|Loại hàng|120'));
CALL WM_zzGrid('WM19', 'Bảng kê phí dịch vụ', 1, 1, 'EntryID', CONCAT(@WM_R, ';WRID|Phiếu nhận|110;ServFeeID|Mã phí|70;ServFeeName|Phí dịch vụ|150;ServAmt|Thành tiền|90|2||N0|S;RepairName|Xử lý|110;ReturnName|Trả|90;Remark|Ghi chú|150;Memo1|Diễn giải|150;', @WM_Cust, ';CreatorID|Người sửa|80'));
CALL WM_zzGrid('WM31', 'Công nợ hàng nhận bảo hành', 1, 1, 'EntryID', CONCAT(@WM_R, ';History|Đã nhận trước|60|4|5||;TagsDate|Hạn bảo hành|85|3||dd/MM/yyyy|;ItemQtyA|Đầu kỳ|60|2||N0|S;ItemQtyB|Nhận|60|2||N0|S;ItemQtyC|Trả|60|2||N0|S;ItemQtyD|Cuối kỳ|60|2||N0|S;ObjCateName|Nhóm khách|120;ObjectName|Khách hàng|160;ItemCateName|Nhóm hàng|120'));
CALL WM_zzGrid('WM29', 'Phân tích đa chiều', 1, 1, 'EntryID', CONCAT('Group1Name|Cấp 1|140||||F;Group2Name|Cấp 2|140||||F;Group3Name|Cấp 3|140||||F;', @WM_R, ';ItemQty|SL|50|2||N0|S;ErrorID|Mã lỗi|70;ErrorName|Lỗi|120;TesterID|Người kiểm|80;TestedDate|Ngày kiểm|85|3||dd/MM/yyyy|;TestName|Kiểm tra|90;WStatus|Mã trả|50;WStatusName|Trả|90;WTDate|Ngày trả|85|3||dd/MM/yyyy|;WTID|Phiếu trả|110;KindName|Loại dịch vụ|100;ObjectID|Mã KH|90;ObjectName|Khách hàng|160;CreatorID|Người lập|80;CreatedDate|Ngày lập|85|3||dd/MM/yyyy|;Group1ID|Group1ID|60||||H;Group2ID|Group2ID|60||||H;Group3ID|Group3ID|60||||H'));
DROP PROCEDURE IF EXISTS WM_zzGrid;

-- The pictures item of the ticket grids' row menu.
DELETE FROM AD_tblGridMenu WHERE GridID IN ('WRI', 'WMI', 'WTI', 'WW') AND MenuID = 'WWP';
INSERT INTO AD_tblGridMenu (GridID, MenuID, MenuText, IsGroup, iRow) VALUES
  ('WRI', 'WWP', 'Hình ảnh', 0, 1), ('WMI', 'WWP', 'Hình ảnh', 0, 1), ('WTI', 'WWP', 'Hình ảnh', 0, 1), ('WW', 'WWP', 'Hình ảnh', 0, 1);

-- Find bars (aliases: G headers, T repair/retest rows, W tickets).
DELETE FROM AD_tblFindBar WHERE FindID IN ('WR', 'WM', 'WS', 'WW', 'WC', 'WT', 'WZF', 'WMR');
INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow) VALUES
  ('WR', 'CAST(G.EntryDate AS DATE)', 'EntryDate', 3, 'Ngày nhận', '>=', '', 1),
  ('WR', 'G.EntryID', 'EntryID', 4, 'Số phiếu', 'Like', '', 2),
  ('WR', 'G.Mobile', 'Mobile', 4, 'Điện thoại', 'Like', '', 3),
  ('WR', 'G.ObjectName', 'ObjectName', 4, 'Khách hàng', 'Like', '', 4),
  ('WR', 'G.Contact', 'Contact', 4, 'Người liên hệ', 'Like', '', 5),
  ('WR', 'G.KindID', 'KindID', 4, 'Loại dịch vụ', 'Like', '', 6),
  ('WR', 'G.iClosed', 'iClosed', 1, 'Đã đóng', '=', '', 7),
  ('WT', 'CAST(G.EntryDate AS DATE)', 'EntryDate', 3, 'Ngày trả', '>=', '', 1),
  ('WT', 'G.EntryID', 'EntryID', 4, 'Số phiếu', 'Like', '', 2),
  ('WT', 'G.WRID', 'WRID', 4, 'Phiếu nhận', 'Like', '', 3),
  ('WT', 'G.Mobile', 'Mobile', 4, 'Điện thoại', 'Like', '', 4),
  ('WT', 'G.ObjectName', 'ObjectName', 4, 'Khách hàng', 'Like', '', 5),
  ('WM', 'CAST(G.EntryDate AS DATE)', 'EntryDate', 3, 'Ngày', '>=', '', 1),
  ('WM', 'G.EntryID', 'EntryID', 4, 'Số phiếu', 'Like', '', 2),
  ('WM', 'G.StoreID1', 'StoreID1', 4, 'Kho xuất', 'Like', '', 3),
  ('WM', 'G.StoreID2', 'StoreID2', 4, 'Kho nhận', 'Like', '', 4),
  ('WS', 'G.PeriodID', 'PeriodID', 4, 'Kỳ', 'Like', '', 1),
  ('WS', 'G.EntryID', 'EntryID', 4, 'Số phiếu', 'Like', '', 2),
  ('WS', 'G.StoreID2', 'StoreID2', 4, 'Kho nhập', 'Like', '', 3),
  ('WW', 'T.SeriNo', 'SeriNo', 4, 'Số serial', 'Like', '', 1),
  ('WW', 'T.WRID', 'WRID', 4, 'Phiếu nhận', 'Like', '', 2),
  ('WW', 'T.WRowID', 'WRowID', 4, 'Mã dòng', 'Like', '', 3),
  ('WW', 'T.RepairID', 'RepairID', 4, 'Xử lý', 'Like', '', 4),
  ('WW', 'T.Mobile', 'Mobile', 4, 'Điện thoại', 'Like', '', 5),
  ('WW', 'T.ObjectName', 'ObjectName', 4, 'Khách hàng', 'Like', '', 6),
  ('WC', 'T.SeriNo', 'SeriNo', 4, 'Số serial', 'Like', '', 1),
  ('WC', 'T.WRID', 'WRID', 4, 'Phiếu nhận', 'Like', '', 2),
  ('WC', 'T.TestID', 'TestID', 4, 'Kiểm tra', 'Like', '', 3),
  ('WZF', 'W.SeriNo', 'SeriNo', 4, 'Số serial', 'Like', '', 1),
  ('WZF', 'W.WRID', 'WRID', 4, 'Phiếu nhận', 'Like', '', 2),
  ('WZF', 'W.Mobile', 'Mobile', 4, 'Điện thoại', 'Like', '', 3),
  ('WZF', 'W.ObjectName', 'ObjectName', 4, 'Khách hàng', 'Like', '', 4),
  ('WZF', 'W.ItemID', 'ItemID', 4, 'Mã hàng', 'Like', '', 5),
  ('WZF', 'W.WTID', 'WTID', 4, 'Phiếu trả', 'Like', '', 6),
  ('WMR', 'W.WRID', 'WRID', 4, 'Phiếu nhận', 'Like', '', 1),
  ('WMR', 'W.SeriNo', 'SeriNo', 4, 'Số serial', 'Like', '', 2),
  ('WMR', 'W.ItemID', 'ItemID', 4, 'Mã hàng', 'Like', '', 3),
  ('WMR', 'W.ObjectName', 'ObjectName', 4, 'Khách hàng', 'Like', '', 4);
