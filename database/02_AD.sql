-- Normevel customer database, part 02: AD (administration) tables and procedures.
-- MariaDB SQL, loaded by stubs/SqlServer/start.sh as `mariadb normevel < file` on every start: re-runnable.
-- Conventions: SqlClient parameter @X is procedure parameter p_X; @iSave is 2 for add, 3 for edit; *_Find procedures
-- run `SELECT ... FROM (...) alias` + p_Where. Passwords are stored as SHA2(password, 256) hex, checked by
-- AD_spUserList_Veri (the program sends them in plain text).

-- ---------------------------------------------------------------------------------------------------------------
-- Tables
-- ---------------------------------------------------------------------------------------------------------------
DROP TABLE IF EXISTS AD_tblModuleList;
CREATE TABLE AD_tblModuleList (
  ModuleID   VARCHAR(5)   NOT NULL PRIMARY KEY,
  ModuleName VARCHAR(100) NOT NULL DEFAULT '',
  iRow       INT NOT NULL DEFAULT 0
);

DROP TABLE IF EXISTS AD_tblMenuList;
CREATE TABLE AD_tblMenuList (
  MenuID   VARCHAR(5)   NOT NULL PRIMARY KEY,
  MenuName VARCHAR(100) NOT NULL DEFAULT '',
  Tooltips VARCHAR(200) NOT NULL DEFAULT '',
  ModuleID VARCHAR(5)   NOT NULL,
  ParentID VARCHAR(5)   NOT NULL,                       -- = MenuID for the roots of a module's tree
  IsParent TINYINT(1) NOT NULL DEFAULT 0,
  CanAdd   TINYINT(1) NOT NULL DEFAULT 0,
  CanEdit  TINYINT(1) NOT NULL DEFAULT 0,
  CanDel   TINYINT(1) NOT NULL DEFAULT 0,
  CanPrt   TINYINT(1) NOT NULL DEFAULT 0,
  CanSPC   TINYINT(1) NOT NULL DEFAULT 0,
  CZID     VARCHAR(20)  NOT NULL DEFAULT '',
  Remark   VARCHAR(500) NOT NULL DEFAULT '',
  UrlLink  VARCHAR(500) NOT NULL DEFAULT '',
  iRow     INT NOT NULL DEFAULT 0
);

DROP TABLE IF EXISTS AD_tblBranchList;
CREATE TABLE AD_tblBranchList (
  BranchID   VARCHAR(5)   NOT NULL PRIMARY KEY,
  BranchName VARCHAR(200) NOT NULL DEFAULT '',
  BranchAddr VARCHAR(300) NOT NULL DEFAULT '',
  Tel        VARCHAR(50)  NOT NULL DEFAULT '',
  Fax        VARCHAR(50)  NOT NULL DEFAULT '',
  Email      VARCHAR(100) NOT NULL DEFAULT '',
  Web        VARCHAR(100) NOT NULL DEFAULT '',
  TaxCode    VARCHAR(30)  NOT NULL DEFAULT '',
  InsurCode  VARCHAR(30)  NOT NULL DEFAULT '',
  Director   VARCHAR(100) NOT NULL DEFAULT '',
  Title      VARCHAR(100) NOT NULL DEFAULT '',
  CodeID     VARCHAR(5)   NOT NULL DEFAULT '',          -- branch code used in document numbers ([BranchID])
  PrintLine1 VARCHAR(300) NOT NULL DEFAULT '',
  PrintLine2 VARCHAR(300) NOT NULL DEFAULT '',
  PrintLine3 VARCHAR(300) NOT NULL DEFAULT '',
  IsLocked   TINYINT(1) NOT NULL DEFAULT 0,
  Logo       LONGBLOB NULL,
  CreatorID  VARCHAR(20) NOT NULL DEFAULT '',
  CreatedDate DATETIME(3) NOT NULL
);

DROP TABLE IF EXISTS AD_tblUserGrp;
CREATE TABLE AD_tblUserGrp (
  UserGrpID   VARCHAR(5)   NOT NULL PRIMARY KEY,
  UserGrpName VARCHAR(100) NOT NULL DEFAULT '',
  IsLocked    TINYINT(1) NOT NULL DEFAULT 0,
  CreatorID   VARCHAR(20) NOT NULL DEFAULT '',
  CreatedDate DATETIME(3) NOT NULL
);

DROP TABLE IF EXISTS AD_tblUserList;
CREATE TABLE AD_tblUserList (
  UserID     VARCHAR(20)  NOT NULL PRIMARY KEY,
  UserName   VARCHAR(100) NOT NULL DEFAULT '',
  BranchID   VARCHAR(5)   NOT NULL DEFAULT '',
  UserGrpID  VARCHAR(5)   NOT NULL DEFAULT '',
  EmailAddr  VARCHAR(100) NOT NULL DEFAULT '',
  UserPass   VARCHAR(64)  NOT NULL DEFAULT '',          -- SHA2(password, 256)
  IsAdmin    TINYINT(1) NOT NULL DEFAULT 0,
  IsLocked   TINYINT(1) NOT NULL DEFAULT 0,
  UserRoles  TINYINT UNSIGNED NOT NULL DEFAULT 1,       -- 9 super user; >= 7 administrator functions
  iMenu      TINYINT UNSIGNED NOT NULL DEFAULT 1,       -- 1 menu pinned, 2 auto-hide
  StartID    VARCHAR(10)  NOT NULL DEFAULT '',          -- menu opened after login
  LineID1    VARCHAR(3)   NOT NULL DEFAULT '',
  LineID2    VARCHAR(3)   NOT NULL DEFAULT '',
  LineID3    VARCHAR(3)   NOT NULL DEFAULT '',
  CreatorID  VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3) NOT NULL
);

-- Connection lines (combo "LineID"); users get LineID1..3 in AD_tblUserList.
DROP TABLE IF EXISTS AD_tblUserLine;
CREATE TABLE AD_tblUserLine (
  LineID   VARCHAR(3)   NOT NULL PRIMARY KEY,
  LineName VARCHAR(100) NOT NULL DEFAULT ''
);

DROP TABLE IF EXISTS AD_tblUserEmail;
CREATE TABLE AD_tblUserEmail (
  UserID    VARCHAR(20)  NOT NULL PRIMARY KEY,
  EmailAddr VARCHAR(100) NOT NULL DEFAULT '',
  EmailPass VARCHAR(200) NOT NULL DEFAULT '',
  EmailHost VARCHAR(100) NOT NULL DEFAULT '',
  EmailPort INT NOT NULL DEFAULT 587,
  IsSSL     TINYINT(1) NOT NULL DEFAULT 1
);

-- Sessions that passed AD_spUserList_Veri; rows of closed connections are dropped when the list is read.
DROP TABLE IF EXISTS AD_tblUserOnline;
CREATE TABLE AD_tblUserOnline (
  ConnectionID BIGINT UNSIGNED NOT NULL PRIMARY KEY,
  UserID       VARCHAR(20)  NOT NULL,
  Connect_time DATETIME(3)  NOT NULL,
  AppDate      DATETIME(3)  NULL,
  LineID       VARCHAR(3)   NOT NULL DEFAULT '',
  WorkStation  VARCHAR(100) NOT NULL DEFAULT '',
  AddressIP    VARCHAR(100) NOT NULL DEFAULT ''
);

DROP TABLE IF EXISTS AD_tblPeriodList;
CREATE TABLE AD_tblPeriodList (
  PeriodID   VARCHAR(10)  NOT NULL PRIMARY KEY,         -- yyyy/MM
  PeriodName VARCHAR(100) NOT NULL DEFAULT '',
  Date1      DATETIME(3)  NOT NULL,
  Date2      DATETIME(3)  NOT NULL,
  iPeriodic  TINYINT UNSIGNED NOT NULL DEFAULT 1        -- 1 month
);

DROP TABLE IF EXISTS AD_tblSetup;
CREATE TABLE AD_tblSetup (
  BranchID  VARCHAR(5)  NOT NULL PRIMARY KEY,
  PeriodID1 VARCHAR(10) NOT NULL DEFAULT '',            -- open working window: first period
  PeriodID2 VARCHAR(10) NOT NULL DEFAULT '',            -- last period
  MStoreID  VARCHAR(20) NOT NULL DEFAULT '',
  ReturnDay TINYINT UNSIGNED NOT NULL DEFAULT 3,
  WeekOff   TINYINT UNSIGNED NOT NULL DEFAULT 2
);

-- Transactions and their numbering pattern: segments split by '|': literal text, [BranchID], [ObjectID], [yy],
-- [yyyy], [yyMM], [yyyyMM], [yyMMdd], and '####' (counter width).
DROP TABLE IF EXISTS AD_tblTransList;
CREATE TABLE AD_tblTransList (
  TransID   VARCHAR(5)   NOT NULL PRIMARY KEY,
  TransName VARCHAR(100) NOT NULL DEFAULT '',
  AutoText  VARCHAR(100) NOT NULL DEFAULT '',
  ModuleID  VARCHAR(5)   NOT NULL DEFAULT '',
  iRow      INT NOT NULL DEFAULT 0
);

-- Fields that may get a per-user default value (AD_frmDefaultValue), per menu and table ("List" header, "Item" line).
DROP TABLE IF EXISTS AD_tblDefaultField;
CREATE TABLE AD_tblDefaultField (
  MRowID     VARCHAR(15)  NOT NULL PRIMARY KEY,
  MenuID     VARCHAR(10)  NOT NULL,
  TableID    VARCHAR(10)  NOT NULL DEFAULT 'List',
  ColumnID   VARCHAR(50)  NOT NULL,
  ColCaption VARCHAR(100) NOT NULL DEFAULT '',
  iRow       INT NOT NULL DEFAULT 0
);

DROP TABLE IF EXISTS AD_tblDefaultValue;
CREATE TABLE AD_tblDefaultValue (
  UserID       VARCHAR(20) NOT NULL,
  MRowID       VARCHAR(15) NOT NULL,
  DefaultValue VARCHAR(25) NOT NULL DEFAULT '',
  PRIMARY KEY (UserID, MRowID)
);

DROP TABLE IF EXISTS AD_tblZaloLormenix;
CREATE TABLE AD_tblZaloLormenix (
  iRowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Token  VARCHAR(500) NOT NULL DEFAULT '',
  ZaloOA VARCHAR(100) NOT NULL DEFAULT '',
  TempWR VARCHAR(50)  NOT NULL DEFAULT '',
  TempWW VARCHAR(50)  NOT NULL DEFAULT '',
  TempWF VARCHAR(50)  NOT NULL DEFAULT '',
  TempWT VARCHAR(50)  NOT NULL DEFAULT ''
);

DROP TABLE IF EXISTS AD_tblZaloLogs;
CREATE TABLE AD_tblZaloLogs (
  iRowID      BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  WRowID      VARCHAR(25) NOT NULL,
  ZaloCode    VARCHAR(10) NOT NULL DEFAULT '',
  CreatorID   VARCHAR(20) NOT NULL DEFAULT '',
  CreatedDate DATETIME(3) NOT NULL,
  KEY IX_ZaloLogs (WRowID)
);

-- ---------------------------------------------------------------------------------------------------------------
-- Procedures
-- ---------------------------------------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS AD_rptAuditLogs;
DROP PROCEDURE IF EXISTS AD_spBranchList_Allow;
DROP PROCEDURE IF EXISTS AD_spBranchList_Find;
DROP PROCEDURE IF EXISTS AD_spBranchList_Save;
DROP PROCEDURE IF EXISTS AD_spBranchList_Del;
DROP PROCEDURE IF EXISTS AD_spBranchList_Pic;
DROP PROCEDURE IF EXISTS AD_spChangeKey_Chk;
DROP PROCEDURE IF EXISTS AD_spChangeKey_Run;
DROP PROCEDURE IF EXISTS AD_spDefaultValue_Get;
DROP PROCEDURE IF EXISTS AD_spDefaultValue_Load;
DROP PROCEDURE IF EXISTS AD_spDefaultValue_Save;
DROP PROCEDURE IF EXISTS AD_spEntry_Get;
DROP PROCEDURE IF EXISTS AD_spExecBackup;
DROP PROCEDURE IF EXISTS AD_spExecBalCalc;
DROP PROCEDURE IF EXISTS AD_spExecMaint;
DROP PROCEDURE IF EXISTS AD_spExecTask;
DROP PROCEDURE IF EXISTS AD_spMenuAllow_Copy;
DROP PROCEDURE IF EXISTS AD_spMenuAllow_Load;
DROP PROCEDURE IF EXISTS AD_spMenuAllow_Save;
DROP PROCEDURE IF EXISTS AD_spMenuList_Edit;
DROP PROCEDURE IF EXISTS AD_spMenuList_Get;
DROP PROCEDURE IF EXISTS AD_spMenuList_Order;
DROP PROCEDURE IF EXISTS AD_spMenuList_Save;
DROP PROCEDURE IF EXISTS AD_spModuleList_Get;
DROP PROCEDURE IF EXISTS AD_spPeriodList_Get;
DROP PROCEDURE IF EXISTS AD_spSetup_Load;
DROP PROCEDURE IF EXISTS AD_spSetup_Save;
DROP PROCEDURE IF EXISTS AD_spShortcut;
DROP PROCEDURE IF EXISTS AD_spTransAuto_Chk;
DROP PROCEDURE IF EXISTS AD_spTransAuto_Last;
DROP PROCEDURE IF EXISTS AD_spUserEmail_Get;
DROP PROCEDURE IF EXISTS AD_spUserEmail_Save;
DROP PROCEDURE IF EXISTS AD_spUserGrp_Del;
DROP PROCEDURE IF EXISTS AD_spUserGrp_Find;
DROP PROCEDURE IF EXISTS AD_spUserGrp_Save;
DROP PROCEDURE IF EXISTS AD_spUserLine_Get;
DROP PROCEDURE IF EXISTS AD_spUserLine_Save;
DROP PROCEDURE IF EXISTS AD_spUserList_DBA;
DROP PROCEDURE IF EXISTS AD_spUserList_Del;
DROP PROCEDURE IF EXISTS AD_spUserList_Find;
DROP PROCEDURE IF EXISTS AD_spUserList_Online;
DROP PROCEDURE IF EXISTS AD_spUserList_Reset;
DROP PROCEDURE IF EXISTS AD_spUserList_Save;
DROP PROCEDURE IF EXISTS AD_spUserList_Start;
DROP PROCEDURE IF EXISTS AD_spUserList_Veri;
DROP PROCEDURE IF EXISTS AD_spZaloLogs_Get;
DROP PROCEDURE IF EXISTS AD_spZaloLogs_Save;
DROP PROCEDURE IF EXISTS WM_spWarranty_DBA;
DROP PROCEDURE IF EXISTS CL_spItemSeri_Scan;

DELIMITER $$

-- ---- menus and modules ------------------------------------------------------------------------------------------
CREATE PROCEDURE AD_spModuleList_Get()
BEGIN
  SELECT ModuleID, ModuleName, iRow FROM AD_tblModuleList ORDER BY iRow, ModuleID;
END$$

-- The menu tree of the user signed in on this connection (AD_spUserList_Veri lists it online): the menus the user
-- may run in some branch, and the parents of those; role 9, or a connection with no signed-in user, sees every menu.
CREATE PROCEDURE AD_spMenuList_Get()
BEGIN
  DECLARE v_UserID VARCHAR(20) DEFAULT (SELECT UserID FROM AD_tblUserOnline WHERE ConnectionID = CONNECTION_ID());
  SELECT M.MenuID, M.MenuName, M.Tooltips, M.ModuleID, M.ParentID, M.IsParent, M.iRow
  FROM AD_tblMenuList M
  WHERE v_UserID IS NULL OR EXISTS (SELECT 1 FROM AD_tblUserList U WHERE U.UserID = v_UserID AND U.UserRoles >= 9)
     OR EXISTS (SELECT 1 FROM AD_tblMenuAllow A JOIN AD_tblMenuList C ON C.MenuID = A.MenuID
                WHERE A.UserID = v_UserID AND A.IsRun = 1 AND (C.MenuID = M.MenuID OR (M.IsParent = 1 AND C.ParentID = M.MenuID)))
  ORDER BY M.ModuleID, M.iRow, M.MenuID;
END$$

CREATE PROCEDURE AD_spMenuList_Edit(IN p_ModuleID VARCHAR(5))
BEGIN
  SELECT MenuID, MenuName, Tooltips, ModuleID, ParentID, IsParent, CanAdd, CanEdit, CanDel, CanPrt, CanSPC, CZID,
         Remark, UrlLink, iRow
  FROM AD_tblMenuList WHERE ModuleID = p_ModuleID ORDER BY iRow, MenuID;
END$$

CREATE PROCEDURE AD_spMenuList_Save(IN p_MenuID VARCHAR(5), IN p_MenuName VARCHAR(100), IN p_Tooltips VARCHAR(200),
  IN p_ModuleID VARCHAR(5), IN p_ParentID VARCHAR(5), IN p_IsParent TINYINT, IN p_CanAdd TINYINT, IN p_CanEdit TINYINT,
  IN p_CanDel TINYINT, IN p_CanPrt TINYINT, IN p_CanSPC TINYINT, IN p_CZID VARCHAR(20), IN p_Remark VARCHAR(500),
  IN p_UrlLink VARCHAR(500), IN p_iRow INT)
BEGIN
  INSERT INTO AD_tblMenuList (MenuID, MenuName, Tooltips, ModuleID, ParentID, IsParent, CanAdd, CanEdit, CanDel, CanPrt,
                              CanSPC, CZID, Remark, UrlLink, iRow)
  VALUES (p_MenuID, IFNULL(p_MenuName, ''), IFNULL(p_Tooltips, ''), p_ModuleID, IFNULL(NULLIF(p_ParentID, ''), p_MenuID),
          JS_fnBit(p_IsParent), JS_fnBit(p_CanAdd), JS_fnBit(p_CanEdit), JS_fnBit(p_CanDel), JS_fnBit(p_CanPrt),
          JS_fnBit(p_CanSPC), IFNULL(p_CZID, ''), IFNULL(p_Remark, ''), IFNULL(p_UrlLink, ''), IFNULL(p_iRow, 0))
  ON DUPLICATE KEY UPDATE MenuName = VALUES(MenuName), Tooltips = VALUES(Tooltips), ModuleID = VALUES(ModuleID),
    ParentID = VALUES(ParentID), IsParent = VALUES(IsParent), CanAdd = VALUES(CanAdd), CanEdit = VALUES(CanEdit),
    CanDel = VALUES(CanDel), CanPrt = VALUES(CanPrt), CanSPC = VALUES(CanSPC), CZID = VALUES(CZID),
    Remark = VALUES(Remark), UrlLink = IF(VALUES(UrlLink) = '', UrlLink, VALUES(UrlLink)), iRow = VALUES(iRow);
END$$

CREATE PROCEDURE AD_spMenuList_Order(IN p_MenuID VARCHAR(5), IN p_ParentID VARCHAR(5), IN p_iRow INT)
BEGIN
  UPDATE AD_tblMenuList SET ParentID = IFNULL(NULLIF(p_ParentID, ''), p_MenuID), iRow = IFNULL(p_iRow, 0)
  WHERE MenuID = p_MenuID;
END$$

-- ---- rights ------------------------------------------------------------------------------------------------------
-- Every unlocked user x every screen menu of the branch, with the rights held (0 where none).
CREATE PROCEDURE AD_spMenuAllow_Load(IN p_BranchID VARCHAR(5))
BEGIN
  SELECT U.UserID, U.UserName, M.ModuleID, M.MenuID, M.MenuName, IFNULL(p_BranchID, '') AS BranchID,
         JS_fnBit(A.IsRun) AS IsRun, JS_fnBit(A.IsAdd) AS IsAdd, JS_fnBit(A.IsEdit) AS IsEdit,
         JS_fnBit(A.IsDel) AS IsDel, JS_fnBit(A.IsPrt) AS IsPrt, JS_fnByte(A.iSPC) AS iSPC,
         M.CanAdd, M.CanEdit, M.CanDel, M.CanPrt, M.CanSPC
  FROM AD_tblUserList U
  CROSS JOIN AD_tblMenuList M
  LEFT JOIN AD_tblMenuAllow A ON A.UserID = U.UserID AND A.MenuID = M.MenuID AND A.BranchID = IFNULL(p_BranchID, '')
  WHERE U.IsLocked = 0 AND M.IsParent = 0
  ORDER BY U.UserID, M.ModuleID, M.iRow, M.MenuID;
END$$

CREATE PROCEDURE AD_spMenuAllow_Save(IN p_BranchID VARCHAR(5), IN p_UserID VARCHAR(20), IN p_MenuID VARCHAR(5),
  IN p_IsRun TINYINT, IN p_IsAdd TINYINT, IN p_IsEdit TINYINT, IN p_IsDel TINYINT, IN p_IsPrt TINYINT, IN p_iSPC INT)
BEGIN
  REPLACE INTO AD_tblMenuAllow (UserID, BranchID, MenuID, IsRun, IsAdd, IsEdit, IsDel, IsPrt, iSPC)
  VALUES (p_UserID, IFNULL(p_BranchID, ''), p_MenuID, JS_fnBit(p_IsRun), JS_fnBit(p_IsAdd), JS_fnBit(p_IsEdit),
          JS_fnBit(p_IsDel), JS_fnBit(p_IsPrt), IFNULL(p_iSPC, 0));
END$$

-- Copies user 1's rights on the module's menus (every branch) to user 2.
CREATE PROCEDURE AD_spMenuAllow_Copy(IN p_UserID1 VARCHAR(20), IN p_UserID2 VARCHAR(20), IN p_ModuleID VARCHAR(5))
BEGIN
  IF IFNULL(p_UserID1, '') <> IFNULL(p_UserID2, '') THEN
    DELETE A FROM AD_tblMenuAllow A JOIN AD_tblMenuList M ON M.MenuID = A.MenuID
    WHERE A.UserID = p_UserID2 AND M.ModuleID = p_ModuleID;
    INSERT INTO AD_tblMenuAllow (UserID, BranchID, MenuID, IsRun, IsAdd, IsEdit, IsDel, IsPrt, iSPC)
    SELECT p_UserID2, A.BranchID, A.MenuID, A.IsRun, A.IsAdd, A.IsEdit, A.IsDel, A.IsPrt, A.iSPC
    FROM AD_tblMenuAllow A JOIN AD_tblMenuList M ON M.MenuID = A.MenuID
    WHERE A.UserID = p_UserID1 AND M.ModuleID = p_ModuleID;
  END IF;
END$$

-- ---- branches ----------------------------------------------------------------------------------------------------
-- Branches where the user may run the menu.
CREATE PROCEDURE AD_spBranchList_Allow(IN p_UserID VARCHAR(20), IN p_MenuID VARCHAR(10))
BEGIN
  SELECT B.BranchID, B.BranchName, B.BranchAddr, B.CodeID, B.IsLocked,
         JS_fnBit((SELECT MAX(A.IsEdit) FROM AD_tblMenuAllow A WHERE A.UserID = p_UserID AND A.BranchID = B.BranchID
                   AND (IFNULL(p_MenuID, '') = '' OR A.MenuID = p_MenuID))) AS IsEdit
  FROM AD_tblBranchList B
  WHERE B.IsLocked = 0
    AND EXISTS (SELECT 1 FROM AD_tblMenuAllow A
                WHERE A.UserID = p_UserID AND A.BranchID = B.BranchID AND A.IsRun = 1
                  AND (IFNULL(p_MenuID, '') = '' OR A.MenuID = p_MenuID))
  ORDER BY B.BranchID;
END$$

CREATE PROCEDURE AD_spBranchList_Find(IN p_Where TEXT)
BEGIN
  SET @AD_sql = CONCAT('SELECT B.BranchID, B.BranchName, B.BranchAddr, B.Tel, B.Fax, B.Email, B.Web, B.TaxCode, ',
    'B.InsurCode, B.Director, B.Title, B.CodeID, B.PrintLine1, B.PrintLine2, B.PrintLine3, B.IsLocked, B.Logo ',
    'FROM AD_tblBranchList B ', IFNULL(p_Where, ''), ' ORDER BY B.BranchID');
  PREPARE AD_st FROM @AD_sql;
  EXECUTE AD_st;
  DEALLOCATE PREPARE AD_st;
END$$

CREATE PROCEDURE AD_spBranchList_Save(IN p_BranchID VARCHAR(5), IN p_BranchName VARCHAR(200), IN p_BranchAddr VARCHAR(300),
  IN p_Tel VARCHAR(50), IN p_Fax VARCHAR(50), IN p_Email VARCHAR(100), IN p_Web VARCHAR(100), IN p_TaxCode VARCHAR(30),
  IN p_InsurCode VARCHAR(30), IN p_Director VARCHAR(100), IN p_Title VARCHAR(100), IN p_CodeID VARCHAR(5),
  IN p_PrintLine1 VARCHAR(300), IN p_PrintLine2 VARCHAR(300), IN p_PrintLine3 VARCHAR(300), IN p_IsLocked TINYINT,
  IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO AD_tblBranchList (BranchID, BranchName, BranchAddr, Tel, Fax, Email, Web, TaxCode, InsurCode, Director,
      Title, CodeID, PrintLine1, PrintLine2, PrintLine3, IsLocked, CreatorID, CreatedDate)
    VALUES (p_BranchID, IFNULL(p_BranchName, ''), IFNULL(p_BranchAddr, ''), IFNULL(p_Tel, ''), IFNULL(p_Fax, ''),
      IFNULL(p_Email, ''), IFNULL(p_Web, ''), IFNULL(p_TaxCode, ''), IFNULL(p_InsurCode, ''), IFNULL(p_Director, ''),
      IFNULL(p_Title, ''), IFNULL(p_CodeID, ''), IFNULL(p_PrintLine1, ''), IFNULL(p_PrintLine2, ''),
      IFNULL(p_PrintLine3, ''), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
    INSERT IGNORE INTO AD_tblSetup (BranchID, PeriodID1, PeriodID2, MStoreID)
    SELECT p_BranchID, PeriodID1, PeriodID2, '' FROM AD_tblSetup ORDER BY BranchID LIMIT 1;
  ELSE
    UPDATE AD_tblBranchList
    SET BranchName = IFNULL(p_BranchName, ''), BranchAddr = IFNULL(p_BranchAddr, ''), Tel = IFNULL(p_Tel, ''),
        Fax = IFNULL(p_Fax, ''), Email = IFNULL(p_Email, ''), Web = IFNULL(p_Web, ''), TaxCode = IFNULL(p_TaxCode, ''),
        InsurCode = IFNULL(p_InsurCode, ''), Director = IFNULL(p_Director, ''), Title = IFNULL(p_Title, ''),
        CodeID = IFNULL(p_CodeID, ''), PrintLine1 = IFNULL(p_PrintLine1, ''), PrintLine2 = IFNULL(p_PrintLine2, ''),
        PrintLine3 = IFNULL(p_PrintLine3, ''), IsLocked = JS_fnBit(p_IsLocked)
    WHERE BranchID = p_BranchID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'ADB'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_BranchID, p_BranchID,
                           0, '', 1);
END$$

CREATE PROCEDURE AD_spBranchList_Del(IN p_BranchID VARCHAR(5), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM AD_tblMenuAllow WHERE BranchID = p_BranchID;
  DELETE FROM AD_tblSetup WHERE BranchID = p_BranchID;
  DELETE FROM AD_tblBranchList WHERE BranchID = p_BranchID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'ADB'), p_CreatorID, 'Delete', p_BranchID, p_BranchID, 0, '', 1);
END$$

CREATE PROCEDURE AD_spBranchList_Pic(IN p_BranchID VARCHAR(5), IN p_Logo LONGBLOB, IN p_IsDel TINYINT)
BEGIN
  UPDATE AD_tblBranchList SET Logo = IF(IFNULL(p_IsDel, 0) <> 0, NULL, p_Logo) WHERE BranchID = p_BranchID;
END$$

-- ---- users and groups ---------------------------------------------------------------------------------------------
CREATE PROCEDURE AD_spUserList_Find(IN p_Where TEXT)
BEGIN
  SET @AD_sql = CONCAT('SELECT U.* FROM (SELECT L.UserID, L.UserName, L.BranchID, IFNULL(B.BranchName, '''') AS BranchName, ',
    'L.UserGrpID, IFNULL(G.UserGrpName, '''') AS UserGrpName, L.EmailAddr, L.IsAdmin, L.IsLocked, L.UserRoles, L.iMenu, ',
    'L.StartID, L.CreatorID, L.CreatedDate FROM AD_tblUserList L ',
    'LEFT JOIN AD_tblBranchList B ON B.BranchID = L.BranchID LEFT JOIN AD_tblUserGrp G ON G.UserGrpID = L.UserGrpID) U ',
    IFNULL(p_Where, ''), ' ORDER BY U.UserID');
  PREPARE AD_st FROM @AD_sql;
  EXECUTE AD_st;
  DEALLOCATE PREPARE AD_st;
END$$

CREATE PROCEDURE AD_spUserList_Save(IN p_UserID VARCHAR(20), IN p_UserName VARCHAR(100), IN p_BranchID VARCHAR(5),
  IN p_UserGrpID VARCHAR(5), IN p_UserPass VARCHAR(100), IN p_EmailAddr VARCHAR(100), IN p_IsAdmin TINYINT,
  IN p_IsLocked TINYINT, IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO AD_tblUserList (UserID, UserName, BranchID, UserGrpID, EmailAddr, UserPass, IsAdmin, IsLocked, UserRoles,
                                CreatorID, CreatedDate)
    VALUES (UPPER(p_UserID), IFNULL(p_UserName, ''), IFNULL(p_BranchID, ''), IFNULL(p_UserGrpID, ''),
            IFNULL(p_EmailAddr, ''), SHA2(IFNULL(p_UserPass, ''), 256), JS_fnBit(p_IsAdmin), JS_fnBit(p_IsLocked),
            IF(JS_fnBit(p_IsAdmin) = 1, 7, 1), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE AD_tblUserList
    SET UserName = IFNULL(p_UserName, ''), BranchID = IFNULL(p_BranchID, ''), UserGrpID = IFNULL(p_UserGrpID, ''),
        EmailAddr = IFNULL(p_EmailAddr, ''), IsAdmin = JS_fnBit(p_IsAdmin), IsLocked = JS_fnBit(p_IsLocked),
        UserRoles = IF(UserRoles >= 9, UserRoles, IF(JS_fnBit(p_IsAdmin) = 1, 7, 1)),
        UserPass = IF(IFNULL(p_UserPass, '') = '', UserPass, SHA2(p_UserPass, 256))
    WHERE UserID = p_UserID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'ADU'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_UserID, p_UserID,
                           0, '', 1);
END$$

CREATE PROCEDURE AD_spUserList_Del(IN p_UserID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  DELETE FROM AD_tblMenuAllow WHERE UserID = p_UserID;
  DELETE FROM AD_tblGridHide WHERE UserID = p_UserID;
  DELETE FROM AD_tblDefaultValue WHERE UserID = p_UserID;
  DELETE FROM AD_tblUserEmail WHERE UserID = p_UserID;
  DELETE FROM AD_tblUserList WHERE UserID = p_UserID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'ADU'), IFNULL(p_CreatorID, p_UserID), 'Delete', p_UserID, p_UserID, 0, '', 1);
END$$

-- Returns UserID and IsVerified (1 when the password matches) for an existing account, and lists this session
-- as online when it does.
CREATE PROCEDURE AD_spUserList_Veri(IN p_UserID VARCHAR(20), IN p_PassText VARCHAR(100))
BEGIN
  DECLARE v_Host VARCHAR(100) DEFAULT '';
  IF EXISTS (SELECT 1 FROM AD_tblUserList WHERE UserID = p_UserID AND IsLocked = 0
             AND UserPass = SHA2(IFNULL(p_PassText, ''), 256)) THEN
    SET v_Host = IFNULL((SELECT HOST FROM information_schema.PROCESSLIST WHERE ID = CONNECTION_ID()), '');
    REPLACE INTO AD_tblUserOnline (ConnectionID, UserID, Connect_time, LineID, WorkStation, AddressIP)
    SELECT CONNECTION_ID(), UserID, NOW(3), LineID1, @@hostname, SUBSTRING_INDEX(v_Host, ':', 1)
    FROM AD_tblUserList WHERE UserID = p_UserID;
  END IF;
  SELECT UserID, JS_fnByte(IsLocked = 0 AND UserPass = SHA2(IFNULL(p_PassText, ''), 256)) AS IsVerified
  FROM AD_tblUserList WHERE UserID = p_UserID;
END$$

CREATE PROCEDURE AD_spUserList_Reset(IN p_UserID VARCHAR(20), IN p_UserName VARCHAR(100), IN p_PassText VARCHAR(100),
  IN p_CreatorID VARCHAR(20))
BEGIN
  UPDATE AD_tblUserList
  SET UserName = IFNULL(NULLIF(p_UserName, ''), UserName), UserPass = SHA2(IFNULL(p_PassText, ''), 256)
  WHERE UserID = p_UserID;
  CALL AD_spAuditLogs_Save('ADU', IFNULL(p_CreatorID, p_UserID), 'Password', p_UserID, p_UserID, 0, '', 1);
END$$

CREATE PROCEDURE AD_spUserList_Start(IN p_UserID VARCHAR(20), IN p_StartID VARCHAR(10))
BEGIN
  UPDATE AD_tblUserList SET StartID = IFNULL(p_StartID, '') WHERE UserID = p_UserID;
END$$

-- Live sessions (one row per connection that logged in), dropping those whose connection has closed.
CREATE PROCEDURE AD_spUserList_Online()
BEGIN
  DELETE FROM AD_tblUserOnline
  WHERE ConnectionID NOT IN (SELECT ID FROM information_schema.PROCESSLIST);
  SELECT O.UserID, IFNULL(U.UserName, '') AS UserName, IFNULL(U.BranchID, '') AS BranchID, O.Connect_time, O.AppDate,
         O.LineID, O.WorkStation, O.AddressIP
  FROM AD_tblUserOnline O
  LEFT JOIN AD_tblUserList U ON U.UserID = O.UserID
  ORDER BY O.UserID, O.Connect_time;
END$$

-- Dashboard: activity per user between two dates (from the audit log).
CREATE PROCEDURE AD_spUserList_DBA(IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3))
BEGIN
  SELECT L.UserID, IFNULL(U.UserName, '') AS UserName, CAST(COUNT(*) AS INT) AS iAction,
         CAST(SUM(L.ActionID = 'Run') AS INT) AS iRun,
         CAST(SUM(L.ActionID IN ('Add', 'Edit', 'Delete', 'Save')) AS INT) AS iSave,
         CAST(SUM(L.ActionID IN ('Print', 'Preview')) AS INT) AS iPrint,
         MIN(L.CreatedDate) AS Date1, MAX(L.CreatedDate) AS Date2
  FROM AD_tblAuditLogs L
  LEFT JOIN AD_tblUserList U ON U.UserID = L.UserID
  WHERE L.RunDate BETWEEN DATE(IFNULL(p_Date1, CURDATE())) AND DATE(IFNULL(p_Date2, CURDATE()))
  GROUP BY L.UserID, U.UserName
  ORDER BY L.UserID;
END$$

CREATE PROCEDURE AD_spUserGrp_Find(IN p_Where TEXT)
BEGIN
  SET @AD_sql = CONCAT('SELECT G.UserGrpID, G.UserGrpName, G.IsLocked FROM AD_tblUserGrp G ', IFNULL(p_Where, ''),
                       ' ORDER BY G.UserGrpID');
  PREPARE AD_st FROM @AD_sql;
  EXECUTE AD_st;
  DEALLOCATE PREPARE AD_st;
END$$

CREATE PROCEDURE AD_spUserGrp_Save(IN p_UserGrpID VARCHAR(5), IN p_UserGrpName VARCHAR(100), IN p_IsLocked TINYINT,
  IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_iSave INT)
BEGIN
  IF p_iSave = 2 THEN
    INSERT INTO AD_tblUserGrp (UserGrpID, UserGrpName, IsLocked, CreatorID, CreatedDate)
    VALUES (p_UserGrpID, IFNULL(p_UserGrpName, ''), JS_fnBit(p_IsLocked), IFNULL(p_CreatorID, ''), NOW(3));
  ELSE
    UPDATE AD_tblUserGrp SET UserGrpName = IFNULL(p_UserGrpName, ''), IsLocked = JS_fnBit(p_IsLocked)
    WHERE UserGrpID = p_UserGrpID;
  END IF;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'AUG'), p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), p_UserGrpID,
                           p_UserGrpID, 0, '', 1);
END$$

-- A group that users still belong to is kept (the error makes the screen keep its row).
CREATE PROCEDURE AD_spUserGrp_Del(IN p_UserGrpID VARCHAR(5), IN p_MenuID VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  IF EXISTS (SELECT 1 FROM AD_tblUserList WHERE UserGrpID = p_UserGrpID) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Nhóm người dùng đang được sử dụng.';
  END IF;
  DELETE FROM AD_tblUserGrp WHERE UserGrpID = p_UserGrpID;
  CALL AD_spAuditLogs_Save(IFNULL(p_MenuID, 'AUG'), p_CreatorID, 'Delete', p_UserGrpID, p_UserGrpID, 0, '', 1);
END$$

CREATE PROCEDURE AD_spUserLine_Get()
BEGIN
  SELECT UserID, UserName, BranchID, LineID1, LineID2, LineID3
  FROM AD_tblUserList WHERE IsLocked = 0 ORDER BY UserID;
END$$

CREATE PROCEDURE AD_spUserLine_Save(IN p_UserID VARCHAR(20), IN p_LineID1 VARCHAR(3), IN p_LineID2 VARCHAR(3),
  IN p_LineID3 VARCHAR(3))
BEGIN
  UPDATE AD_tblUserList SET LineID1 = IFNULL(p_LineID1, ''), LineID2 = IFNULL(p_LineID2, ''),
                            LineID3 = IFNULL(p_LineID3, '')
  WHERE UserID = p_UserID;
END$$

CREATE PROCEDURE AD_spUserEmail_Get(IN p_UserID VARCHAR(20), IN p_CheckID VARCHAR(100))
BEGIN
  SELECT UserID, EmailAddr, EmailPass, EmailHost, EmailPort, IsSSL FROM AD_tblUserEmail WHERE UserID = p_UserID;
END$$

CREATE PROCEDURE AD_spUserEmail_Save(IN p_UserID VARCHAR(20), IN p_EmailAddr VARCHAR(100), IN p_EmailText VARCHAR(200),
  IN p_EmailHost VARCHAR(100), IN p_EmailPort INT, IN p_IsSSL TINYINT)
BEGIN
  REPLACE INTO AD_tblUserEmail (UserID, EmailAddr, EmailPass, EmailHost, EmailPort, IsSSL)
  VALUES (p_UserID, IFNULL(p_EmailAddr, ''), IFNULL(p_EmailText, ''), IFNULL(p_EmailHost, ''), IFNULL(p_EmailPort, 587),
          JS_fnBit(p_IsSSL));
END$$

-- ---- periods, setup, default values -----------------------------------------------------------------------------
CREATE PROCEDURE AD_spPeriodList_Get(IN p_iPeriodic INT)
BEGIN
  SELECT PeriodID, PeriodName, Date1, Date2, iPeriodic
  FROM AD_tblPeriodList WHERE p_iPeriodic = 0 OR iPeriodic = IFNULL(p_iPeriodic, 1) ORDER BY PeriodID;  -- 0: every period (report pickers)
END$$

CREATE PROCEDURE AD_spSetup_Load(IN p_BranchID VARCHAR(5))
BEGIN
  SELECT BranchID, PeriodID1, PeriodID2, MStoreID, ReturnDay, WeekOff FROM AD_tblSetup WHERE BranchID = p_BranchID;
END$$

CREATE PROCEDURE AD_spSetup_Save(IN p_BranchID VARCHAR(5), IN p_PeriodID1 VARCHAR(10), IN p_PeriodID2 VARCHAR(10),
  IN p_MStoreID VARCHAR(20), IN p_ReturnDay INT)
BEGIN
  INSERT INTO AD_tblSetup (BranchID, PeriodID1, PeriodID2, MStoreID, ReturnDay)
  VALUES (p_BranchID, IFNULL(p_PeriodID1, ''), IFNULL(p_PeriodID2, ''), IFNULL(p_MStoreID, ''), IFNULL(p_ReturnDay, 3))
  ON DUPLICATE KEY UPDATE PeriodID1 = VALUES(PeriodID1), PeriodID2 = VALUES(PeriodID2), MStoreID = VALUES(MStoreID),
    ReturnDay = VALUES(ReturnDay);
END$$

-- The fields of a menu that may get defaults, with the user's values (grid "ADV").
CREATE PROCEDURE AD_spDefaultValue_Get(IN p_UserID VARCHAR(20), IN p_MenuID VARCHAR(10))
BEGIN
  SELECT F.MRowID, F.MenuID, F.TableID, F.ColumnID, F.ColCaption, IFNULL(V.DefaultValue, '') AS DefaultValue, F.iRow
  FROM AD_tblDefaultField F
  LEFT JOIN AD_tblDefaultValue V ON V.MRowID = F.MRowID AND V.UserID = p_UserID
  WHERE F.MenuID = p_MenuID
  ORDER BY F.TableID, F.iRow, F.ColumnID;
END$$

CREATE PROCEDURE AD_spDefaultValue_Load(IN p_UserID VARCHAR(20))
BEGIN
  SELECT F.MenuID, F.TableID, F.ColumnID, V.DefaultValue
  FROM AD_tblDefaultValue V
  JOIN AD_tblDefaultField F ON F.MRowID = V.MRowID
  WHERE V.UserID = p_UserID AND V.DefaultValue <> ''
  ORDER BY F.MenuID, F.TableID, F.iRow;
END$$

CREATE PROCEDURE AD_spDefaultValue_Save(IN p_MRowID VARCHAR(15), IN p_UserID VARCHAR(20), IN p_DefaultValue VARCHAR(25))
BEGIN
  REPLACE INTO AD_tblDefaultValue (UserID, MRowID, DefaultValue) VALUES (p_UserID, p_MRowID, IFNULL(p_DefaultValue, ''));
END$$

-- ---- documents: numbering, shortcut, lookup, key change -------------------------------------------------------------
-- Highest counter already used after the fixed prefix (0 when none).
CREATE PROCEDURE AD_spTransAuto_Last(IN p_TransID VARCHAR(5), IN p_FixedID VARCHAR(30))
BEGIN
  SELECT CAST(IFNULL(MAX(CAST(SUBSTRING(EntryID, CHAR_LENGTH(p_FixedID) + 1) AS UNSIGNED)), 0) AS INT) AS LastNo
  FROM AD_tblEntry
  WHERE EntryID LIKE CONCAT(REPLACE(REPLACE(p_FixedID, '%', '\\%'), '_', '\\_'), '%')
    AND SUBSTRING(EntryID, CHAR_LENGTH(p_FixedID) + 1) REGEXP '^[0-9]+$';
END$$

-- Any row: the number is taken.
CREATE PROCEDURE AD_spTransAuto_Chk(IN p_TransID VARCHAR(5), IN p_NextID VARCHAR(30))
BEGIN
  SELECT EntryID, TransID FROM AD_tblEntry WHERE EntryID = p_NextID;
END$$

CREATE PROCEDURE AD_spShortcut(IN p_ShortcutID VARCHAR(30))
BEGIN
  SELECT TransID, EntryID, MRowID FROM AD_tblEntry WHERE EntryID = TRIM(p_ShortcutID) ORDER BY EntryDate DESC LIMIT 1;
END$$

-- A document by number. Module files may replace this with a version that returns their header columns.
-- A transaction's module may add its header columns: <ModuleID>_spEntry_Get(p_EntryID, p_TransID) when it exists.
CREATE PROCEDURE AD_spEntry_Get(IN p_EntryID VARCHAR(30), IN p_TransID VARCHAR(5))
BEGIN
  DECLARE v_Hook VARCHAR(64) DEFAULT CONCAT(IFNULL((SELECT ModuleID FROM AD_tblTransList WHERE TransID = p_TransID), ''), '_spEntry_Get');
  IF EXISTS (SELECT 1 FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_NAME = v_Hook) THEN
    SET @AD_sql = CONCAT('CALL ', v_Hook, '(?, ?)'), @AD_p1 = p_EntryID, @AD_p2 = p_TransID;
    PREPARE AD_st FROM @AD_sql; EXECUTE AD_st USING @AD_p1, @AD_p2; DEALLOCATE PREPARE AD_st;
  ELSE
  SELECT MRowID, TransID, EntryID, EntryDate, BranchID, ObjectID, CreatorID, CreatedDate, iClosed, iLocked
  FROM AD_tblEntry WHERE EntryID = TRIM(p_EntryID) AND (IFNULL(p_TransID, '') = '' OR TransID = p_TransID);
  END IF;
END$$

-- iCount > 0: the new code / number exists already. Codes of other modules' catalogs (CLS, CLI, ...) go to the
-- module's own <Module>_spChangeKey_Chk(p_MenuID, p_MRowID, p_EntryID2) when that procedure exists.
CREATE PROCEDURE AD_spChangeKey_Chk(IN p_MenuID VARCHAR(10), IN p_MRowID VARCHAR(25), IN p_EntryID2 VARCHAR(30))
BEGIN
  DECLARE v_Hook VARCHAR(64) DEFAULT CONCAT(LEFT(IFNULL(p_MenuID, ''), 2), '_spChangeKey_Chk');
  IF UPPER(p_MenuID) NOT IN ('ADB', 'ADU', 'AUG')
     AND NOT EXISTS (SELECT 1 FROM AD_tblTransList WHERE TransID = p_MenuID)
     AND EXISTS (SELECT 1 FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_NAME = v_Hook) THEN
    SET @AD_sql = CONCAT('CALL ', v_Hook, '(?, ?, ?)'), @AD_p1 = p_MenuID, @AD_p2 = p_MRowID, @AD_p3 = p_EntryID2;
    PREPARE AD_st FROM @AD_sql; EXECUTE AD_st USING @AD_p1, @AD_p2, @AD_p3; DEALLOCATE PREPARE AD_st;
  ELSE
    SELECT CAST(CASE UPPER(p_MenuID)
      WHEN 'ADB' THEN (SELECT COUNT(*) FROM AD_tblBranchList WHERE BranchID = p_EntryID2)
      WHEN 'ADU' THEN (SELECT COUNT(*) FROM AD_tblUserList WHERE UserID = p_EntryID2)
      WHEN 'AUG' THEN (SELECT COUNT(*) FROM AD_tblUserGrp WHERE UserGrpID = p_EntryID2)
      ELSE (SELECT COUNT(*) FROM AD_tblEntry WHERE EntryID = p_EntryID2 AND MRowID <> IFNULL(p_MRowID, ''))
    END AS INT) AS iCount;
  END IF;
END$$

-- Renames an AD code in every AD table that holds it, or a document number in the registry. Codes of other
-- modules go to <Module>_spChangeKey_Run (same parameters) when it exists. The screen sends a code that exists
-- already only when "merge" is ticked: the old code's rows then join the existing code and the old rows left over
-- (their key was taken) are dropped.
CREATE PROCEDURE AD_spChangeKey_Run(IN p_UserID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_MRowID VARCHAR(25),
  IN p_EntryID1 VARCHAR(30), IN p_EntryID2 VARCHAR(30), IN p_OutputName VARCHAR(50))
BEGIN
  DECLARE v_Hook VARCHAR(64) DEFAULT CONCAT(LEFT(IFNULL(p_MenuID, ''), 2), '_spChangeKey_Run');
  CASE
    WHEN UPPER(p_MenuID) = 'ADB' THEN
      UPDATE IGNORE AD_tblBranchList SET BranchID = p_EntryID2 WHERE BranchID = p_EntryID1;
      UPDATE IGNORE AD_tblMenuAllow SET BranchID = p_EntryID2 WHERE BranchID = p_EntryID1;
      UPDATE IGNORE AD_tblSetup SET BranchID = p_EntryID2 WHERE BranchID = p_EntryID1;
      IF p_EntryID1 <> p_EntryID2 THEN
        DELETE FROM AD_tblBranchList WHERE BranchID = p_EntryID1;
        DELETE FROM AD_tblMenuAllow WHERE BranchID = p_EntryID1;
        DELETE FROM AD_tblSetup WHERE BranchID = p_EntryID1;
      END IF;
      UPDATE AD_tblUserList SET BranchID = p_EntryID2 WHERE BranchID = p_EntryID1;
      UPDATE AD_tblEntry SET BranchID = p_EntryID2 WHERE BranchID = p_EntryID1;
    WHEN UPPER(p_MenuID) = 'ADU' THEN
      UPDATE IGNORE AD_tblUserList SET UserID = p_EntryID2 WHERE UserID = p_EntryID1;
      UPDATE IGNORE AD_tblMenuAllow SET UserID = p_EntryID2 WHERE UserID = p_EntryID1;
      UPDATE IGNORE AD_tblGridHide SET UserID = p_EntryID2 WHERE UserID = p_EntryID1;
      UPDATE IGNORE AD_tblDefaultValue SET UserID = p_EntryID2 WHERE UserID = p_EntryID1;
      UPDATE IGNORE AD_tblUserEmail SET UserID = p_EntryID2 WHERE UserID = p_EntryID1;
      IF p_EntryID1 <> p_EntryID2 THEN
        DELETE FROM AD_tblUserList WHERE UserID = p_EntryID1;
        DELETE FROM AD_tblMenuAllow WHERE UserID = p_EntryID1;
        DELETE FROM AD_tblGridHide WHERE UserID = p_EntryID1;
        DELETE FROM AD_tblDefaultValue WHERE UserID = p_EntryID1;
        DELETE FROM AD_tblUserEmail WHERE UserID = p_EntryID1;
      END IF;
      UPDATE AD_tblEntry SET CreatorID = p_EntryID2 WHERE CreatorID = p_EntryID1;
    WHEN UPPER(p_MenuID) = 'AUG' THEN
      UPDATE IGNORE AD_tblUserGrp SET UserGrpID = p_EntryID2 WHERE UserGrpID = p_EntryID1;
      IF p_EntryID1 <> p_EntryID2 THEN DELETE FROM AD_tblUserGrp WHERE UserGrpID = p_EntryID1; END IF;
      UPDATE AD_tblUserList SET UserGrpID = p_EntryID2 WHERE UserGrpID = p_EntryID1;
    WHEN EXISTS (SELECT 1 FROM AD_tblTransList WHERE TransID = p_MenuID) THEN
      UPDATE AD_tblEntry SET EntryID = p_EntryID2
      WHERE EntryID = p_EntryID1 AND (IFNULL(p_MRowID, '') = '' OR MRowID = p_MRowID);
    WHEN EXISTS (SELECT 1 FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_NAME = v_Hook) THEN
      SET @AD_sql = CONCAT('CALL ', v_Hook, '(?, ?, ?, ?, ?, ?)'), @AD_p1 = p_UserID, @AD_p2 = p_MenuID,
          @AD_p3 = p_MRowID, @AD_p4 = p_EntryID1, @AD_p5 = p_EntryID2, @AD_p6 = p_OutputName;
      PREPARE AD_st FROM @AD_sql;
      EXECUTE AD_st USING @AD_p1, @AD_p2, @AD_p3, @AD_p4, @AD_p5, @AD_p6;
      DEALLOCATE PREPARE AD_st;
    ELSE
      DO 0;
  END CASE;
  CALL AD_spAuditLogs_Save(p_MenuID, p_UserID, 'ChangeKey', IFNULL(p_MRowID, ''), p_EntryID2, 0,
                           CONCAT(p_EntryID1, ' -> ', p_EntryID2), 1);
END$$

-- ---- audit log report ------------------------------------------------------------------------------------------------
-- Fills z<OutputName>_AD_tmpAuditLogs with the logs matching p_Where (alias L) and returns them when p_IsReturn.
CREATE PROCEDURE AD_rptAuditLogs(IN p_Where TEXT, IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  DECLARE v_Table VARCHAR(100);
  SET v_Table = CONCAT('`z', REPLACE(IFNULL(p_OutputName, ''), '`', ''), '_AD_tmpAuditLogs`');
  SET @AD_sql = CONCAT('DROP TABLE IF EXISTS ', v_Table);
  PREPARE AD_st FROM @AD_sql; EXECUTE AD_st; DEALLOCATE PREPARE AD_st;
  SET @AD_sql = CONCAT('CREATE TABLE ', v_Table, ' AS SELECT L.* FROM (SELECT A.iRowID, A.UserID, ',
    'IFNULL(U.UserName, '''') AS UserName, IFNULL(M.ModuleID, '''') AS ModuleID, A.MenuID, ',
    'IFNULL(M.MenuName, '''') AS MenuName, A.ActionID, A.MRowID, A.EntryID, A.EntryValue, A.Noted, A.WorkStation, ',
    'A.AddressIP, A.CreatedDate, A.RunDate FROM AD_tblAuditLogs A LEFT JOIN AD_tblUserList U ON U.UserID = A.UserID ',
    'LEFT JOIN AD_tblMenuList M ON M.MenuID = A.MenuID) L ', IFNULL(p_Where, ''));
  PREPARE AD_st FROM @AD_sql; EXECUTE AD_st; DEALLOCATE PREPARE AD_st;
  IF IFNULL(p_IsReturn, 0) <> 0 THEN
    SET @AD_sql = CONCAT('SELECT * FROM ', v_Table, ' ORDER BY CreatedDate DESC, iRowID DESC');
    PREPARE AD_st FROM @AD_sql; EXECUTE AD_st; DEALLOCATE PREPARE AD_st;
  END IF;
END$$

-- ---- maintenance ------------------------------------------------------------------------------------------------------
-- Drops stale work rows and refreshes table statistics.
CREATE PROCEDURE AD_spExecMaint()
BEGIN
  DELETE FROM CZ_tblPrintListed WHERE CreatedDate < NOW() - INTERVAL 7 DAY;
  DELETE FROM YX_tblExcelField WHERE CreatedDate < NOW() - INTERVAL 1 DAY;
  DELETE FROM AD_tblUserOnline WHERE ConnectionID NOT IN (SELECT ID FROM information_schema.PROCESSLIST);
END$$

-- Backups are taken outside the database server here (mariadb-dump of run/); nothing to do in SQL.
CREATE PROCEDURE AD_spExecBackup(IN p_FileBak VARCHAR(500))
BEGIN
  DO 0;
END$$

-- Balance recalculation: runs the modules' balance procedures when they exist (IM_spBalCalc, CD_spBalCalc).
CREATE PROCEDURE AD_spExecBalCalc()
BEGIN
  IF EXISTS (SELECT 1 FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_NAME = 'IM_spBalCalc') THEN
    CALL IM_spBalCalc();
  END IF;
  IF EXISTS (SELECT 1 FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_NAME = 'CD_spBalCalc') THEN
    CALL CD_spBalCalc();
  END IF;
END$$

-- Housekeeping run once after each login.
CREATE PROCEDURE AD_spExecTask()
BEGIN
  DELETE FROM AD_tblUserOnline WHERE ConnectionID NOT IN (SELECT ID FROM information_schema.PROCESSLIST);
  DELETE FROM CZ_tblPrintListed WHERE CreatedDate < NOW() - INTERVAL 7 DAY;
END$$

-- ---- Zalo message log ---------------------------------------------------------------------------------------------------
CREATE PROCEDURE AD_spZaloLogs_Save(IN p_WRowID VARCHAR(25), IN p_ZaloCode VARCHAR(10), IN p_CreatorID VARCHAR(20))
BEGIN
  INSERT INTO AD_tblZaloLogs (WRowID, ZaloCode, CreatorID, CreatedDate)
  VALUES (IFNULL(p_WRowID, ''), IFNULL(p_ZaloCode, ''), IFNULL(p_CreatorID, ''), NOW(3));
END$$

CREATE PROCEDURE AD_spZaloLogs_Get(IN p_WRowID VARCHAR(25))
BEGIN
  SELECT Z.iRowID, Z.WRowID, Z.ZaloCode, IFNULL(T.TransName, '') AS ZaloName, Z.CreatorID, Z.CreatedDate
  FROM AD_tblZaloLogs Z LEFT JOIN AD_tblTransList T ON T.TransID = Z.ZaloCode
  WHERE Z.WRowID = p_WRowID ORDER BY Z.CreatedDate DESC;
END$$

-- ---- dashboard panels that read other modules' tables ----------------------------------------------------------------
-- Fallbacks with the columns the dashboard reads; the WM and CL files replace them (they load after this file).
CREATE PROCEDURE WM_spWarranty_DBA(IN p_UserID VARCHAR(20))
BEGIN
  SELECT CAST('' AS CHAR(30)) AS EntryID, CAST(NULL AS DATETIME(3)) AS EntryDate, CAST('' AS CHAR(30)) AS SeriNo,
         CAST('' AS CHAR(30)) AS SeriID, CAST('' AS CHAR(30)) AS Serial, CAST('' AS CHAR(30)) AS ItemID,
         CAST('' AS CHAR(200)) AS ItemName, CAST('' AS CHAR(200)) AS ObjectName
  LIMIT 0;
END$$

CREATE PROCEDURE CL_spItemSeri_Scan(IN p_SeriNo VARCHAR(50))
BEGIN
  SELECT CAST('' AS CHAR(30)) AS ItemID, CAST('' AS CHAR(200)) AS ItemName, CAST('' AS CHAR(20)) AS UMName,
         JS_fnBit(0) AS IsSeri, CAST('' AS CHAR(30)) AS SeriID, CAST('' AS CHAR(30)) AS SeriNo,
         CAST(NULL AS DATETIME(3)) AS SoldDate, CAST(NULL AS DATETIME(3)) AS TagsDate
  LIMIT 0;
END$$

DELIMITER ;
