-- Normevel customer database, part 03: CL (catalogs) tables, procedures and the framework rows of the CL screens.
-- MariaDB SQL, loaded by stubs/SqlServer/start.sh as `mariadb normevel < file` on every start: re-runnable.
-- Conventions as in 02_AD.sql: @X is p_X; @iSave is 2 for add, anything else edits; *_Find procedures run
-- `SELECT ... FROM (...) alias` + p_Where, with the aliases the callers use (S stores, I items + C categories,
-- S serials, P receipt/payment reasons). The Oracle synchronisation has its own file (03_CL_Oracle.sql).

-- ---------------------------------------------------------------------------------------------------------------
-- Tables
-- ---------------------------------------------------------------------------------------------------------------
DROP TABLE IF EXISTS CL_tblStoreList;
CREATE TABLE CL_tblStoreList (
  StoreID     VARCHAR(10)  NOT NULL PRIMARY KEY,
  StoreName   VARCHAR(100) NOT NULL DEFAULT '',
  BranchID    VARCHAR(5)   NOT NULL DEFAULT '',
  UserID      VARCHAR(20)  NOT NULL DEFAULT '',         -- store keeper
  KindID      VARCHAR(5)   NOT NULL DEFAULT '',         -- AD_tblSysList FilterID CLS: 1KH 2TC 4TN 5SC 6KT 7TH 9GS
  IsLessZero  TINYINT(1)   NOT NULL DEFAULT 0,          -- stock may go below zero
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS CL_tblItemGrp;
CREATE TABLE CL_tblItemGrp (
  ItemGrpID   VARCHAR(15)  NOT NULL PRIMARY KEY,
  ItemGrpName VARCHAR(150) NOT NULL DEFAULT '',
  UMName      VARCHAR(20)  NOT NULL DEFAULT '',
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS CL_tblItemCate;
CREATE TABLE CL_tblItemCate (
  ItemCateID   VARCHAR(15)  NOT NULL PRIMARY KEY,
  ItemCateName VARCHAR(150) NOT NULL DEFAULT '',
  ItemGrpID    VARCHAR(15)  NOT NULL DEFAULT '',
  UMName       VARCHAR(20)  NOT NULL DEFAULT '',
  KindID       VARCHAR(5)   NOT NULL DEFAULT '1HH',     -- FilterID CLC: 1HH goods, 2LK parts, 9DV services
  mWarr        INT          NOT NULL DEFAULT 36,        -- warranty months
  iDecUM       TINYINT UNSIGNED NOT NULL DEFAULT 0,
  IsSeri       TINYINT(1)   NOT NULL DEFAULT 0,
  IsLocked     TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID    VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate  DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS CL_tblItemList;
CREATE TABLE CL_tblItemList (
  ItemID      VARCHAR(25)  NOT NULL PRIMARY KEY,
  ItemName    VARCHAR(250) NOT NULL DEFAULT '',
  ItemCateID  VARCHAR(15)  NOT NULL DEFAULT '',
  UMName      VARCHAR(20)  NOT NULL DEFAULT '',
  Model       VARCHAR(50)  NOT NULL DEFAULT '',
  Barcode     VARCHAR(30)  NOT NULL DEFAULT '',
  iDecUM      TINYINT UNSIGNED NOT NULL DEFAULT 2,
  Remark      VARCHAR(500) NOT NULL DEFAULT '',
  IsSeri      TINYINT(1)   NOT NULL DEFAULT 0,
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL,
  KEY IX_ItemCate (ItemCateID)
);

-- Serial numbers. SeriID is made by CL_fnSeriID(); (ItemID, SeriNo) is kept unique by the save procedure.
DROP TABLE IF EXISTS CL_tblItemSeri;
CREATE TABLE CL_tblItemSeri (
  SeriID      VARCHAR(20)  NOT NULL PRIMARY KEY,
  ItemID      VARCHAR(25)  NOT NULL,
  SeriNo      VARCHAR(30)  NOT NULL,
  SoldDate    DATETIME(3)  NULL,
  ExpDate     DATETIME(3)  NULL,                        -- warranty expiry
  SoldEntry   VARCHAR(25)  NOT NULL DEFAULT '',         -- sales/delivery document
  SoldCustID  VARCHAR(30)  NOT NULL DEFAULT '',
  SoldSiteID  VARCHAR(30)  NOT NULL DEFAULT '',
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL,
  KEY IX_ItemSeri (ItemID, SeriNo),
  KEY IX_SeriNo (SeriNo)
);

DROP TABLE IF EXISTS CL_tblErrorList;
CREATE TABLE CL_tblErrorList (
  ErrorID     VARCHAR(10)  NOT NULL PRIMARY KEY,
  ErrorName   VARCHAR(100) NOT NULL DEFAULT '',
  ErrorFix    TEXT         NULL,
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS CL_tblReasonList;
CREATE TABLE CL_tblReasonList (
  ReasonID    VARCHAR(10)  NOT NULL PRIMARY KEY,
  ReasonName  VARCHAR(100) NOT NULL DEFAULT '',
  TypeCode    VARCHAR(5)   NOT NULL DEFAULT '',
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS CL_tblProvinceList;
CREATE TABLE CL_tblProvinceList (
  ProvinceID   VARCHAR(5)   NOT NULL PRIMARY KEY,
  ProvinceName VARCHAR(100) NOT NULL DEFAULT '',
  Remark       VARCHAR(100) NOT NULL DEFAULT '',
  IsLocked     TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID    VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate  DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS CL_tblObjectCate;
CREATE TABLE CL_tblObjectCate (
  ObjCateID   VARCHAR(20)  NOT NULL PRIMARY KEY,
  ObjCateName VARCHAR(250) NOT NULL DEFAULT '',
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

-- Customers, vendors, employees, departments. CustID/SiteID keep the Oracle customer and site it came from.
DROP TABLE IF EXISTS CL_tblObjectList;
CREATE TABLE CL_tblObjectList (
  ObjectID    VARCHAR(20)  NOT NULL PRIMARY KEY,
  ObjectName  VARCHAR(250) NOT NULL DEFAULT '',
  ObjCateID   VARCHAR(20)  NOT NULL DEFAULT '',
  ProvinceID  VARCHAR(5)   NOT NULL DEFAULT '',
  Addr        VARCHAR(250) NOT NULL DEFAULT '',
  TaxCode     VARCHAR(20)  NOT NULL DEFAULT '',
  Tel         VARCHAR(50)  NOT NULL DEFAULT '',
  Fax         VARCHAR(50)  NOT NULL DEFAULT '',
  Contact     VARCHAR(100) NOT NULL DEFAULT '',
  Title       VARCHAR(100) NOT NULL DEFAULT '',
  Mobile      VARCHAR(100) NOT NULL DEFAULT '',
  Email       VARCHAR(100) NOT NULL DEFAULT '',
  IsCustomer  TINYINT(1)   NOT NULL DEFAULT 1,
  IsVendor    TINYINT(1)   NOT NULL DEFAULT 0,
  IsEmployee  TINYINT(1)   NOT NULL DEFAULT 0,
  IsDepart    TINYINT(1)   NOT NULL DEFAULT 0,
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CustID      VARCHAR(20)  NOT NULL DEFAULT '',
  SiteID      VARCHAR(20)  NOT NULL DEFAULT '',
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS CL_tblPRList;
CREATE TABLE CL_tblPRList (
  PRID        VARCHAR(10)  NOT NULL PRIMARY KEY,
  PRName      VARCHAR(100) NOT NULL DEFAULT '',
  KindID      VARCHAR(1)   NOT NULL DEFAULT 'T',        -- FilterID CLPR: T receipt, C payment
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

DROP TABLE IF EXISTS CL_tblServFee;
CREATE TABLE CL_tblServFee (
  ServFeeID   VARCHAR(10)  NOT NULL PRIMARY KEY,
  ServFeeName VARCHAR(100) NOT NULL DEFAULT '',
  IsLocked    TINYINT(1)   NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

-- Rights of a user on single catalog rows (MenuID CLS: EntryID = StoreID), read by CL_spStoreList_Get.
DROP TABLE IF EXISTS CL_tblUserAllow;
CREATE TABLE CL_tblUserAllow (
  MenuID  VARCHAR(5)  NOT NULL,
  UserID  VARCHAR(20) NOT NULL,
  EntryID VARCHAR(25) NOT NULL,
  IsRead  TINYINT(1)  NOT NULL DEFAULT 0,
  IsWrite TINYINT(1)  NOT NULL DEFAULT 0,
  PRIMARY KEY (MenuID, UserID, EntryID)
);

-- ---------------------------------------------------------------------------------------------------------------
-- Procedures
-- ---------------------------------------------------------------------------------------------------------------
DROP FUNCTION IF EXISTS CL_fnSeriID;
DROP PROCEDURE IF EXISTS CL_spFind_Run;
DROP PROCEDURE IF EXISTS CL_spStoreList_Find;
DROP PROCEDURE IF EXISTS CL_spStoreList_Get;
DROP PROCEDURE IF EXISTS CL_spStoreList_Save;
DROP PROCEDURE IF EXISTS CL_spStoreList_Del;
DROP PROCEDURE IF EXISTS CL_spItemGrp_Find;
DROP PROCEDURE IF EXISTS CL_spItemGrp_Save;
DROP PROCEDURE IF EXISTS CL_spItemGrp_Del;
DROP PROCEDURE IF EXISTS CL_spItemCate_Find;
DROP PROCEDURE IF EXISTS CL_spItemCate_Save;
DROP PROCEDURE IF EXISTS CL_spItemCate_Del;
DROP PROCEDURE IF EXISTS CL_spItemList_Find;
DROP PROCEDURE IF EXISTS CL_spItemList_Save;
DROP PROCEDURE IF EXISTS CL_spItemList_Del;
DROP PROCEDURE IF EXISTS CL_spItemSeri_Find;
DROP PROCEDURE IF EXISTS CL_spItemSeri_Save;
DROP PROCEDURE IF EXISTS CL_spItemSeri_Del;
DROP PROCEDURE IF EXISTS CL_spItemSeri_Scan;
DROP PROCEDURE IF EXISTS CL_spErrorList_Find;
DROP PROCEDURE IF EXISTS CL_spErrorList_Save;
DROP PROCEDURE IF EXISTS CL_spErrorList_Del;
DROP PROCEDURE IF EXISTS CL_spReasonList_Find;
DROP PROCEDURE IF EXISTS CL_spReasonList_Save;
DROP PROCEDURE IF EXISTS CL_spReasonList_Del;
DROP PROCEDURE IF EXISTS CL_spProvinceList_Find;
DROP PROCEDURE IF EXISTS CL_spProvinceList_Save;
DROP PROCEDURE IF EXISTS CL_spProvinceList_Del;
DROP PROCEDURE IF EXISTS CL_spObjectCate_Find;
DROP PROCEDURE IF EXISTS CL_spObjectCate_Save;
DROP PROCEDURE IF EXISTS CL_spObjectCate_Del;
DROP PROCEDURE IF EXISTS CL_spObjectList_Find;
DROP PROCEDURE IF EXISTS CL_spObjectList_Save;
DROP PROCEDURE IF EXISTS CL_spObjectList_Del;
DROP PROCEDURE IF EXISTS CL_spPRList_Find;
DROP PROCEDURE IF EXISTS CL_spPRList_Save;
DROP PROCEDURE IF EXISTS CL_spPRList_Del;
DROP PROCEDURE IF EXISTS CL_spServFee_Find;
DROP PROCEDURE IF EXISTS CL_spServFee_Save;
DROP PROCEDURE IF EXISTS CL_spServFee_Del;
DROP PROCEDURE IF EXISTS CL_spUserAllow_Get;
DROP PROCEDURE IF EXISTS CL_spUserAllow_Save;
DROP PROCEDURE IF EXISTS CL_spUserAllow_Copy;
DROP PROCEDURE IF EXISTS CL_spImport_Run;
DROP PROCEDURE IF EXISTS CL_spChangeKey_Run;
DROP PROCEDURE IF EXISTS CL_spChangeKey_Chk;
DROP FUNCTION IF EXISTS CL_fnKeyCol;
DROP PROCEDURE IF EXISTS CL_spStoreList_Imp;
DROP PROCEDURE IF EXISTS CL_spItemGrp_Imp;
DROP PROCEDURE IF EXISTS CL_spItemCate_Imp;
DROP PROCEDURE IF EXISTS CL_spItemList_Imp;
DROP PROCEDURE IF EXISTS CL_spItemSeri_Imp;
DROP PROCEDURE IF EXISTS CL_spErrorList_Imp;
DROP PROCEDURE IF EXISTS CL_spReasonList_Imp;
DROP PROCEDURE IF EXISTS CL_spProvinceList_Imp;
DROP PROCEDURE IF EXISTS CL_spObjectCate_Imp;
DROP PROCEDURE IF EXISTS CL_spObjectList_Imp;
DROP PROCEDURE IF EXISTS CL_spPRList_Imp;
DROP PROCEDURE IF EXISTS CL_spServFee_Imp;

DELIMITER $$

-- A new serial key: digits that grow with time, unique on this server; 15 long, as the vouchers send serial keys.
CREATE FUNCTION CL_fnSeriID() RETURNS VARCHAR(20) NOT DETERMINISTIC
  RETURN RIGHT(CAST(UUID_SHORT() AS CHAR), 15)$$

-- Runs p_Select + p_Where + p_Order (the *_Find procedures).
CREATE PROCEDURE CL_spFind_Run(IN p_Select TEXT, IN p_Where TEXT, IN p_Order VARCHAR(200))
BEGIN
  SET @CL_sql = CONCAT(p_Select, ' ', IFNULL(p_Where, ''), ' ORDER BY ', p_Order);
  PREPARE CL_st FROM @CL_sql;
  EXECUTE CL_st;
  DEALLOCATE PREPARE CL_st;
END$$

-- ---- stores (CLS) ------------------------------------------------------------------------------------------------
CREATE PROCEDURE CL_spStoreList_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run(CONCAT('SELECT S.* FROM (SELECT S.StoreID, S.StoreName, S.BranchID, IFNULL(B.BranchName, '''') ',
    'AS BranchName, S.UserID, IFNULL(U.UserName, '''') AS UserName, S.KindID, IFNULL(K.CodeName, '''') AS KindName, ',
    'S.IsLessZero, S.IsLocked, S.CreatorID, S.CreatedDate FROM CL_tblStoreList S ',
    'LEFT JOIN AD_tblBranchList B ON B.BranchID = S.BranchID LEFT JOIN AD_tblUserList U ON U.UserID = S.UserID ',
    'LEFT JOIN AD_tblSysList K ON K.FilterID = ''CLS'' AND K.CodeID = S.KindID) S'), p_Where, 'S.StoreID');
END$$

-- Store picker: with p_IsAllow only the stores the user may read (CL_tblUserAllow, MenuID CLS); administrators
-- (IsAdmin or role 9) see every store.
CREATE PROCEDURE CL_spStoreList_Get(IN p_UserID VARCHAR(20), IN p_IsAllow TINYINT, IN p_Where TEXT)
BEGIN
  DECLARE v_All TINYINT DEFAULT IFNULL(p_IsAllow, 0) = 0
    OR EXISTS (SELECT 1 FROM AD_tblUserList WHERE UserID = p_UserID AND (IsAdmin = 1 OR UserRoles >= 9));
  SET @CL_user = IFNULL(p_UserID, '');
  SET @CL_sql = CONCAT('SELECT S.* FROM (SELECT S.StoreID, S.StoreName, S.BranchID, S.KindID, ',
    'IFNULL(K.CodeName, '''') AS KindName, S.UserID, S.IsLessZero, S.IsLocked FROM CL_tblStoreList S ',
    'LEFT JOIN AD_tblSysList K ON K.FilterID = ''CLS'' AND K.CodeID = S.KindID',
    IF(v_All, '', ' WHERE EXISTS (SELECT 1 FROM CL_tblUserAllow A WHERE A.MenuID = ''CLS'' AND A.UserID = ? AND A.EntryID = S.StoreID AND A.IsRead = 1)'),
    ') S ', IFNULL(p_Where, ''), ' ORDER BY S.StoreID');
  PREPARE CL_st FROM @CL_sql;
  IF v_All THEN EXECUTE CL_st; ELSE EXECUTE CL_st USING @CL_user; END IF;
  DEALLOCATE PREPARE CL_st;
END$$

CREATE PROCEDURE CL_spStoreList_Save(IN p_StoreID VARCHAR(10), IN p_StoreName VARCHAR(100), IN p_BranchID VARCHAR(5),
  IN p_UserID VARCHAR(20), IN p_KindID VARCHAR(5), IN p_IsLessZero TINYINT, IN p_IsLocked TINYINT,
  IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblStoreList (StoreID, StoreName, BranchID, UserID, KindID, IsLessZero, IsLocked, CreatorID, CreatedDate)
    VALUES (p_StoreID, IFNULL(p_StoreName, ''), IFNULL(p_BranchID, ''), IFNULL(p_UserID, ''), IFNULL(p_KindID, ''),
            JS_fnBit(p_IsLessZero), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblStoreList
    SET StoreName = IFNULL(p_StoreName, ''), BranchID = IFNULL(p_BranchID, ''), UserID = IFNULL(p_UserID, ''),
        KindID = IFNULL(p_KindID, ''), IsLessZero = JS_fnBit(p_IsLessZero), IsLocked = JS_fnBit(p_IsLocked)
    WHERE StoreID = p_StoreID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLS'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_StoreID, p_StoreID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spStoreList_Del(IN p_StoreID VARCHAR(10), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblUserAllow WHERE MenuID = 'CLS' AND EntryID = p_StoreID;
  DELETE FROM CL_tblStoreList WHERE StoreID = p_StoreID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLS'), p_CreatorID, 'Delete', p_StoreID, p_StoreID, 0, '', 1);
END$$

-- ---- item types (CLG) ----------------------------------------------------------------------------------------------
CREATE PROCEDURE CL_spItemGrp_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run('SELECT G.* FROM (SELECT ItemGrpID, ItemGrpName, UMName, IsLocked, CreatorID, CreatedDate FROM CL_tblItemGrp) G',
    p_Where, 'G.ItemGrpID');
END$$

CREATE PROCEDURE CL_spItemGrp_Save(IN p_ItemGrpID VARCHAR(15), IN p_ItemGrpName VARCHAR(150), IN p_UMName VARCHAR(20),
  IN p_IsLocked TINYINT, IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblItemGrp (ItemGrpID, ItemGrpName, UMName, IsLocked, CreatorID, CreatedDate)
    VALUES (p_ItemGrpID, IFNULL(p_ItemGrpName, ''), IFNULL(p_UMName, ''), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblItemGrp SET ItemGrpName = IFNULL(p_ItemGrpName, ''), UMName = IFNULL(p_UMName, ''),
      IsLocked = JS_fnBit(p_IsLocked) WHERE ItemGrpID = p_ItemGrpID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLG'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ItemGrpID, p_ItemGrpID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spItemGrp_Del(IN p_ItemGrpID VARCHAR(15), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblItemGrp WHERE ItemGrpID = p_ItemGrpID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLG'), p_CreatorID, 'Delete', p_ItemGrpID, p_ItemGrpID, 0, '', 1);
END$$

-- ---- item groups (CLC) ---------------------------------------------------------------------------------------------
CREATE PROCEDURE CL_spItemCate_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run(CONCAT('SELECT C.* FROM (SELECT C.ItemCateID, C.ItemCateName, C.ItemGrpID, ',
    'IFNULL(G.ItemGrpName, '''') AS ItemGrpName, C.UMName, C.KindID, IFNULL(K.CodeName, '''') AS KindName, C.mWarr, ',
    'C.iDecUM, C.IsSeri, C.IsLocked, C.CreatorID, C.CreatedDate FROM CL_tblItemCate C ',
    'LEFT JOIN CL_tblItemGrp G ON G.ItemGrpID = C.ItemGrpID ',
    'LEFT JOIN AD_tblSysList K ON K.FilterID = ''CLC'' AND K.CodeID = C.KindID) C'), p_Where, 'C.ItemCateID');
END$$

CREATE PROCEDURE CL_spItemCate_Save(IN p_ItemCateID VARCHAR(15), IN p_ItemCateName VARCHAR(150), IN p_ItemGrpID VARCHAR(15),
  IN p_UMName VARCHAR(20), IN p_KindID VARCHAR(5), IN p_mWarr INT, IN p_iDecUM INT, IN p_IsSeri TINYINT,
  IN p_IsLocked TINYINT, IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblItemCate (ItemCateID, ItemCateName, ItemGrpID, UMName, KindID, mWarr, iDecUM, IsSeri, IsLocked,
      CreatorID, CreatedDate)
    VALUES (p_ItemCateID, IFNULL(p_ItemCateName, ''), IFNULL(p_ItemGrpID, ''), IFNULL(p_UMName, ''),
      IFNULL(p_KindID, '1HH'), IFNULL(p_mWarr, 0), IFNULL(p_iDecUM, 0), JS_fnBit(p_IsSeri), JS_fnBit(p_IsLocked),
      IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblItemCate
    SET ItemCateName = IFNULL(p_ItemCateName, ''), ItemGrpID = IFNULL(p_ItemGrpID, ''), UMName = IFNULL(p_UMName, ''),
        KindID = IFNULL(p_KindID, '1HH'), mWarr = IFNULL(p_mWarr, 0), iDecUM = IFNULL(p_iDecUM, 0),
        IsSeri = JS_fnBit(p_IsSeri), IsLocked = JS_fnBit(p_IsLocked)
    WHERE ItemCateID = p_ItemCateID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLC'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ItemCateID, p_ItemCateID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spItemCate_Del(IN p_ItemCateID VARCHAR(15), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblItemCate WHERE ItemCateID = p_ItemCateID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLC'), p_CreatorID, 'Delete', p_ItemCateID, p_ItemCateID, 0, '', 1);
END$$

-- ---- items (CLI): I = item, C = its group (its columns named apart from the item's, so bare names stay clear) --------
CREATE PROCEDURE CL_spItemList_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run(CONCAT('SELECT I.ItemID, I.ItemName, I.ItemCateID, IFNULL(C.ItemCateName, '''') AS ItemCateName, ',
    'I.UMName, I.Model, I.Barcode, I.iDecUM, I.Remark, I.IsSeri, I.IsLocked, IFNULL(C.ItemGrpID, '''') AS ItemGrpID, ',
    'IFNULL(C.KindID, '''') AS KindID, IFNULL(C.mWarr, 0) AS mWarr, I.CreatorID, I.CreatedDate FROM CL_tblItemList I ',
    'LEFT JOIN (SELECT ItemCateID AS CateID, ItemCateName, ItemGrpID, KindID, mWarr, IsLocked AS CateLocked ',
    'FROM CL_tblItemCate) C ON C.CateID = I.ItemCateID'), p_Where, 'I.ItemID');
END$$

CREATE PROCEDURE CL_spItemList_Save(IN p_ItemCateID VARCHAR(15), IN p_ItemID VARCHAR(25), IN p_ItemName VARCHAR(250),
  IN p_UMName VARCHAR(20), IN p_Model VARCHAR(50), IN p_iDecUM INT, IN p_Barcode VARCHAR(30), IN p_Remark VARCHAR(500),
  IN p_IsSeri TINYINT, IN p_IsLocked TINYINT, IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblItemList (ItemID, ItemName, ItemCateID, UMName, Model, Barcode, iDecUM, Remark, IsSeri, IsLocked,
      CreatorID, CreatedDate)
    VALUES (p_ItemID, IFNULL(p_ItemName, ''), IFNULL(p_ItemCateID, ''), IFNULL(p_UMName, ''), IFNULL(p_Model, ''),
      IFNULL(p_Barcode, ''), IFNULL(p_iDecUM, 2), IFNULL(p_Remark, ''), JS_fnBit(p_IsSeri), JS_fnBit(p_IsLocked),
      IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblItemList
    SET ItemName = IFNULL(p_ItemName, ''), ItemCateID = IFNULL(p_ItemCateID, ''), UMName = IFNULL(p_UMName, ''),
        Model = IFNULL(p_Model, ''), Barcode = IFNULL(p_Barcode, ''), iDecUM = IFNULL(p_iDecUM, 2),
        Remark = IFNULL(p_Remark, ''), IsSeri = JS_fnBit(p_IsSeri), IsLocked = JS_fnBit(p_IsLocked)
    WHERE ItemID = p_ItemID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLI'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ItemID, p_ItemID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spItemList_Del(IN p_ItemID VARCHAR(25), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblItemList WHERE ItemID = p_ItemID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLI'), p_CreatorID, 'Delete', p_ItemID, p_ItemID, 0, '', 1);
END$$

-- ---- serials (CLR), alias S ----------------------------------------------------------------------------------------
-- A serial saved without dates shows its creation as the sold date and the group's warranty months after it as
-- the expiry (the screen binds both as dates).
CREATE PROCEDURE CL_spItemSeri_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run(CONCAT('SELECT S.* FROM (SELECT S.SeriID, S.ItemID, IFNULL(I.ItemName, '''') AS ItemName, ',
    'IFNULL(I.UMName, '''') AS UMName, IFNULL(I.ItemCateID, '''') AS ItemCateID, S.SeriNo, ',
    'IFNULL(S.SoldDate, S.CreatedDate) AS SoldDate, ',
    'IFNULL(S.ExpDate, DATE_ADD(IFNULL(S.SoldDate, S.CreatedDate), INTERVAL IFNULL(C.mWarr, 0) MONTH)) AS ExpDate, ',
    'S.SoldEntry, S.SoldCustID, S.SoldSiteID, S.CreatorID, S.CreatedDate FROM CL_tblItemSeri S ',
    'LEFT JOIN CL_tblItemList I ON I.ItemID = S.ItemID LEFT JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID) S'),
    p_Where, 'S.ItemID, S.SeriNo');
END$$

-- Returns SeriID (made here on add) and IsReturn (0 when another serial of the item has this number).
CREATE PROCEDURE CL_spItemSeri_Save(IN p_SeriID VARCHAR(20), IN p_ItemID VARCHAR(25), IN p_SeriNo VARCHAR(30),
  IN p_ExpDate DATETIME(3), IN p_SoldDate DATETIME(3), IN p_SoldEntry VARCHAR(25), IN p_CreatorID VARCHAR(20),
  IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  DECLARE v_SeriID VARCHAR(20) DEFAULT IF(p_iSave = 2 OR IFNULL(p_SeriID, '') = '', CL_fnSeriID(), p_SeriID);
  IF EXISTS (SELECT 1 FROM CL_tblItemSeri WHERE ItemID = p_ItemID AND SeriNo = p_SeriNo AND SeriID <> v_SeriID) THEN
    SELECT IFNULL(p_SeriID, '') AS SeriID, JS_fnBit(0) AS IsReturn;
  ELSE
    INSERT INTO CL_tblItemSeri (SeriID, ItemID, SeriNo, SoldDate, ExpDate, SoldEntry, CreatorID, CreatedDate)
    VALUES (v_SeriID, p_ItemID, p_SeriNo, p_SoldDate, p_ExpDate, IFNULL(p_SoldEntry, ''), IFNULL(p_CreatorID, ''), NOW(3))
    ON DUPLICATE KEY UPDATE ItemID = VALUES(ItemID), SeriNo = VALUES(SeriNo), SoldDate = VALUES(SoldDate),
      ExpDate = VALUES(ExpDate), SoldEntry = VALUES(SoldEntry);
    CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLR'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), v_SeriID, p_SeriNo, 0, '', 1);
    SELECT v_SeriID AS SeriID, JS_fnBit(1) AS IsReturn;
  END IF;
END$$

CREATE PROCEDURE CL_spItemSeri_Del(IN p_SeriID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblItemSeri WHERE SeriID = p_SeriID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLR'), p_CreatorID, 'Delete', p_SeriID, p_SeriID, 0, '', 1);
END$$

-- Serial scan of the warranty screens (replaces the fallback of 02_AD.sql): TagsDate = the sold date.
CREATE PROCEDURE CL_spItemSeri_Scan(IN p_SeriNo VARCHAR(50))
BEGIN
  SELECT S.ItemID, IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.UMName, '') AS UMName, JS_fnBit(IFNULL(I.IsSeri, 1)) AS IsSeri,
         S.SeriID, S.SeriNo, S.SoldDate, S.SoldDate AS TagsDate, S.ExpDate
  FROM CL_tblItemSeri S LEFT JOIN CL_tblItemList I ON I.ItemID = S.ItemID
  WHERE S.SeriNo = p_SeriNo
  ORDER BY S.SoldDate DESC, S.ItemID;
END$$

-- ---- fault codes (CLE), fault reasons (CLT), provinces (CLP) --------------------------------------------------------
CREATE PROCEDURE CL_spErrorList_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run('SELECT E.* FROM (SELECT ErrorID, ErrorName, IFNULL(ErrorFix, '''') AS ErrorFix, IsLocked, CreatorID, CreatedDate FROM CL_tblErrorList) E',
    p_Where, 'E.ErrorID');
END$$

CREATE PROCEDURE CL_spErrorList_Save(IN p_ErrorID VARCHAR(10), IN p_ErrorName VARCHAR(100), IN p_ErrorFix TEXT,
  IN p_IsLocked TINYINT, IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblErrorList (ErrorID, ErrorName, ErrorFix, IsLocked, CreatorID, CreatedDate)
    VALUES (p_ErrorID, IFNULL(p_ErrorName, ''), IFNULL(p_ErrorFix, ''), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblErrorList SET ErrorName = IFNULL(p_ErrorName, ''), ErrorFix = IFNULL(p_ErrorFix, ''),
      IsLocked = JS_fnBit(p_IsLocked) WHERE ErrorID = p_ErrorID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLE'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ErrorID, p_ErrorID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spErrorList_Del(IN p_ErrorID VARCHAR(10), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblErrorList WHERE ErrorID = p_ErrorID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLE'), p_CreatorID, 'Delete', p_ErrorID, p_ErrorID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spReasonList_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run('SELECT R.* FROM (SELECT ReasonID, ReasonName, TypeCode, IsLocked, CreatorID, CreatedDate FROM CL_tblReasonList) R',
    p_Where, 'R.ReasonID');
END$$

CREATE PROCEDURE CL_spReasonList_Save(IN p_ReasonID VARCHAR(10), IN p_ReasonName VARCHAR(100), IN p_TypeCode VARCHAR(5),
  IN p_IsLocked TINYINT, IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblReasonList (ReasonID, ReasonName, TypeCode, IsLocked, CreatorID, CreatedDate)
    VALUES (p_ReasonID, IFNULL(p_ReasonName, ''), IFNULL(p_TypeCode, ''), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblReasonList SET ReasonName = IFNULL(p_ReasonName, ''), TypeCode = IFNULL(p_TypeCode, ''),
      IsLocked = JS_fnBit(p_IsLocked) WHERE ReasonID = p_ReasonID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLT'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ReasonID, p_ReasonID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spReasonList_Del(IN p_ReasonID VARCHAR(10), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblReasonList WHERE ReasonID = p_ReasonID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLT'), p_CreatorID, 'Delete', p_ReasonID, p_ReasonID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spProvinceList_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run('SELECT P.* FROM (SELECT ProvinceID, ProvinceName, Remark, IsLocked, CreatorID, CreatedDate FROM CL_tblProvinceList) P',
    p_Where, 'P.ProvinceID');
END$$

CREATE PROCEDURE CL_spProvinceList_Save(IN p_ProvinceID VARCHAR(5), IN p_ProvinceName VARCHAR(100), IN p_Remark VARCHAR(100),
  IN p_IsLocked TINYINT, IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblProvinceList (ProvinceID, ProvinceName, Remark, IsLocked, CreatorID, CreatedDate)
    VALUES (p_ProvinceID, IFNULL(p_ProvinceName, ''), IFNULL(p_Remark, ''), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblProvinceList SET ProvinceName = IFNULL(p_ProvinceName, ''), Remark = IFNULL(p_Remark, ''),
      IsLocked = JS_fnBit(p_IsLocked) WHERE ProvinceID = p_ProvinceID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLP'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ProvinceID, p_ProvinceID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spProvinceList_Del(IN p_ProvinceID VARCHAR(5), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblProvinceList WHERE ProvinceID = p_ProvinceID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLP'), p_CreatorID, 'Delete', p_ProvinceID, p_ProvinceID, 0, '', 1);
END$$

-- ---- object groups (CLOG), objects (CLO) ------------------------------------------------------------------------------
CREATE PROCEDURE CL_spObjectCate_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run('SELECT G.* FROM (SELECT ObjCateID, ObjCateName, IsLocked, CreatorID, CreatedDate FROM CL_tblObjectCate) G',
    p_Where, 'G.ObjCateID');
END$$

CREATE PROCEDURE CL_spObjectCate_Save(IN p_ObjCateID VARCHAR(20), IN p_ObjCateName VARCHAR(250), IN p_IsLocked TINYINT,
  IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblObjectCate (ObjCateID, ObjCateName, IsLocked, CreatorID, CreatedDate)
    VALUES (p_ObjCateID, IFNULL(p_ObjCateName, ''), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblObjectCate SET ObjCateName = IFNULL(p_ObjCateName, ''), IsLocked = JS_fnBit(p_IsLocked)
    WHERE ObjCateID = p_ObjCateID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLOG'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ObjCateID, p_ObjCateID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spObjectCate_Del(IN p_ObjCateID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblObjectCate WHERE ObjCateID = p_ObjCateID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLOG'), p_CreatorID, 'Delete', p_ObjCateID, p_ObjCateID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spObjectList_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run(CONCAT('SELECT O.* FROM (SELECT O.ObjectID, O.ObjectName, O.ObjCateID, ',
    'IFNULL(G.ObjCateName, '''') AS ObjCateName, O.ProvinceID, IFNULL(P.ProvinceName, '''') AS ProvinceName, O.Addr, ',
    'O.TaxCode, O.Tel, O.Fax, O.Contact, O.Title, O.Mobile, O.Email, O.IsCustomer, O.IsVendor, O.IsEmployee, ',
    'O.IsDepart, O.IsLocked, O.CustID, O.SiteID, O.CreatorID, O.CreatedDate FROM CL_tblObjectList O ',
    'LEFT JOIN CL_tblObjectCate G ON G.ObjCateID = O.ObjCateID ',
    'LEFT JOIN CL_tblProvinceList P ON P.ProvinceID = O.ProvinceID) O'), p_Where, 'O.ObjectID');
END$$

CREATE PROCEDURE CL_spObjectList_Save(IN p_ObjectID VARCHAR(20), IN p_ObjectName VARCHAR(250), IN p_ObjCateID VARCHAR(20),
  IN p_ProvinceID VARCHAR(5), IN p_Addr VARCHAR(250), IN p_TaxCode VARCHAR(20), IN p_Tel VARCHAR(50), IN p_Fax VARCHAR(50),
  IN p_Contact VARCHAR(100), IN p_Title VARCHAR(100), IN p_Mobile VARCHAR(100), IN p_Email VARCHAR(100),
  IN p_IsCustomer TINYINT, IN p_IsVendor TINYINT, IN p_IsEmployee TINYINT, IN p_IsDepart TINYINT, IN p_IsLocked TINYINT,
  IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblObjectList (ObjectID, ObjectName, ObjCateID, ProvinceID, Addr, TaxCode, Tel, Fax, Contact, Title,
      Mobile, Email, IsCustomer, IsVendor, IsEmployee, IsDepart, IsLocked, CreatorID, CreatedDate)
    VALUES (p_ObjectID, IFNULL(p_ObjectName, ''), IFNULL(p_ObjCateID, ''), IFNULL(p_ProvinceID, ''), IFNULL(p_Addr, ''),
      IFNULL(p_TaxCode, ''), IFNULL(p_Tel, ''), IFNULL(p_Fax, ''), IFNULL(p_Contact, ''), IFNULL(p_Title, ''),
      IFNULL(p_Mobile, ''), IFNULL(p_Email, ''), JS_fnBit(p_IsCustomer), JS_fnBit(p_IsVendor), JS_fnBit(p_IsEmployee),
      JS_fnBit(p_IsDepart), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblObjectList
    SET ObjectName = IFNULL(p_ObjectName, ''), ObjCateID = IFNULL(p_ObjCateID, ''), ProvinceID = IFNULL(p_ProvinceID, ''),
        Addr = IFNULL(p_Addr, ''), TaxCode = IFNULL(p_TaxCode, ''), Tel = IFNULL(p_Tel, ''), Fax = IFNULL(p_Fax, ''),
        Contact = IFNULL(p_Contact, ''), Title = IFNULL(p_Title, ''), Mobile = IFNULL(p_Mobile, ''),
        Email = IFNULL(p_Email, ''), IsCustomer = JS_fnBit(p_IsCustomer), IsVendor = JS_fnBit(p_IsVendor),
        IsEmployee = JS_fnBit(p_IsEmployee), IsDepart = JS_fnBit(p_IsDepart), IsLocked = JS_fnBit(p_IsLocked)
    WHERE ObjectID = p_ObjectID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLO'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ObjectID, p_ObjectID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spObjectList_Del(IN p_ObjectID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblObjectList WHERE ObjectID = p_ObjectID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLO'), p_CreatorID, 'Delete', p_ObjectID, p_ObjectID, 0, '', 1);
END$$

-- ---- receipt/payment reasons (CLPR), alias P; service fees (CLF) ----------------------------------------------------
CREATE PROCEDURE CL_spPRList_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run(CONCAT('SELECT P.* FROM (SELECT P.PRID, P.PRName, P.KindID, IFNULL(K.CodeName, '''') AS KindName, ',
    'P.IsLocked, P.CreatorID, P.CreatedDate FROM CL_tblPRList P ',
    'LEFT JOIN AD_tblSysList K ON K.FilterID = ''CLPR'' AND K.CodeID = P.KindID) P'), p_Where, 'P.PRID');
END$$

CREATE PROCEDURE CL_spPRList_Save(IN p_PRID VARCHAR(10), IN p_PRName VARCHAR(100), IN p_KindID VARCHAR(1),
  IN p_IsLocked TINYINT, IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblPRList (PRID, PRName, KindID, IsLocked, CreatorID, CreatedDate)
    VALUES (p_PRID, IFNULL(p_PRName, ''), IFNULL(p_KindID, 'T'), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblPRList SET PRName = IFNULL(p_PRName, ''), KindID = IFNULL(p_KindID, 'T'), IsLocked = JS_fnBit(p_IsLocked)
    WHERE PRID = p_PRID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLPR'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_PRID, p_PRID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spPRList_Del(IN p_PRID VARCHAR(10), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblPRList WHERE PRID = p_PRID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLPR'), p_CreatorID, 'Delete', p_PRID, p_PRID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spServFee_Find(IN p_Where TEXT)
BEGIN
  CALL CL_spFind_Run('SELECT F.* FROM (SELECT ServFeeID, ServFeeName, IsLocked, CreatorID, CreatedDate FROM CL_tblServFee) F',
    p_Where, 'F.ServFeeID');
END$$

CREATE PROCEDURE CL_spServFee_Save(IN p_ServFeeID VARCHAR(10), IN p_ServFeeName VARCHAR(100), IN p_IsLocked TINYINT,
  IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO CL_tblServFee (ServFeeID, ServFeeName, IsLocked, CreatorID, CreatedDate)
    VALUES (p_ServFeeID, IFNULL(p_ServFeeName, ''), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE CL_tblServFee SET ServFeeName = IFNULL(p_ServFeeName, ''), IsLocked = JS_fnBit(p_IsLocked)
    WHERE ServFeeID = p_ServFeeID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLF'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_ServFeeID, p_ServFeeID, 0, '', 1);
END$$

CREATE PROCEDURE CL_spServFee_Del(IN p_ServFeeID VARCHAR(10), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM CL_tblServFee WHERE ServFeeID = p_ServFeeID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'CLF'), p_CreatorID, 'Delete', p_ServFeeID, p_ServFeeID, 0, '', 1);
END$$

-- ---- user rights per catalog row (CLA) -------------------------------------------------------------------------------
-- Every active user x every store, with the rights given (MenuID CLS is the only list the screen offers).
CREATE PROCEDURE CL_spUserAllow_Get(IN p_MenuID VARCHAR(5))
BEGIN
  SELECT U.UserID, U.UserName, U.BranchID, S.StoreID AS EntryID, S.StoreName AS EntryName,
         JS_fnBit(IFNULL(A.IsRead, 0)) AS IsRead, JS_fnBit(IFNULL(A.IsWrite, 0)) AS IsWrite
  FROM AD_tblUserList U CROSS JOIN CL_tblStoreList S
  LEFT JOIN CL_tblUserAllow A ON A.MenuID = IFNULL(p_MenuID, 'CLS') AND A.UserID = U.UserID AND A.EntryID = S.StoreID
  WHERE U.IsLocked = 0 AND S.IsLocked = 0
  ORDER BY U.UserID, S.StoreID;
END$$

CREATE PROCEDURE CL_spUserAllow_Save(IN p_MenuID VARCHAR(5), IN p_UserID VARCHAR(20), IN p_EntryID VARCHAR(25),
  IN p_IsRead TINYINT, IN p_IsWrite TINYINT)
BEGIN
  IF JS_fnBit(p_IsRead) = 0 AND JS_fnBit(p_IsWrite) = 0 THEN
    DELETE FROM CL_tblUserAllow WHERE MenuID = p_MenuID AND UserID = p_UserID AND EntryID = p_EntryID;
  ELSE
    INSERT INTO CL_tblUserAllow (MenuID, UserID, EntryID, IsRead, IsWrite)
    VALUES (p_MenuID, p_UserID, p_EntryID, JS_fnBit(p_IsRead OR p_IsWrite), JS_fnBit(p_IsWrite))
    ON DUPLICATE KEY UPDATE IsRead = VALUES(IsRead), IsWrite = VALUES(IsWrite);
  END IF;
END$$

-- The rights of user 1 on the list replace those of user 2.
CREATE PROCEDURE CL_spUserAllow_Copy(IN p_UserID1 VARCHAR(20), IN p_UserID2 VARCHAR(20), IN p_MenuID VARCHAR(5))
BEGIN
  IF IFNULL(p_UserID1, '') <> IFNULL(p_UserID2, '') THEN
    DELETE FROM CL_tblUserAllow WHERE MenuID = p_MenuID AND UserID = p_UserID2;
    INSERT INTO CL_tblUserAllow (MenuID, UserID, EntryID, IsRead, IsWrite)
    SELECT MenuID, p_UserID2, EntryID, IsRead, IsWrite FROM CL_tblUserAllow WHERE MenuID = p_MenuID AND UserID = p_UserID1;
  END IF;
END$$

-- ---- "Đổi mã" (AD_frmChangeKey through AD_spChangeKey_Chk/_Run): the key column of each catalog menu ------------------
CREATE FUNCTION CL_fnKeyCol(p_MenuID VARCHAR(10)) RETURNS VARCHAR(64) DETERMINISTIC
  RETURN CASE UPPER(p_MenuID) WHEN 'CLS' THEN 'StoreID' WHEN 'CLG' THEN 'ItemGrpID' WHEN 'CLC' THEN 'ItemCateID'
    WHEN 'CLI' THEN 'ItemID' WHEN 'CLE' THEN 'ErrorID' WHEN 'CLT' THEN 'ReasonID' WHEN 'CLP' THEN 'ProvinceID'
    WHEN 'CLO' THEN 'ObjectID' WHEN 'CLOG' THEN 'ObjCateID' WHEN 'CLPR' THEN 'PRID' WHEN 'CLF' THEN 'ServFeeID' END$$

-- iCount = rows of the menu's catalog that already have the new code.
CREATE PROCEDURE CL_spChangeKey_Chk(IN p_MenuID VARCHAR(10), IN p_MRowID VARCHAR(25), IN p_EntryID2 VARCHAR(30))
BEGIN
  DECLARE v_Table VARCHAR(64) DEFAULT (SELECT TABLE_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE()
    AND TABLE_NAME LIKE 'CL\_tbl%' AND COLUMN_NAME = CL_fnKeyCol(p_MenuID) AND COLUMN_KEY = 'PRI' LIMIT 1);
  IF v_Table IS NULL THEN
    SELECT CAST(0 AS INT) AS iCount;
  ELSE
    SET @CL_sql = CONCAT('SELECT CAST(COUNT(*) AS INT) AS iCount FROM ', v_Table, ' WHERE ', CL_fnKeyCol(p_MenuID), ' = ?'),
        @CL_p = p_EntryID2;
    PREPARE CL_st FROM @CL_sql; EXECUTE CL_st USING @CL_p; DEALLOCATE PREPARE CL_st;
  END IF;
END$$

-- Renames the code in every table of the database that has the key column (catalogs and documents alike).
CREATE PROCEDURE CL_spChangeKey_Run(IN p_UserID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_MRowID VARCHAR(25),
  IN p_EntryID1 VARCHAR(30), IN p_EntryID2 VARCHAR(30), IN p_OutputName VARCHAR(50))
BEGIN
  DECLARE v_Done TINYINT DEFAULT 0;
  DECLARE v_Tbl VARCHAR(64);
  DECLARE cTbl CURSOR FOR
    SELECT C.TABLE_NAME FROM information_schema.COLUMNS C JOIN information_schema.TABLES T
      ON T.TABLE_SCHEMA = C.TABLE_SCHEMA AND T.TABLE_NAME = C.TABLE_NAME AND T.TABLE_TYPE = 'BASE TABLE'
    WHERE C.TABLE_SCHEMA = DATABASE() AND C.COLUMN_NAME = CL_fnKeyCol(p_MenuID) AND C.TABLE_NAME NOT LIKE 'z%';
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_Done = 1;
  SET @CL_p1 = p_EntryID2, @CL_p2 = p_EntryID1;
  OPEN cTbl;
  read_loop: LOOP
    FETCH cTbl INTO v_Tbl;
    IF v_Done THEN LEAVE read_loop; END IF;
    SET @CL_sql = CONCAT('UPDATE IGNORE `', v_Tbl, '` SET ', CL_fnKeyCol(p_MenuID), ' = ? WHERE ', CL_fnKeyCol(p_MenuID), ' = ?');
    PREPARE CL_st FROM @CL_sql; EXECUTE CL_st USING @CL_p1, @CL_p2; DEALLOCATE PREPARE CL_st;
  END LOOP;
  CLOSE cTbl;
  UPDATE IGNORE CL_tblUserAllow SET EntryID = p_EntryID2 WHERE MenuID = UPPER(p_MenuID) AND EntryID = p_EntryID1;
END$$

-- ---- import from the import tables (Jx_Excel fills z<OutputName>_<sheet> from Excel, every column as text) ---------
-- Every import table of the workstation (z<OutputName>_<sheet> of the user's sheets in YX_tblExcelField) that has the key column(s) p_Key1[, p_Key2] goes into p_Target: rows whose key
-- exists are updated, the others inserted (p_NewKey, if given, gets a new CL_fnSeriID()); only columns that both
-- tables have are copied. The rows imported are then shown through p_Find (its alias p_Alias) and the import tables
-- dropped, so a later import of another catalog can't read them again.
CREATE PROCEDURE CL_spImport_Run(IN p_OutputName VARCHAR(50), IN p_CreatorID VARCHAR(20), IN p_Target VARCHAR(64),
  IN p_Key1 VARCHAR(64), IN p_Key2 VARCHAR(64), IN p_NewKey VARCHAR(64), IN p_Find VARCHAR(64), IN p_Alias VARCHAR(5))
BEGIN
  DECLARE v_Done TINYINT DEFAULT 0;
  DECLARE v_Tbl VARCHAR(150);
  DECLARE v_Cols, v_Sel, v_Set, v_On, v_In, v_Drop TEXT DEFAULT '';
  DECLARE cTbl CURSOR FOR
    SELECT T.TABLE_NAME FROM information_schema.TABLES T
    WHERE T.TABLE_SCHEMA = DATABASE() AND T.TABLE_NAME IN (SELECT CONCAT('z', p_OutputName, '_', X.SheetName)
                                                           FROM YX_tblExcelField X WHERE X.LoginID = p_CreatorID)
      AND (SELECT COUNT(*) FROM information_schema.COLUMNS C WHERE C.TABLE_SCHEMA = T.TABLE_SCHEMA
           AND C.TABLE_NAME = T.TABLE_NAME AND C.COLUMN_NAME IN (p_Key1, IFNULL(NULLIF(p_Key2, ''), p_Key1)))
          = IF(IFNULL(p_Key2, '') = '', 1, 2);
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_Done = 1;
  SET v_On = CONCAT('T.`', p_Key1, '` = Z.`', p_Key1, '`', IF(IFNULL(p_Key2, '') = '', '', CONCAT(' AND T.`', p_Key2, '` = Z.`', p_Key2, '`')));
  OPEN cTbl;
  read_loop: LOOP
    FETCH cTbl INTO v_Tbl;
    IF v_Done THEN LEAVE read_loop; END IF;
    -- An empty cell arrives as NULL: a new row takes the column's default, an existing row keeps its value.
    SELECT GROUP_CONCAT(CONCAT('`', Z.COLUMN_NAME, '`') ORDER BY T.ORDINAL_POSITION),
           GROUP_CONCAT(CONCAT('IFNULL(Z.`', Z.COLUMN_NAME, '`, ', IFNULL(T.COLUMN_DEFAULT, 'NULL'), ')') ORDER BY T.ORDINAL_POSITION),
           GROUP_CONCAT(CONCAT('T.`', Z.COLUMN_NAME, '` = IFNULL(Z.`', Z.COLUMN_NAME, '`, T.`', Z.COLUMN_NAME, '`)') ORDER BY T.ORDINAL_POSITION)
      INTO v_Cols, v_Sel, v_Set
    FROM information_schema.COLUMNS Z JOIN information_schema.COLUMNS T
      ON T.TABLE_SCHEMA = Z.TABLE_SCHEMA AND T.TABLE_NAME = p_Target AND T.COLUMN_NAME = Z.COLUMN_NAME
    WHERE Z.TABLE_SCHEMA = DATABASE() AND Z.TABLE_NAME = v_Tbl
      AND Z.COLUMN_NAME NOT IN ('CreatorID', 'CreatedDate', IFNULL(p_NewKey, ''));
    SET @CL_sql = CONCAT('UPDATE ', p_Target, ' T JOIN `', v_Tbl, '` Z ON ', v_On, ' SET ', v_Set);
    PREPARE CL_st FROM @CL_sql; EXECUTE CL_st; DEALLOCATE PREPARE CL_st;
    SET @CL_sql = CONCAT('INSERT INTO ', p_Target, ' (', IF(IFNULL(p_NewKey, '') = '', '', CONCAT(p_NewKey, ', ')), v_Cols,
      ', CreatorID, CreatedDate) SELECT ', IF(IFNULL(p_NewKey, '') = '', '', 'CL_fnSeriID(), '),
      v_Sel, ', ?, NOW(3) FROM `', v_Tbl, '` Z WHERE IFNULL(Z.`', p_Key1,
      '`, '''') <> '''' AND NOT EXISTS (SELECT 1 FROM ', p_Target, ' T WHERE ', v_On, ')');
    SET @CL_user = IFNULL(p_CreatorID, '');
    PREPARE CL_st FROM @CL_sql; EXECUTE CL_st USING @CL_user; DEALLOCATE PREPARE CL_st;
    SET v_In = CONCAT(v_In, IF(v_In = '', '', ' UNION '), 'SELECT `', p_Key1, '` FROM `', v_Tbl, '`'),
        v_Drop = CONCAT(v_Drop, IF(v_Drop = '', '', ', '), '`', v_Tbl, '`');
  END LOOP;
  CLOSE cTbl;
  SET @CL_sql = CONCAT('CALL ', p_Find, '(?)'),
      @CL_where = CONCAT(' WHERE (', p_Alias, '.', p_Key1, ' IN (', IF(v_In = '', 'NULL', v_In), '))');
  PREPARE CL_imp FROM @CL_sql; EXECUTE CL_imp USING @CL_where; DEALLOCATE PREPARE CL_imp;
  IF v_Drop <> '' THEN
    SET @CL_sql = CONCAT('DROP TABLE IF EXISTS ', v_Drop);
    PREPARE CL_st FROM @CL_sql; EXECUTE CL_st; DEALLOCATE PREPARE CL_st;
  END IF;
END$$

CREATE PROCEDURE CL_spStoreList_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblStoreList', 'StoreID', '', '', 'CL_spStoreList_Find', 'S')$$
CREATE PROCEDURE CL_spItemGrp_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblItemGrp', 'ItemGrpID', '', '', 'CL_spItemGrp_Find', 'G')$$
CREATE PROCEDURE CL_spItemCate_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblItemCate', 'ItemCateID', '', '', 'CL_spItemCate_Find', 'C')$$
CREATE PROCEDURE CL_spItemList_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblItemList', 'ItemID', '', '', 'CL_spItemList_Find', 'I')$$
CREATE PROCEDURE CL_spItemSeri_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblItemSeri', 'ItemID', 'SeriNo', 'SeriID', 'CL_spItemSeri_Find', 'S')$$
CREATE PROCEDURE CL_spErrorList_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblErrorList', 'ErrorID', '', '', 'CL_spErrorList_Find', 'E')$$
CREATE PROCEDURE CL_spReasonList_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblReasonList', 'ReasonID', '', '', 'CL_spReasonList_Find', 'R')$$
CREATE PROCEDURE CL_spProvinceList_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblProvinceList', 'ProvinceID', '', '', 'CL_spProvinceList_Find', 'P')$$
CREATE PROCEDURE CL_spObjectCate_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblObjectCate', 'ObjCateID', '', '', 'CL_spObjectCate_Find', 'G')$$
CREATE PROCEDURE CL_spObjectList_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblObjectList', 'ObjectID', '', '', 'CL_spObjectList_Find', 'O')$$
CREATE PROCEDURE CL_spPRList_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblPRList', 'PRID', '', '', 'CL_spPRList_Find', 'P')$$
CREATE PROCEDURE CL_spServFee_Imp(IN p_CreatorID VARCHAR(20), IN p_OutputName VARCHAR(50))
  CALL CL_spImport_Run(p_OutputName, p_CreatorID, 'CL_tblServFee', 'ServFeeID', '', '', 'CL_spServFee_Find', 'F')$$

DELIMITER ;

-- ---------------------------------------------------------------------------------------------------------------
-- Framework rows of the CL screens (module rows: 90_seed.sql leaves these keys alone)
-- ---------------------------------------------------------------------------------------------------------------
-- Grid layouts. Flags: H hidden, E editable, F fixed left, W fixed width. ColType 1 int, 3 date, 4 text; ColEditor 5 check.
CREATE OR REPLACE TEMPORARY TABLE tmp_CLGrid (
  n INT NOT NULL AUTO_INCREMENT PRIMARY KEY, GridID VARCHAR(20), ColName VARCHAR(50), ColCaption VARCHAR(100),
  ColWidth INT, ColType INT, ColEditor INT, ColFormat VARCHAR(30), Flags VARCHAR(10));
INSERT INTO tmp_CLGrid (GridID, ColName, ColCaption, ColWidth, ColType, ColEditor, ColFormat, Flags) VALUES
  ('CLS', 'StoreID', 'Mã kho', 80, 4, 0, '', 'F'), ('CLS', 'StoreName', 'Tên kho', 200, 4, 0, '', ''),
  ('CLS', 'BranchID', 'Đơn vị', 70, 4, 0, '', ''), ('CLS', 'KindID', 'Loại kho', 60, 4, 0, '', ''),
  ('CLS', 'KindName', 'Tên loại kho', 120, 4, 0, '', ''), ('CLS', 'UserID', 'Thủ kho', 90, 4, 0, '', ''),
  ('CLS', 'IsLessZero', 'Cho âm', 55, 4, 5, '', 'W'), ('CLS', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLG', 'ItemGrpID', 'Mã loại', 90, 4, 0, '', 'F'), ('CLG', 'ItemGrpName', 'Tên loại hàng', 250, 4, 0, '', ''),
  ('CLG', 'UMName', 'ĐVT', 70, 4, 0, '', ''), ('CLG', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLC', 'ItemCateID', 'Mã nhóm', 90, 4, 0, '', 'F'), ('CLC', 'ItemCateName', 'Tên nhóm hàng', 220, 4, 0, '', ''),
  ('CLC', 'ItemGrpID', 'Loại hàng', 80, 4, 0, '', ''), ('CLC', 'ItemGrpName', 'Tên loại hàng', 150, 4, 0, '', ''),
  ('CLC', 'KindID', 'Kiểu', 50, 4, 0, '', ''), ('CLC', 'UMName', 'ĐVT', 60, 4, 0, '', ''),
  ('CLC', 'mWarr', 'Bảo hành (tháng)', 80, 1, 0, 'N0', ''), ('CLC', 'IsSeri', 'Serial', 50, 4, 5, '', 'W'),
  ('CLC', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLI', 'ItemID', 'Mã hàng', 110, 4, 0, '', 'F'), ('CLI', 'ItemName', 'Tên hàng', 250, 4, 0, '', ''),
  ('CLI', 'ItemCateID', 'Nhóm hàng', 80, 4, 0, '', ''), ('CLI', 'ItemCateName', 'Tên nhóm hàng', 150, 4, 0, '', ''),
  ('CLI', 'UMName', 'ĐVT', 60, 4, 0, '', ''), ('CLI', 'Model', 'Model', 100, 4, 0, '', ''),
  ('CLI', 'Barcode', 'Mã vạch', 100, 4, 0, '', ''), ('CLI', 'IsSeri', 'Serial', 50, 4, 5, '', 'W'),
  ('CLI', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'), ('CLI', 'Remark', 'Ghi chú', 150, 4, 0, '', ''),
  ('CLR', 'SeriNo', 'Số serial', 130, 4, 0, '', 'F'), ('CLR', 'ItemID', 'Mã hàng', 110, 4, 0, '', ''),
  ('CLR', 'ItemName', 'Tên hàng', 220, 4, 0, '', ''), ('CLR', 'SoldDate', 'Ngày bán', 90, 3, 0, 'dd/MM/yyyy', ''),
  ('CLR', 'ExpDate', 'Hạn bảo hành', 90, 3, 0, 'dd/MM/yyyy', ''), ('CLR', 'SoldEntry', 'Chứng từ bán', 110, 4, 0, '', ''),
  ('CLR', 'SeriID', 'SeriID', 80, 4, 0, '', 'H'),
  ('CLE', 'ErrorID', 'Mã lỗi', 80, 4, 0, '', 'F'), ('CLE', 'ErrorName', 'Tên lỗi', 250, 4, 0, '', ''),
  ('CLE', 'ErrorFix', 'Ghi chú', 250, 4, 0, '', ''), ('CLE', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLT', 'ReasonID', 'Mã lý do', 80, 4, 0, '', 'F'), ('CLT', 'ReasonName', 'Lý do lỗi', 250, 4, 0, '', ''),
  ('CLT', 'TypeCode', 'Kiểu', 60, 4, 0, '', ''), ('CLT', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLP', 'ProvinceID', 'Mã tỉnh', 70, 4, 0, '', 'F'), ('CLP', 'ProvinceName', 'Tên tỉnh thành', 220, 4, 0, '', ''),
  ('CLP', 'Remark', 'Ghi chú', 200, 4, 0, '', ''), ('CLP', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLO', 'ObjectID', 'Mã đối tượng', 100, 4, 0, '', 'F'), ('CLO', 'ObjectName', 'Tên đối tượng', 250, 4, 0, '', ''),
  ('CLO', 'ObjCateID', 'Nhóm', 70, 4, 0, '', ''), ('CLO', 'ProvinceID', 'Tỉnh', 50, 4, 0, '', ''),
  ('CLO', 'Addr', 'Địa chỉ', 250, 4, 0, '', ''), ('CLO', 'TaxCode', 'Mã số thuế', 100, 4, 0, '', ''),
  ('CLO', 'Tel', 'Điện thoại', 100, 4, 0, '', ''), ('CLO', 'Contact', 'Người liên hệ', 130, 4, 0, '', ''),
  ('CLO', 'Mobile', 'Di động', 100, 4, 0, '', ''), ('CLO', 'Email', 'Email', 130, 4, 0, '', ''),
  ('CLO', 'IsCustomer', 'Khách hàng', 55, 4, 5, '', 'W'), ('CLO', 'IsVendor', 'Nhà cung cấp', 55, 4, 5, '', 'W'),
  ('CLO', 'IsEmployee', 'Nhân viên', 55, 4, 5, '', 'W'), ('CLO', 'IsDepart', 'Bộ phận', 55, 4, 5, '', 'W'),
  ('CLO', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLOG', 'ObjCateID', 'Mã nhóm', 90, 4, 0, '', 'F'), ('CLOG', 'ObjCateName', 'Tên nhóm đối tượng', 250, 4, 0, '', ''),
  ('CLOG', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLPR', 'PRID', 'Mã lý do', 80, 4, 0, '', 'F'), ('CLPR', 'PRName', 'Lý do thu/chi', 250, 4, 0, '', ''),
  ('CLPR', 'KindID', 'Loại', 50, 4, 0, '', ''), ('CLPR', 'KindName', 'Thu/chi', 80, 4, 0, '', ''),
  ('CLPR', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLF', 'ServFeeID', 'Mã phí', 80, 4, 0, '', 'F'), ('CLF', 'ServFeeName', 'Phí dịch vụ', 250, 4, 0, '', ''),
  ('CLF', 'IsLocked', 'Ngưng', 50, 4, 5, '', 'W'),
  ('CLA', 'UserID', 'Tài khoản', 90, 4, 0, '', 'F'), ('CLA', 'UserName', 'Họ tên', 150, 4, 0, '', 'F'),
  ('CLA', 'EntryID', 'Mã kho', 80, 4, 0, '', ''), ('CLA', 'EntryName', 'Tên kho', 200, 4, 0, '', ''),
  ('CLA', 'IsRead', 'Xem', 50, 4, 5, '', 'EW'), ('CLA', 'IsWrite', 'Ghi', 50, 4, 5, '', 'EW');
DELETE FROM AD_tblGridDetail WHERE GridID IN ('CLS','CLG','CLC','CLI','CLR','CLE','CLT','CLP','CLO','CLOG','CLPR','CLF','CLA');
INSERT INTO AD_tblGridDetail (GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat, ColIndex,
  ColTips, IsFixed, IsFixedWidth, IsAllowEdit, IsVisible)
SELECT GridID, ColName, ColName, ColCaption, ColWidth, ColType, ColEditor, ColFormat,
  ROW_NUMBER() OVER (PARTITION BY GridID ORDER BY n) - 1, ColCaption, LOCATE('F', Flags) > 0, LOCATE('W', Flags) > 0,
  LOCATE('E', Flags) > 0, LOCATE('H', Flags) = 0
FROM tmp_CLGrid ORDER BY n;
DROP TEMPORARY TABLE tmp_CLGrid;
REPLACE INTO AD_tblGrid (GridID, GridName, IsReadOnly, IsCount, ColCount, IsFilterRow, IsGroupPanel, IsShowFooter) VALUES
  ('CLS', 'Danh mục kho hàng', 1, 1, 'StoreID', 0, 0, 1), ('CLG', 'Danh mục loại hàng', 1, 1, 'ItemGrpID', 0, 0, 1),
  ('CLC', 'Danh mục nhóm hàng', 1, 1, 'ItemCateID', 0, 0, 1), ('CLI', 'Danh mục mặt hàng', 1, 1, 'ItemID', 0, 0, 1),
  ('CLR', 'Danh mục số serial', 1, 1, 'SeriNo', 0, 0, 1), ('CLE', 'Danh mục mã lỗi', 1, 1, 'ErrorID', 0, 0, 1),
  ('CLT', 'Danh mục lý do lỗi', 1, 1, 'ReasonID', 0, 0, 1), ('CLP', 'Danh mục tỉnh thành', 1, 1, 'ProvinceID', 0, 0, 1),
  ('CLO', 'Danh mục đối tượng', 1, 1, 'ObjectID', 0, 0, 1), ('CLOG', 'Danh mục nhóm đối tượng', 1, 1, 'ObjCateID', 0, 0, 1),
  ('CLPR', 'Danh mục lý do thu/chi', 1, 1, 'PRID', 0, 0, 1), ('CLF', 'Phân loại phí dịch vụ', 1, 1, 'ServFeeID', 0, 0, 1),
  ('CLA', 'Cấp quyền danh mục', 0, 0, '', 1, 0, 0);

-- Find bars of the screens (alias of their *_Find) and of the print-list pickers (CZ + FilterID, alias of the source).
DELETE FROM AD_tblFindBar WHERE FindID IN ('CLS','CLG','CLC','CLI','CLR','CLE','CLT','CLP','CLO','CLOG','CLPR','CLF',
  'CZCLS','CZCLG','CZCLC','CZCLI','CZCLE','CZCLT','CZCLP','CZCLO','CZCLOG','CZCLPR','CZCLF');
INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow) VALUES
  ('CLS', 'S.StoreID', 'StoreID', 4, 'Mã kho', 'Like', '', 1), ('CLS', 'S.StoreName', 'StoreName', 4, 'Tên kho', 'Like', '', 2),
  ('CLS', 'S.BranchID', 'BranchID', 4, 'Đơn vị', 'Like', '', 3), ('CLS', 'S.KindID', 'KindID', 4, 'Loại kho', 'Like', '', 4),
  ('CLS', 'S.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 5),
  ('CLG', 'G.ItemGrpID', 'ItemGrpID', 4, 'Mã loại', 'Like', '', 1), ('CLG', 'G.ItemGrpName', 'ItemGrpName', 4, 'Tên loại hàng', 'Like', '', 2),
  ('CLG', 'G.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 3),
  ('CLC', 'C.ItemCateID', 'ItemCateID', 4, 'Mã nhóm', 'Like', '', 1), ('CLC', 'C.ItemCateName', 'ItemCateName', 4, 'Tên nhóm hàng', 'Like', '', 2),
  ('CLC', 'C.ItemGrpID', 'ItemGrpID', 4, 'Loại hàng', 'Like', '', 3), ('CLC', 'C.KindID', 'KindID', 4, 'Kiểu', 'Like', '', 4),
  ('CLC', 'C.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 5),
  ('CLI', 'I.ItemID', 'ItemID', 4, 'Mã hàng', 'Like', '', 1), ('CLI', 'I.ItemName', 'ItemName', 4, 'Tên hàng', 'Like', '', 2),
  ('CLI', 'I.ItemCateID', 'ItemCateID', 4, 'Nhóm hàng', 'Like', '', 3), ('CLI', 'I.Model', 'Model', 4, 'Model', 'Like', '', 4),
  ('CLI', 'C.KindID', 'KindID', 4, 'Kiểu nhóm', 'Like', '', 5), ('CLI', 'I.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 6),
  ('CLR', 'DATE(S.SoldDate)', 'SoldDate', 3, 'Ngày bán', '=', '', 1), ('CLR', 'S.SeriNo', 'SeriNo', 4, 'Số serial', 'Like', '', 2),
  ('CLR', 'S.ItemID', 'ItemID', 4, 'Mã hàng', 'Like', '', 3), ('CLR', 'S.SoldEntry', 'SoldEntry', 4, 'Chứng từ bán', 'Like', '', 4),
  ('CLE', 'E.ErrorID', 'ErrorID', 4, 'Mã lỗi', 'Like', '', 1), ('CLE', 'E.ErrorName', 'ErrorName', 4, 'Tên lỗi', 'Like', '', 2),
  ('CLE', 'E.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 3),
  ('CLT', 'R.ReasonID', 'ReasonID', 4, 'Mã lý do', 'Like', '', 1), ('CLT', 'R.ReasonName', 'ReasonName', 4, 'Lý do lỗi', 'Like', '', 2),
  ('CLT', 'R.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 3),
  ('CLP', 'P.ProvinceID', 'ProvinceID', 4, 'Mã tỉnh', 'Like', '', 1), ('CLP', 'P.ProvinceName', 'ProvinceName', 4, 'Tên tỉnh thành', 'Like', '', 2),
  ('CLP', 'P.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 3),
  ('CLO', 'O.ObjectID', 'ObjectID', 4, 'Mã đối tượng', 'Like', '', 1), ('CLO', 'O.ObjectName', 'ObjectName', 4, 'Tên đối tượng', 'Like', '', 2),
  ('CLO', 'O.ObjCateID', 'ObjCateID', 4, 'Nhóm', 'Like', '', 3), ('CLO', 'O.ProvinceID', 'ProvinceID', 4, 'Tỉnh thành', 'Like', '', 4),
  ('CLO', 'O.Mobile', 'Mobile', 4, 'Di động', 'Like', '', 5), ('CLO', 'O.IsCustomer', 'IsCustomer', 5, 'Khách hàng', '=', '', 6),
  ('CLO', 'O.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 7),
  ('CLOG', 'G.ObjCateID', 'ObjCateID', 4, 'Mã nhóm', 'Like', '', 1), ('CLOG', 'G.ObjCateName', 'ObjCateName', 4, 'Tên nhóm', 'Like', '', 2),
  ('CLOG', 'G.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 3),
  ('CLPR', 'P.PRID', 'PRID', 4, 'Mã lý do', 'Like', '', 1), ('CLPR', 'P.PRName', 'PRName', 4, 'Lý do thu/chi', 'Like', '', 2),
  ('CLPR', 'P.KindID', 'KindID', 4, 'Thu (T) / chi (C)', 'Like', '', 3), ('CLPR', 'P.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 4),
  ('CLF', 'F.ServFeeID', 'ServFeeID', 4, 'Mã phí', 'Like', '', 1), ('CLF', 'F.ServFeeName', 'ServFeeName', 4, 'Phí dịch vụ', 'Like', '', 2),
  ('CLF', 'F.IsLocked', 'IsLocked', 5, 'Ngưng sử dụng', '=', '', 3),
  ('CZCLS', 'S.StoreID', 'StoreID', 4, 'Mã kho', 'Like', '', 1), ('CZCLS', 'S.StoreName', 'StoreName', 4, 'Tên kho', 'Like', '', 2),
  ('CZCLG', 'G.ItemGrpID', 'ItemGrpID', 4, 'Mã loại', 'Like', '', 1), ('CZCLG', 'G.ItemGrpName', 'ItemGrpName', 4, 'Tên loại', 'Like', '', 2),
  ('CZCLC', 'C.ItemCateID', 'ItemCateID', 4, 'Mã nhóm', 'Like', '', 1), ('CZCLC', 'C.ItemCateName', 'ItemCateName', 4, 'Tên nhóm', 'Like', '', 2),
  ('CZCLI', 'I.ItemID', 'ItemID', 4, 'Mã hàng', 'Like', '', 1), ('CZCLI', 'I.ItemName', 'ItemName', 4, 'Tên hàng', 'Like', '', 2),
  ('CZCLE', 'E.ErrorID', 'ErrorID', 4, 'Mã lỗi', 'Like', '', 1), ('CZCLE', 'E.ErrorName', 'ErrorName', 4, 'Tên lỗi', 'Like', '', 2),
  ('CZCLT', 'R.ReasonID', 'ReasonID', 4, 'Mã lý do', 'Like', '', 1), ('CZCLT', 'R.ReasonName', 'ReasonName', 4, 'Lý do', 'Like', '', 2),
  ('CZCLP', 'P.ProvinceID', 'ProvinceID', 4, 'Mã tỉnh', 'Like', '', 1), ('CZCLP', 'P.ProvinceName', 'ProvinceName', 4, 'Tên tỉnh', 'Like', '', 2),
  ('CZCLO', 'O.ObjectID', 'ObjectID', 4, 'Mã đối tượng', 'Like', '', 1), ('CZCLO', 'O.ObjectName', 'ObjectName', 4, 'Tên đối tượng', 'Like', '', 2),
  ('CZCLOG', 'G.ObjCateID', 'ObjCateID', 4, 'Mã nhóm', 'Like', '', 1), ('CZCLOG', 'G.ObjCateName', 'ObjCateName', 4, 'Tên nhóm', 'Like', '', 2),
  ('CZCLPR', 'P.PRID', 'PRID', 4, 'Mã lý do', 'Like', '', 1), ('CZCLPR', 'P.PRName', 'PRName', 4, 'Lý do thu/chi', 'Like', '', 2),
  ('CZCLF', 'F.ServFeeID', 'ServFeeID', 4, 'Mã phí', 'Like', '', 1), ('CZCLF', 'F.ServFeeName', 'ServFeeName', 4, 'Phí dịch vụ', 'Like', '', 2);

-- Print-list picker sources (CZ_spPrintListed_Find appends the WHERE; the Except strings of the callers use these
-- aliases or bare names).
REPLACE INTO CZ_tblPrintSource (FilterID, SqlText, OrderBy) VALUES
  ('CLS', 'SELECT S.StoreID AS PrintID, S.StoreName AS PrintName FROM CL_tblStoreList S', 'PrintID'),
  ('CLG', 'SELECT G.ItemGrpID AS PrintID, G.ItemGrpName AS PrintName FROM CL_tblItemGrp G', 'PrintID'),
  ('CLC', 'SELECT C.ItemCateID AS PrintID, C.ItemCateName AS PrintName FROM CL_tblItemCate C', 'PrintID'),
  ('CLI', 'SELECT I.ItemID AS PrintID, I.ItemName AS PrintName FROM CL_tblItemList I LEFT JOIN (SELECT ItemCateID AS CateID, KindID FROM CL_tblItemCate) C ON C.CateID = I.ItemCateID', 'PrintID'),
  ('CLE', 'SELECT E.ErrorID AS PrintID, E.ErrorName AS PrintName FROM CL_tblErrorList E', 'PrintID'),
  ('CLT', 'SELECT R.ReasonID AS PrintID, R.ReasonName AS PrintName FROM CL_tblReasonList R', 'PrintID'),
  ('CLP', 'SELECT P.ProvinceID AS PrintID, P.ProvinceName AS PrintName FROM CL_tblProvinceList P', 'PrintID'),
  ('CLO', 'SELECT O.ObjectID AS PrintID, O.ObjectName AS PrintName FROM CL_tblObjectList O', 'PrintID'),
  ('CLOG', 'SELECT G.ObjCateID AS PrintID, G.ObjCateName AS PrintName FROM CL_tblObjectCate G', 'PrintID'),
  ('CLPR', 'SELECT P.PRID AS PrintID, P.PRName AS PrintName FROM CL_tblPRList P', 'PrintID'),
  ('CLF', 'SELECT F.ServFeeID AS PrintID, F.ServFeeName AS PrintName FROM CL_tblServFee F', 'PrintID');
