-- Normevel customer database, part 01: framework (JS_ controls, combos, find bars, grid layouts, rights check,
-- audit log, document registry, print lists, report templates, Excel import staging).
-- MariaDB SQL, loaded by stubs/SqlServer/start.sh as `mariadb normevel < file` on every start: re-runnable.
-- Conventions: SqlClient parameter @X is procedure parameter p_X; booleans are TINYINT(1); bytes TINYINT UNSIGNED;
-- dates DATETIME(3). Tables take the database's collation (case-insensitive).

-- ---------------------------------------------------------------------------------------------------------------
-- Helper functions: results of expressions lose the TINYINT(1)/UNSIGNED column types that read back as
-- Boolean/Byte; these functions give them back.
-- ---------------------------------------------------------------------------------------------------------------
DROP FUNCTION IF EXISTS JS_fnBit;
DROP FUNCTION IF EXISTS JS_fnByte;
DROP FUNCTION IF EXISTS CZ_fnListed;
DELIMITER $$
CREATE FUNCTION JS_fnBit(p_Value INT) RETURNS TINYINT(1) DETERMINISTIC
  RETURN IF(IFNULL(p_Value, 0) <> 0, 1, 0)$$
CREATE FUNCTION JS_fnByte(p_Value INT) RETURNS TINYINT UNSIGNED DETERMINISTIC
  RETURN IFNULL(p_Value, 0)$$
DELIMITER ;

-- ---------------------------------------------------------------------------------------------------------------
-- Tables
-- ---------------------------------------------------------------------------------------------------------------
DROP TABLE IF EXISTS AD_tblCombo;
CREATE TABLE AD_tblCombo (
  RowID      INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ComboID    VARCHAR(20)  NOT NULL,
  ColField   VARCHAR(50)  NOT NULL,
  ColCaption VARCHAR(100) NOT NULL DEFAULT '',
  ColWidth   INT          NOT NULL DEFAULT 100,
  ColIndex   INT          NOT NULL DEFAULT 0,
  ColType    TINYINT UNSIGNED NOT NULL DEFAULT 4,      -- 1 int, 2 decimal, 3 date, 4 string, 5 bool
  ColFormat  VARCHAR(30)  NOT NULL DEFAULT '',
  UNIQUE KEY UX_Combo (ComboID, ColField)
);

DROP TABLE IF EXISTS AD_tblFindFunc;
CREATE TABLE AD_tblFindFunc (
  DataFunc VARCHAR(20) NOT NULL PRIMARY KEY,
  iRow     INT NOT NULL DEFAULT 0
);

DROP TABLE IF EXISTS AD_tblFindBar;
CREATE TABLE AD_tblFindBar (
  iRowID      INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  FindID      VARCHAR(20)  NOT NULL,
  DataFind    VARCHAR(200) NOT NULL,                    -- SQL expression, may carry the alias of the *_Find query
  DataField   VARCHAR(50)  NOT NULL DEFAULT '',
  DataType    TINYINT UNSIGNED NOT NULL DEFAULT 4,      -- 1,2 number; 3 date; 4 text; 5 bit
  DataCaption VARCHAR(100) NOT NULL DEFAULT '',
  DataFunc    VARCHAR(20)  NOT NULL DEFAULT 'Like',
  DataValue   VARCHAR(200) NOT NULL DEFAULT '',
  iRow        INT NOT NULL DEFAULT 0,
  KEY IX_FindBar (FindID, iRow)
);

DROP TABLE IF EXISTS AD_tblSysList;
CREATE TABLE AD_tblSysList (
  FilterID VARCHAR(20)  NOT NULL,
  CodeID   VARCHAR(20)  NOT NULL,
  CodeName VARCHAR(100) NOT NULL DEFAULT '',
  iRow     INT NOT NULL DEFAULT 0,
  PRIMARY KEY (FilterID, CodeID)
);

DROP TABLE IF EXISTS AD_tblGrid;
CREATE TABLE AD_tblGrid (
  GridID       VARCHAR(20)  NOT NULL PRIMARY KEY,
  GridName     VARCHAR(100) NOT NULL DEFAULT '',
  IsReadOnly   TINYINT(1)   NOT NULL DEFAULT 1,
  IsCount      TINYINT(1)   NOT NULL DEFAULT 0,
  ColCount     VARCHAR(50)  NOT NULL DEFAULT '',
  IsFilterRow  TINYINT(1)   NOT NULL DEFAULT 0,
  IsGroupPanel TINYINT(1)   NOT NULL DEFAULT 0,
  IsShowFooter TINYINT(1)   NOT NULL DEFAULT 0
);

DROP TABLE IF EXISTS AD_tblGridDetail;
CREATE TABLE AD_tblGridDetail (
  iRowID       INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  GridID       VARCHAR(20)  NOT NULL,
  ColName      VARCHAR(50)  NOT NULL,
  ColField     VARCHAR(50)  NOT NULL,
  ColCaption   VARCHAR(100) NOT NULL DEFAULT '',
  ColWidth     INT          NOT NULL DEFAULT 100,
  ColType      TINYINT UNSIGNED NOT NULL DEFAULT 4,     -- 1 int, 2 decimal, 3 date, 4 string
  ColEditor    TINYINT UNSIGNED NOT NULL DEFAULT 0,     -- 0 none, 1/2 calc, 3 date, 4 time, 5 check, 6 combo, 7 button, 8 progress, 9 datetime
  ColFormat    VARCHAR(30)  NOT NULL DEFAULT '',
  ColIndex     INT          NOT NULL DEFAULT 0,
  ColTips      VARCHAR(200) NOT NULL DEFAULT '',
  NumMin       DECIMAL(18,4) NOT NULL DEFAULT -1,
  NumMax       DECIMAL(18,4) NOT NULL DEFAULT -1,
  IsSum        TINYINT(1) NOT NULL DEFAULT 0,
  IsGroup      TINYINT(1) NOT NULL DEFAULT 0,
  IsMerge      TINYINT(1) NOT NULL DEFAULT 0,
  IsFixed      TINYINT(1) NOT NULL DEFAULT 0,
  IsFixedWidth TINYINT(1) NOT NULL DEFAULT 0,
  IsAllowEdit  TINYINT(1) NOT NULL DEFAULT 0,
  IsVisible    TINYINT(1) NOT NULL DEFAULT 1,
  UNIQUE KEY UX_GridDetail (GridID, ColName)
);

-- Per-user column settings (AD_frmGridHide); IsSystem rows apply to every user who has none of his own.
DROP TABLE IF EXISTS AD_tblGridHide;
CREATE TABLE AD_tblGridHide (
  UserID    VARCHAR(20) NOT NULL,
  GridID    VARCHAR(20) NOT NULL,
  ColName   VARCHAR(50) NOT NULL,
  ColWidth  INT NOT NULL DEFAULT 100,
  ColIndex  TINYINT UNSIGNED NOT NULL DEFAULT 0,
  IsGroup   TINYINT(1) NOT NULL DEFAULT 0,
  IsFixed   TINYINT(1) NOT NULL DEFAULT 0,
  IsMerge   TINYINT(1) NOT NULL DEFAULT 0,
  IsVisible TINYINT(1) NOT NULL DEFAULT 1,
  IsSystem  TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (UserID, GridID, ColName)
);

-- Row popup menu items of banded grids (AD_spGridMenu_Get).
DROP TABLE IF EXISTS AD_tblGridMenu;
CREATE TABLE AD_tblGridMenu (
  GridID   VARCHAR(20)  NOT NULL,
  MenuID   VARCHAR(30)  NOT NULL,
  MenuText VARCHAR(100) NOT NULL DEFAULT '',
  IsGroup  TINYINT(1)   NOT NULL DEFAULT 0,
  iRow     INT NOT NULL DEFAULT 0,
  PRIMARY KEY (GridID, MenuID)
);

-- Rights per user x branch x menu. ModuleID comes from AD_tblMenuList.
DROP TABLE IF EXISTS AD_tblMenuAllow;
CREATE TABLE AD_tblMenuAllow (
  UserID   VARCHAR(20) NOT NULL,
  BranchID VARCHAR(5)  NOT NULL,
  MenuID   VARCHAR(5)  NOT NULL,
  IsRun    TINYINT(1) NOT NULL DEFAULT 0,
  IsAdd    TINYINT(1) NOT NULL DEFAULT 0,
  IsEdit   TINYINT(1) NOT NULL DEFAULT 0,
  IsDel    TINYINT(1) NOT NULL DEFAULT 0,
  IsPrt    TINYINT(1) NOT NULL DEFAULT 0,
  iSPC     TINYINT UNSIGNED NOT NULL DEFAULT 0,        -- >0: only the creator may edit/delete
  PRIMARY KEY (UserID, BranchID, MenuID)
);

DROP TABLE IF EXISTS AD_tblAuditLogs;
CREATE TABLE AD_tblAuditLogs (
  iRowID      BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  MenuID      VARCHAR(10)  NOT NULL DEFAULT '',
  UserID      VARCHAR(50)  NOT NULL DEFAULT '',
  ActionID    VARCHAR(20)  NOT NULL DEFAULT '',
  MRowID      VARCHAR(50)  NOT NULL DEFAULT '',
  EntryID     VARCHAR(100) NOT NULL DEFAULT '',
  EntryValue  DECIMAL(18,4) NOT NULL DEFAULT 0,
  Noted       VARCHAR(500) NOT NULL DEFAULT '',
  WorkStation VARCHAR(100) NOT NULL DEFAULT '',
  AddressIP   VARCHAR(100) NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL,
  RunDate     DATETIME(3)  NOT NULL,                    -- the day (time 00:00), what the find bar filters on
  KEY IX_AuditLogs_Menu (MenuID, MRowID),
  KEY IX_AuditLogs_Date (RunDate)
);

-- Document registry: every WR/WW/WT/WM/WS/II/IE/IT/MO/MI/ID/CR/CP... document has one row here (the module save
-- procedures register it with AD_spEntry_Reg). Read by JS_EntryInfo, JS_EntryBar, JS_EntryLogs, AD_spShortcut,
-- AD_spTransAuto_*, AD_spEntry_Get and the text SQL `SELECT EntryID FROM AD_tblEntry WHERE (EntryID=@EntryID)`.
DROP TABLE IF EXISTS AD_tblEntry;
CREATE TABLE AD_tblEntry (
  MRowID      VARCHAR(25)  NOT NULL PRIMARY KEY,
  TransID     VARCHAR(5)   NOT NULL,
  BranchID    VARCHAR(5)   NOT NULL DEFAULT '',
  EntryID     VARCHAR(30)  NOT NULL,
  EntryDate   DATETIME(3)  NOT NULL,
  ObjectID    VARCHAR(30)  NOT NULL DEFAULT '',
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL,
  iClosed     TINYINT UNSIGNED NOT NULL DEFAULT 0,     -- >0 closed
  iLocked     TINYINT UNSIGNED NOT NULL DEFAULT 0,     -- >0 no delete, >1 no edit (inherited by a later document)
  ProcPer     INT NOT NULL DEFAULT 0,                   -- >0 partly processed: no delete
  RefTransID  VARCHAR(5)   NOT NULL DEFAULT '',         -- the document this one inherits from
  RefMRowID   VARCHAR(25)  NOT NULL DEFAULT '',
  KEY IX_Entry_EntryID (EntryID),
  KEY IX_Entry_Trans (TransID, EntryID),
  KEY IX_Entry_Ref (RefMRowID)
);

-- Working window per branch is AD_tblSetup.PeriodID1..PeriodID2 (02_AD.sql); this table adds per-user/transaction
-- windows that override it.
DROP TABLE IF EXISTS AD_tblDateLocked;
CREATE TABLE AD_tblDateLocked (
  UserID   VARCHAR(20) NOT NULL DEFAULT '%',
  BranchID VARCHAR(5)  NOT NULL DEFAULT '%',
  TransID  VARCHAR(5)  NOT NULL DEFAULT '%',
  Date1    DATETIME(3) NOT NULL,
  Date2    DATETIME(3) NOT NULL,
  PRIMARY KEY (UserID, BranchID, TransID)
);

DROP TABLE IF EXISTS AD_tblTransSetup;
CREATE TABLE AD_tblTransSetup (
  TransID VARCHAR(5) NOT NULL PRIMARY KEY,
  AutoID  VARCHAR(5) NOT NULL DEFAULT '',
  CodeID  VARCHAR(3) NOT NULL DEFAULT ''
);

-- Print lists (JS_PrintListed). PrintID holds a LIKE pattern: '%' (all), '111%' or one code.
-- Report procedures test a code with CZ_fnListed(SessionID, ListID, code).
DROP TABLE IF EXISTS CZ_tblPrintListed;
CREATE TABLE CZ_tblPrintListed (
  iRowID     BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID  VARCHAR(25) NOT NULL,
  ListID     VARCHAR(20) NOT NULL,
  UserID     VARCHAR(20) NOT NULL DEFAULT '',
  MenuID     VARCHAR(10) NOT NULL DEFAULT '',
  PrintID    VARCHAR(30) NOT NULL,
  iSelected  TINYINT UNSIGNED NOT NULL DEFAULT 1,
  IsSelected TINYINT(1) NOT NULL DEFAULT 1,
  CreatedDate DATETIME(3) NOT NULL,
  KEY IX_PrintListed (SessionID, ListID)
);

-- Sources of the print-list picker (CZ_spPrintListed_Find) per FilterID: a SELECT giving PrintID and PrintName
-- from a table with an alias, to which the find bar's WHERE is appended. Module files add their own rows.
DROP TABLE IF EXISTS CZ_tblPrintSource;
CREATE TABLE CZ_tblPrintSource (
  FilterID VARCHAR(20) NOT NULL PRIMARY KEY,
  SqlText  TEXT NOT NULL,
  OrderBy  VARCHAR(100) NOT NULL DEFAULT 'PrintID'
);

DROP TABLE IF EXISTS CZ_tblItemTmp;
CREATE TABLE CZ_tblItemTmp (
  iRowID    BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID VARCHAR(25) NOT NULL,
  MRowID    VARCHAR(15) NOT NULL DEFAULT '',
  WRowID    VARCHAR(15) NOT NULL DEFAULT '',
  ItemID    VARCHAR(25) NOT NULL DEFAULT '',
  SeriID    VARCHAR(20) NOT NULL DEFAULT '',
  ItemQty   DECIMAL(18,4) NOT NULL DEFAULT 0,
  KEY IX_ItemTmp (SessionID)
);

DROP TABLE IF EXISTS CZ_tblEntryTmp;
CREATE TABLE CZ_tblEntryTmp (
  iRowID    BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID VARCHAR(25) NOT NULL,
  CreatorID VARCHAR(20) NOT NULL DEFAULT '',
  MenuID    VARCHAR(5)  NOT NULL DEFAULT '',
  MRowID    VARCHAR(25) NOT NULL DEFAULT '',
  KEY IX_EntryTmp (SessionID)
);

-- Report templates (.frx bytes) and their queries.
DROP TABLE IF EXISTS FR_tblFastReport;
CREATE TABLE FR_tblFastReport (
  MRowID      VARCHAR(15)  NOT NULL PRIMARY KEY,
  ReportID    VARCHAR(20)  NOT NULL,
  ReportName  VARCHAR(200) NOT NULL DEFAULT '',
  ReportTitle VARCHAR(200) NOT NULL DEFAULT '',
  FolderName  VARCHAR(100) NOT NULL DEFAULT '',
  FileName    VARCHAR(200) NOT NULL DEFAULT '',
  FileSource  LONGBLOB NULL,
  CZID        VARCHAR(20)  NOT NULL DEFAULT '',
  iRow        INT NOT NULL DEFAULT 1,
  Printer     VARCHAR(200) NOT NULL DEFAULT '',
  PaperSizeH  DECIMAL(10,2) NOT NULL DEFAULT 0,
  PaperSizeW  DECIMAL(10,2) NOT NULL DEFAULT 0,
  PaperSource INT NOT NULL DEFAULT 0,
  KEY IX_FastReport (ReportID, iRow)
);

DROP TABLE IF EXISTS FR_tblFastReportUser;
CREATE TABLE FR_tblFastReportUser (
  ReportID VARCHAR(20) NOT NULL,
  UserID   VARCHAR(20) NOT NULL,
  MRowID   VARCHAR(15) NOT NULL,
  PRIMARY KEY (ReportID, UserID)
);

DROP TABLE IF EXISTS FR_tblFastReportSQL;
CREATE TABLE FR_tblFastReportSQL (
  iRowID   INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  MRowID   VARCHAR(15) NOT NULL,
  DataID   VARCHAR(30) NOT NULL,
  SQLQuery TEXT NOT NULL,
  IsPivot  TINYINT(1) NOT NULL DEFAULT 0,
  KEY IX_FastReportSQL (MRowID)
);

DROP TABLE IF EXISTS FR_tblFastReportSign;
CREATE TABLE FR_tblFastReportSign (
  MRowID      VARCHAR(15)  NOT NULL PRIMARY KEY,
  ReportTitle VARCHAR(200) NOT NULL DEFAULT '',
  Title1  VARCHAR(100) NOT NULL DEFAULT '', Title2  VARCHAR(100) NOT NULL DEFAULT '', Title3 VARCHAR(100) NOT NULL DEFAULT '',
  Title4  VARCHAR(100) NOT NULL DEFAULT '', Title5  VARCHAR(100) NOT NULL DEFAULT '',
  Signer1 VARCHAR(100) NOT NULL DEFAULT '', Signer2 VARCHAR(100) NOT NULL DEFAULT '', Signer3 VARCHAR(100) NOT NULL DEFAULT '',
  Signer4 VARCHAR(100) NOT NULL DEFAULT '', Signer5 VARCHAR(100) NOT NULL DEFAULT '',
  CreatorID   VARCHAR(20)  NOT NULL DEFAULT '',
  CreatedDate DATETIME(3)  NOT NULL
);

-- Excel import staging (Jx_Excel).
DROP TABLE IF EXISTS YX_tblExcelField;
CREATE TABLE YX_tblExcelField (
  iRowID    INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID VARCHAR(25)  NOT NULL,
  LoginID   VARCHAR(50)  NOT NULL DEFAULT '',
  SheetName VARCHAR(100) NOT NULL DEFAULT '',
  ColName   VARCHAR(100) NOT NULL,
  CreatedDate DATETIME(3) NOT NULL,
  KEY IX_ExcelField (SessionID)
);

-- ---------------------------------------------------------------------------------------------------------------
-- Procedures
-- ---------------------------------------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS AD_spCombo_Get;
DROP PROCEDURE IF EXISTS AD_spCombo_Save;
DROP PROCEDURE IF EXISTS AD_spCombo_Del;
DROP PROCEDURE IF EXISTS AD_spFindBar_Get;
DROP PROCEDURE IF EXISTS AD_spFindBar_Load;
DROP PROCEDURE IF EXISTS AD_spFindBar_Save;
DROP PROCEDURE IF EXISTS AD_spFindBar_Order;
DROP PROCEDURE IF EXISTS AD_spFindBar_Auto;
DROP PROCEDURE IF EXISTS AD_spSysList_Get;
DROP PROCEDURE IF EXISTS AD_spGridDetail_Load;
DROP PROCEDURE IF EXISTS AD_spGridEditor_Get;
DROP PROCEDURE IF EXISTS AD_spGridEditor_Save;
DROP PROCEDURE IF EXISTS AD_spGridEditor_Auto;
DROP PROCEDURE IF EXISTS AD_spGridEditor_Index;
DROP PROCEDURE IF EXISTS AD_spGridHide_Get;
DROP PROCEDURE IF EXISTS AD_spGridHide_Del;
DROP PROCEDURE IF EXISTS AD_spGridHide_Save;
DROP PROCEDURE IF EXISTS AD_spGridMenu_Get;
DROP PROCEDURE IF EXISTS AD_spMenuAllow_Get;
DROP PROCEDURE IF EXISTS AD_spAuditLogs_Save;
DROP PROCEDURE IF EXISTS AD_spAuditLogs_Get;
DROP PROCEDURE IF EXISTS AD_spEntry_Reg;
DROP PROCEDURE IF EXISTS AD_spEntry_Unreg;
DROP PROCEDURE IF EXISTS AD_spEntryInfo_Get;
DROP PROCEDURE IF EXISTS AD_spEntryInfo_Set;
DROP PROCEDURE IF EXISTS AD_spEntryInfo_Ref;
DROP PROCEDURE IF EXISTS AD_spDateLocked_Get;
DROP PROCEDURE IF EXISTS AD_spTransSetup_Load;
DROP PROCEDURE IF EXISTS AD_spTransSetup_Get;
DROP PROCEDURE IF EXISTS AD_spTransSetup_Save;
DROP PROCEDURE IF EXISTS CZ_spPrintListed_Find;
DROP PROCEDURE IF EXISTS CZ_spPrintListed_Del;
DROP PROCEDURE IF EXISTS CZ_spPrintListed_Save;
DROP PROCEDURE IF EXISTS CZ_spItemTmp_Save;
DROP PROCEDURE IF EXISTS CZ_spEntryTmp_Save;
DROP PROCEDURE IF EXISTS FR_spFastReport_List;
DROP PROCEDURE IF EXISTS FR_spFastReport_Get;
DROP PROCEDURE IF EXISTS FR_spFastReport_Save;
DROP PROCEDURE IF EXISTS FR_spFastReport_Del;
DROP PROCEDURE IF EXISTS FR_spFastReportUser_Save;
DROP PROCEDURE IF EXISTS FR_spFastReportSql_Load;
DROP PROCEDURE IF EXISTS FR_spFastReportSql_Save;
DROP PROCEDURE IF EXISTS FR_spFastReportSign_Save;
DROP PROCEDURE IF EXISTS FR_spFastReportSign_Del;
DROP PROCEDURE IF EXISTS YX_spExcelField_Save;
DROP PROCEDURE IF EXISTS YX_spExcelField_Get;

DELIMITER $$

-- True when a code is chosen in the print list (SessionID, ListID); an empty list means every code.
CREATE FUNCTION CZ_fnListed(p_SessionID VARCHAR(25), p_ListID VARCHAR(20), p_Code VARCHAR(100)) RETURNS TINYINT(1)
READS SQL DATA
BEGIN
  IF NOT EXISTS (SELECT 1 FROM CZ_tblPrintListed WHERE SessionID = p_SessionID AND ListID = p_ListID) THEN
    RETURN 1;
  END IF;
  RETURN EXISTS (SELECT 1 FROM CZ_tblPrintListed
                 WHERE SessionID = p_SessionID AND ListID = p_ListID AND IFNULL(p_Code, '') LIKE PrintID);
END$$

-- ---- combos ----------------------------------------------------------------------------------------------------
CREATE PROCEDURE AD_spCombo_Get(IN p_ComboID VARCHAR(20))
BEGIN
  SELECT RowID, ComboID, ColField, ColCaption, ColWidth, ColIndex, ColType, ColFormat
  FROM AD_tblCombo
  WHERE ComboID LIKE IF(IFNULL(p_ComboID, '') = '', '%', p_ComboID)
  ORDER BY ComboID, ColIndex, RowID;
END$$

CREATE PROCEDURE AD_spCombo_Save(IN p_ComboID VARCHAR(20), IN p_ColField VARCHAR(50), IN p_ColCaption VARCHAR(100),
  IN p_ColWidth INT, IN p_ColIndex INT, IN p_ColType INT, IN p_ColFormat VARCHAR(30))
BEGIN
  INSERT INTO AD_tblCombo (ComboID, ColField, ColCaption, ColWidth, ColIndex, ColType, ColFormat)
  VALUES (p_ComboID, p_ColField, IFNULL(p_ColCaption, ''), IFNULL(p_ColWidth, 100), IFNULL(p_ColIndex, 0),
          IFNULL(p_ColType, 4), IFNULL(p_ColFormat, ''))
  ON DUPLICATE KEY UPDATE ColCaption = VALUES(ColCaption), ColWidth = VALUES(ColWidth), ColIndex = VALUES(ColIndex),
                          ColType = VALUES(ColType), ColFormat = VALUES(ColFormat);
END$$

CREATE PROCEDURE AD_spCombo_Del(IN p_ComboID VARCHAR(20), IN p_ColField VARCHAR(50))
BEGIN
  DELETE FROM AD_tblCombo WHERE ComboID = p_ComboID AND ColField = p_ColField;
END$$

-- ---- find bars -------------------------------------------------------------------------------------------------
CREATE PROCEDURE AD_spFindBar_Get(IN p_FindID VARCHAR(20))
BEGIN
  SELECT iRowID, FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow
  FROM AD_tblFindBar
  WHERE IFNULL(p_FindID, '') = '' OR FindID = p_FindID
  ORDER BY FindID, iRow, iRowID;
END$$

CREATE PROCEDURE AD_spFindBar_Load(IN p_FindID VARCHAR(20))
BEGIN
  SELECT iRowID, FindID, DataFind, DataField, DataCaption, DataType, DataFunc, iRow, DataValue
  FROM AD_tblFindBar
  WHERE FindID = p_FindID
  ORDER BY iRow, iRowID;
END$$

CREATE PROCEDURE AD_spFindBar_Save(IN p_iRowID INT, IN p_FindID VARCHAR(20), IN p_DataFind VARCHAR(200),
  IN p_DataField VARCHAR(50), IN p_DataType INT, IN p_DataCaption VARCHAR(100), IN p_DataFunc VARCHAR(20), IN p_iRow INT)
BEGIN
  IF IFNULL(p_iRowID, 0) = 0 THEN
    INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, iRow)
    VALUES (p_FindID, p_DataFind, IFNULL(p_DataField, ''), IFNULL(p_DataType, 4), IFNULL(p_DataCaption, ''),
            IFNULL(p_DataFunc, 'Like'), IFNULL(p_iRow, 0));
  ELSE
    UPDATE AD_tblFindBar
    SET FindID = p_FindID, DataFind = p_DataFind, DataField = IFNULL(p_DataField, ''), DataType = IFNULL(p_DataType, 4),
        DataCaption = IFNULL(p_DataCaption, ''), DataFunc = IFNULL(p_DataFunc, 'Like'), iRow = IFNULL(p_iRow, 0)
    WHERE iRowID = p_iRowID;
  END IF;
END$$

CREATE PROCEDURE AD_spFindBar_Order(IN p_iRowID INT, IN p_iRow INT)
BEGIN
  UPDATE AD_tblFindBar SET iRow = p_iRow WHERE iRowID = p_iRowID;
END$$

-- Auto fill: one find row per column of the grid layout with the same ID that the find bar lacks.
CREATE PROCEDURE AD_spFindBar_Auto(IN p_FindID VARCHAR(20))
BEGIN
  INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, iRow)
  SELECT p_FindID, D.ColField, D.ColField, IF(D.ColType IN (1, 2, 3, 5), D.ColType, 4), D.ColCaption,
         IF(D.ColType IN (1, 2, 3, 5), '=', 'Like'),
         (SELECT IFNULL(MAX(iRow), 0) FROM AD_tblFindBar WHERE FindID = p_FindID) + D.ColIndex + 1
  FROM AD_tblGridDetail D
  WHERE D.GridID = p_FindID
    AND NOT EXISTS (SELECT 1 FROM AD_tblFindBar F WHERE F.FindID = p_FindID AND F.DataField = D.ColField);
END$$

-- ---- system lists ------------------------------------------------------------------------------------------------
CREATE PROCEDURE AD_spSysList_Get(IN p_FilterID VARCHAR(20))
BEGIN
  SELECT FilterID, CodeID, CodeName, iRow
  FROM AD_tblSysList
  WHERE IFNULL(p_FilterID, '') = '' OR FilterID = p_FilterID
  ORDER BY FilterID, iRow, CodeID;
END$$

-- ---- grid layouts ------------------------------------------------------------------------------------------------
-- The layout columns of every grid, with the user's own column settings (or system-wide ones) laid over them,
-- in display order.
CREATE PROCEDURE AD_spGridDetail_Load(IN p_UserID VARCHAR(20))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS tmp_GridDetail;
  CREATE TEMPORARY TABLE tmp_GridDetail AS
    SELECT GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat, ColTips,
           IsVisible, IsFixed, IsFixedWidth, IsAllowEdit, IsMerge, IsSum, IsGroup, NumMin, NumMax, ColIndex, iRowID
    FROM AD_tblGridDetail;
  UPDATE tmp_GridDetail T
    JOIN AD_tblGridHide H ON H.GridID = T.GridID AND H.ColName = T.ColName
  SET T.ColWidth = H.ColWidth, T.ColIndex = H.ColIndex, T.IsGroup = H.IsGroup, T.IsFixed = H.IsFixed,
      T.IsMerge = H.IsMerge, T.IsVisible = H.IsVisible
  WHERE H.UserID = p_UserID
     OR (H.IsSystem = 1 AND NOT EXISTS (SELECT 1 FROM AD_tblGridHide U
                                         WHERE U.UserID = p_UserID AND U.GridID = T.GridID));
  SELECT GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat, ColTips,
         IsVisible, IsFixed, IsFixedWidth, IsAllowEdit, IsMerge, IsSum, IsGroup, NumMin, NumMax, ColIndex
  FROM tmp_GridDetail
  ORDER BY GridID, ColIndex, iRowID;
  DROP TEMPORARY TABLE IF EXISTS tmp_GridDetail;
END$$

CREATE PROCEDURE AD_spGridEditor_Get(IN p_GridID VARCHAR(20))
BEGIN
  SELECT D.iRowID, D.GridID, G.GridName, G.IsReadOnly, G.IsCount, G.IsFilterRow, G.IsGroupPanel, G.IsShowFooter,
         G.ColCount, D.ColName, D.ColField, D.ColCaption, D.ColWidth, D.ColType, D.ColEditor, D.ColFormat, D.ColIndex,
         D.ColTips, D.NumMin, D.NumMax, D.IsSum, D.IsGroup, D.IsMerge, D.IsFixed, D.IsFixedWidth, D.IsAllowEdit,
         D.IsVisible
  FROM AD_tblGridDetail D
  JOIN AD_tblGrid G ON G.GridID = D.GridID
  WHERE D.GridID = p_GridID
  ORDER BY D.ColIndex, D.iRowID;
END$$

CREATE PROCEDURE AD_spGridEditor_Save(IN p_GridID VARCHAR(20), IN p_GridName VARCHAR(100), IN p_IsReadOnly TINYINT,
  IN p_IsCount TINYINT, IN p_IsFilterRow TINYINT, IN p_IsGroupPanel TINYINT, IN p_IsShowFooter TINYINT,
  IN p_ColCount VARCHAR(50), IN p_iRowID INT, IN p_ColName VARCHAR(50), IN p_ColField VARCHAR(50),
  IN p_ColCaption VARCHAR(100), IN p_ColWidth INT, IN p_ColType INT, IN p_ColEditor INT, IN p_ColFormat VARCHAR(30),
  IN p_ColIndex INT, IN p_ColTips VARCHAR(200), IN p_NumMin DECIMAL(18,4), IN p_NumMax DECIMAL(18,4),
  IN p_IsSum TINYINT, IN p_IsGroup TINYINT, IN p_IsMerge TINYINT, IN p_IsFixed TINYINT, IN p_IsFixedWidth TINYINT,
  IN p_IsAllowEdit TINYINT, IN p_IsVisible TINYINT)
BEGIN
  INSERT INTO AD_tblGrid (GridID, GridName, IsReadOnly, IsCount, ColCount, IsFilterRow, IsGroupPanel, IsShowFooter)
  VALUES (p_GridID, IFNULL(p_GridName, p_GridID), JS_fnBit(p_IsReadOnly), JS_fnBit(p_IsCount), IFNULL(p_ColCount, ''),
          JS_fnBit(p_IsFilterRow), JS_fnBit(p_IsGroupPanel), JS_fnBit(p_IsShowFooter))
  ON DUPLICATE KEY UPDATE GridName = VALUES(GridName), IsReadOnly = VALUES(IsReadOnly), IsCount = VALUES(IsCount),
    ColCount = VALUES(ColCount), IsFilterRow = VALUES(IsFilterRow), IsGroupPanel = VALUES(IsGroupPanel),
    IsShowFooter = VALUES(IsShowFooter);
  IF IFNULL(p_iRowID, 0) = 0 THEN
    INSERT INTO AD_tblGridDetail (GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat,
      ColIndex, ColTips, NumMin, NumMax, IsSum, IsGroup, IsMerge, IsFixed, IsFixedWidth, IsAllowEdit, IsVisible)
    VALUES (p_GridID, p_ColName, IFNULL(p_ColField, p_ColName), IFNULL(p_ColCaption, ''), IFNULL(p_ColWidth, 100),
      IFNULL(p_ColType, 4), IFNULL(p_ColEditor, 0), IFNULL(p_ColFormat, ''), IFNULL(p_ColIndex, 0), IFNULL(p_ColTips, ''),
      IFNULL(p_NumMin, -1), IFNULL(p_NumMax, -1), JS_fnBit(p_IsSum), JS_fnBit(p_IsGroup), JS_fnBit(p_IsMerge),
      JS_fnBit(p_IsFixed), JS_fnBit(p_IsFixedWidth), JS_fnBit(p_IsAllowEdit), JS_fnBit(p_IsVisible));
  ELSE
    UPDATE AD_tblGridDetail
    SET ColName = p_ColName, ColField = IFNULL(p_ColField, p_ColName), ColCaption = IFNULL(p_ColCaption, ''),
        ColWidth = IFNULL(p_ColWidth, 100), ColType = IFNULL(p_ColType, 4), ColEditor = IFNULL(p_ColEditor, 0),
        ColFormat = IFNULL(p_ColFormat, ''), ColIndex = IFNULL(p_ColIndex, 0), ColTips = IFNULL(p_ColTips, ''),
        NumMin = IFNULL(p_NumMin, -1), NumMax = IFNULL(p_NumMax, -1), IsSum = JS_fnBit(p_IsSum),
        IsGroup = JS_fnBit(p_IsGroup), IsMerge = JS_fnBit(p_IsMerge), IsFixed = JS_fnBit(p_IsFixed),
        IsFixedWidth = JS_fnBit(p_IsFixedWidth), IsAllowEdit = JS_fnBit(p_IsAllowEdit), IsVisible = JS_fnBit(p_IsVisible)
    WHERE iRowID = p_iRowID;
  END IF;
END$$

CREATE PROCEDURE AD_spGridEditor_Auto(IN p_GridID VARCHAR(20), IN p_GridName VARCHAR(100), IN p_ColName VARCHAR(50),
  IN p_ColWidth INT, IN p_ColType INT, IN p_ColEditor INT, IN p_ColFormat VARCHAR(30), IN p_IsSum TINYINT)
BEGIN
  INSERT IGNORE INTO AD_tblGrid (GridID, GridName) VALUES (p_GridID, IFNULL(p_GridName, p_GridID));
  IF NOT EXISTS (SELECT 1 FROM AD_tblGridDetail WHERE GridID = p_GridID AND ColName = p_ColName) THEN
    INSERT INTO AD_tblGridDetail (GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat,
      ColIndex, ColTips, IsSum)
    VALUES (p_GridID, p_ColName, p_ColName, p_ColName, IFNULL(p_ColWidth, 100), IFNULL(p_ColType, 4),
      IFNULL(p_ColEditor, 0), IFNULL(p_ColFormat, ''),
      (SELECT IFNULL(MAX(ColIndex), -1) + 1 FROM AD_tblGridDetail X WHERE X.GridID = p_GridID), p_ColName,
      JS_fnBit(p_IsSum));
  END IF;
END$$

CREATE PROCEDURE AD_spGridEditor_Index(IN p_iRowID INT, IN p_ColIndex INT)
BEGIN
  UPDATE AD_tblGridDetail SET ColIndex = p_ColIndex WHERE iRowID = p_iRowID;
END$$

-- The user's column settings, or the layout's defaults when he has none.
CREATE PROCEDURE AD_spGridHide_Get(IN p_UserID VARCHAR(20), IN p_GridID VARCHAR(20))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS tmp_GridHide;
  CREATE TEMPORARY TABLE tmp_GridHide AS
    SELECT D.ColName, D.ColCaption, D.ColWidth, JS_fnByte(LEAST(D.ColIndex, 255)) AS ColIndex, D.IsGroup, D.IsFixed,
           D.IsMerge, D.IsVisible, JS_fnBit(0) AS IsSystem
    FROM AD_tblGridDetail D WHERE D.GridID = p_GridID;
  UPDATE tmp_GridHide T JOIN AD_tblGridHide H ON H.GridID = p_GridID AND H.ColName = T.ColName AND H.UserID = p_UserID
  SET T.ColWidth = H.ColWidth, T.ColIndex = H.ColIndex, T.IsGroup = H.IsGroup, T.IsFixed = H.IsFixed,
      T.IsMerge = H.IsMerge, T.IsVisible = H.IsVisible, T.IsSystem = H.IsSystem;
  SELECT ColName, ColCaption, ColWidth, ColIndex, IsGroup, IsFixed, IsMerge, IsVisible, IsSystem
  FROM tmp_GridHide ORDER BY ColIndex, ColName;
  DROP TEMPORARY TABLE IF EXISTS tmp_GridHide;
END$$

CREATE PROCEDURE AD_spGridHide_Del(IN p_GridID VARCHAR(20), IN p_UserID VARCHAR(20))
BEGIN
  DELETE FROM AD_tblGridHide WHERE GridID = p_GridID AND UserID = p_UserID;
END$$

CREATE PROCEDURE AD_spGridHide_Save(IN p_GridID VARCHAR(20), IN p_UserID VARCHAR(20), IN p_ColName VARCHAR(50),
  IN p_ColWidth INT, IN p_ColIndex INT, IN p_IsGroup TINYINT, IN p_IsFixed TINYINT, IN p_IsMerge TINYINT,
  IN p_IsVisible TINYINT, IN p_IsSystem TINYINT)
BEGIN
  REPLACE INTO AD_tblGridHide (UserID, GridID, ColName, ColWidth, ColIndex, IsGroup, IsFixed, IsMerge, IsVisible, IsSystem)
  VALUES (p_UserID, p_GridID, p_ColName, IFNULL(p_ColWidth, 100), LEAST(GREATEST(IFNULL(p_ColIndex, 0), 0), 255),
          JS_fnBit(p_IsGroup), JS_fnBit(p_IsFixed), JS_fnBit(p_IsMerge), JS_fnBit(p_IsVisible), JS_fnBit(p_IsSystem));
END$$

CREATE PROCEDURE AD_spGridMenu_Get(IN p_GridID VARCHAR(20))
BEGIN
  SELECT MenuText, MenuID, IsGroup FROM AD_tblGridMenu WHERE GridID = p_GridID ORDER BY iRow, MenuID;
END$$

-- ---- rights ----------------------------------------------------------------------------------------------------
-- One row: the user's rights on the menu in the branch ('' or '%' = any branch, the best row wins).
CREATE PROCEDURE AD_spMenuAllow_Get(IN p_UserID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_BranchID VARCHAR(5))
BEGIN
  SELECT IFNULL(M.ModuleID, '') AS ModuleID, A.IsRun, A.IsAdd, A.IsEdit, A.IsDel, A.IsPrt, A.iSPC
  FROM AD_tblMenuAllow A
  JOIN AD_tblUserList U ON U.UserID = A.UserID AND U.IsLocked = 0
  LEFT JOIN AD_tblMenuList M ON M.MenuID = A.MenuID
  WHERE A.UserID = p_UserID AND A.MenuID = p_MenuID
    AND (IFNULL(p_BranchID, '') IN ('', '%') OR A.BranchID = p_BranchID)
  ORDER BY A.IsRun DESC, (A.IsAdd + A.IsEdit + A.IsDel + A.IsPrt) DESC
  LIMIT 1;
END$$

-- ---- audit log -----------------------------------------------------------------------------------------------------
CREATE PROCEDURE AD_spAuditLogs_Save(IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(50), IN p_ActionID VARCHAR(20),
  IN p_MRowID VARCHAR(50), IN p_EntryID VARCHAR(100), IN p_EntryValue DECIMAL(18,4), IN p_Noted VARCHAR(500),
  IN p_IsReturn INT)
BEGIN
  DECLARE v_Host VARCHAR(100) DEFAULT '';
  SET v_Host = IFNULL((SELECT HOST FROM information_schema.PROCESSLIST WHERE ID = CONNECTION_ID()), '');
  INSERT INTO AD_tblAuditLogs (MenuID, UserID, ActionID, MRowID, EntryID, EntryValue, Noted, WorkStation, AddressIP,
                               CreatedDate, RunDate)
  VALUES (IFNULL(p_MenuID, ''), IFNULL(p_UserID, ''), IFNULL(p_ActionID, ''), IFNULL(p_MRowID, ''),
          IFNULL(p_EntryID, ''), IFNULL(p_EntryValue, 0), IFNULL(p_Noted, ''), @@hostname,
          SUBSTRING_INDEX(v_Host, ':', 1), NOW(3), CURDATE());
END$$

CREATE PROCEDURE AD_spAuditLogs_Get(IN p_MenuID VARCHAR(10), IN p_MRowID VARCHAR(50))
BEGIN
  SELECT L.iRowID, L.MenuID, IFNULL(M.MenuName, '') AS MenuName, L.UserID, IFNULL(U.UserName, '') AS UserName,
         L.ActionID, L.MRowID, L.EntryID, L.EntryValue, L.Noted, L.WorkStation, L.AddressIP, L.CreatedDate, L.RunDate
  FROM AD_tblAuditLogs L
  LEFT JOIN AD_tblMenuList M ON M.MenuID = L.MenuID
  LEFT JOIN AD_tblUserList U ON U.UserID = L.UserID
  WHERE L.MenuID = p_MenuID AND L.MRowID = p_MRowID
  ORDER BY L.CreatedDate DESC, L.iRowID DESC;
END$$

-- ---- document registry --------------------------------------------------------------------------------------------
-- For module save procedures: register (insert or update) a document header.
CREATE PROCEDURE AD_spEntry_Reg(IN p_TransID VARCHAR(5), IN p_MRowID VARCHAR(25), IN p_BranchID VARCHAR(5),
  IN p_EntryID VARCHAR(30), IN p_EntryDate DATETIME(3), IN p_ObjectID VARCHAR(30), IN p_CreatorID VARCHAR(20),
  IN p_RefTransID VARCHAR(5), IN p_RefMRowID VARCHAR(25))
BEGIN
  INSERT INTO AD_tblEntry (MRowID, TransID, BranchID, EntryID, EntryDate, ObjectID, CreatorID, CreatedDate,
                           RefTransID, RefMRowID)
  VALUES (p_MRowID, p_TransID, IFNULL(p_BranchID, ''), p_EntryID, IFNULL(p_EntryDate, NOW(3)), IFNULL(p_ObjectID, ''),
          IFNULL(p_CreatorID, ''), NOW(3), IFNULL(p_RefTransID, ''), IFNULL(p_RefMRowID, ''))
  ON DUPLICATE KEY UPDATE TransID = VALUES(TransID), BranchID = VALUES(BranchID), EntryID = VALUES(EntryID),
    EntryDate = VALUES(EntryDate), ObjectID = VALUES(ObjectID), RefTransID = VALUES(RefTransID),
    RefMRowID = VALUES(RefMRowID);
END$$

CREATE PROCEDURE AD_spEntry_Unreg(IN p_MRowID VARCHAR(25))
BEGIN
  DELETE FROM AD_tblEntry WHERE MRowID = p_MRowID;
END$$

CREATE PROCEDURE AD_spEntryInfo_Get(IN p_TransID VARCHAR(5), IN p_MRowID VARCHAR(25))
BEGIN
  SELECT TransID, MRowID, BranchID, EntryID, EntryDate, CreatorID, CreatedDate, iClosed, iLocked, ProcPer
  FROM AD_tblEntry
  WHERE MRowID = p_MRowID;
END$$

CREATE PROCEDURE AD_spEntryInfo_Set(IN p_TransID VARCHAR(5), IN p_MRowID VARCHAR(25), IN p_EntryID VARCHAR(30),
  IN p_iClosed INT, IN p_CreatorID VARCHAR(20))
BEGIN
  UPDATE AD_tblEntry SET iClosed = IFNULL(p_iClosed, 0) WHERE MRowID = p_MRowID;
  INSERT INTO AD_tblAuditLogs (MenuID, UserID, ActionID, MRowID, EntryID, EntryValue, Noted, WorkStation, AddressIP,
                               CreatedDate, RunDate)
  VALUES (IFNULL(p_TransID, ''), IFNULL(p_CreatorID, ''), IF(IFNULL(p_iClosed, 0) > 0, 'Close', 'Open'),
          IFNULL(p_MRowID, ''), IFNULL(p_EntryID, ''), 0, '', @@hostname, '', NOW(3), CURDATE());
END$$

-- Documents that inherited this one.
CREATE PROCEDURE AD_spEntryInfo_Ref(IN p_TransID VARCHAR(5), IN p_MRowID VARCHAR(25))
BEGIN
  SELECT E.TransID, IFNULL(T.TransName, '') AS TransName, E.MRowID, E.EntryID, E.EntryDate, E.BranchID, E.ObjectID,
         E.CreatorID, E.CreatedDate, E.iClosed
  FROM AD_tblEntry E
  LEFT JOIN AD_tblTransList T ON T.TransID = E.TransID
  WHERE E.RefMRowID = p_MRowID
  ORDER BY E.EntryDate, E.EntryID;
END$$

-- Working window: per-user/branch/transaction row if any, else the branch's open periods (AD_tblSetup).
CREATE PROCEDURE AD_spDateLocked_Get(IN p_UserID VARCHAR(20), IN p_BranchID VARCHAR(5), IN p_TransID VARCHAR(5),
  IN p_Date DATETIME(3))
BEGIN
  DECLARE v_Date1 DATETIME(3) DEFAULT NULL;
  DECLARE v_Date2 DATETIME(3) DEFAULT NULL;
  DECLARE CONTINUE HANDLER FOR NOT FOUND BEGIN END;
  SELECT Date1, Date2 INTO v_Date1, v_Date2 FROM AD_tblDateLocked
  WHERE IFNULL(p_UserID, '') LIKE UserID AND IFNULL(p_BranchID, '') LIKE BranchID AND IFNULL(p_TransID, '') LIKE TransID
  ORDER BY (UserID = '%'), (BranchID = '%'), (TransID = '%') LIMIT 1;
  IF v_Date1 IS NULL THEN
    SELECT P1.Date1, P2.Date2 INTO v_Date1, v_Date2
    FROM AD_tblSetup S
    JOIN AD_tblPeriodList P1 ON P1.PeriodID = S.PeriodID1
    JOIN AD_tblPeriodList P2 ON P2.PeriodID = S.PeriodID2
    WHERE S.BranchID = p_BranchID LIMIT 1;
  END IF;
  IF v_Date1 IS NULL THEN
    SET v_Date1 = '1900-01-01', v_Date2 = '2999-12-31';
  END IF;
  SELECT JS_fnBit(p_Date IS NOT NULL AND (DATE(p_Date) < DATE(v_Date1) OR DATE(p_Date) > DATE(v_Date2))) AS IsLocked,
         v_Date1 AS Date1, v_Date2 AS Date2;
END$$

CREATE PROCEDURE AD_spTransSetup_Load()
BEGIN
  SELECT TransID, AutoID, CodeID FROM AD_tblTransSetup ORDER BY TransID;
END$$

CREATE PROCEDURE AD_spTransSetup_Get(IN p_TransID VARCHAR(5))
BEGIN
  SELECT TransID, CodeID FROM AD_tblTransSetup WHERE TransID = p_TransID;
END$$

CREATE PROCEDURE AD_spTransSetup_Save(IN p_TransID VARCHAR(5), IN p_AutoID VARCHAR(5), IN p_CodeID VARCHAR(3))
BEGIN
  REPLACE INTO AD_tblTransSetup (TransID, AutoID, CodeID) VALUES (p_TransID, IFNULL(p_AutoID, ''), IFNULL(p_CodeID, ''));
END$$

-- ---- print lists ---------------------------------------------------------------------------------------------------
CREATE PROCEDURE CZ_spPrintListed_Find(IN p_FilterID VARCHAR(20), IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(20),
  IN p_Where TEXT)
BEGIN
  DECLARE v_Sql TEXT DEFAULT NULL;
  DECLARE v_Order VARCHAR(100) DEFAULT 'PrintID';
  DECLARE CONTINUE HANDLER FOR NOT FOUND BEGIN END;
  SELECT SqlText, OrderBy INTO v_Sql, v_Order FROM CZ_tblPrintSource WHERE FilterID = p_FilterID;
  IF v_Sql IS NULL THEN
    SELECT CAST('' AS CHAR(30)) AS PrintID, CAST('' AS CHAR(200)) AS PrintName, JS_fnBit(0) AS IsSelected LIMIT 0;
  ELSE
    SET @CZ_sql = CONCAT('SELECT Q.*, JS_fnBit(0) AS IsSelected FROM (', v_Sql, ' ', IFNULL(p_Where, ''),
                         ') Q ORDER BY ', v_Order);
    PREPARE CZ_st FROM @CZ_sql;
    EXECUTE CZ_st;
    DEALLOCATE PREPARE CZ_st;
  END IF;
END$$

CREATE PROCEDURE CZ_spPrintListed_Del(IN p_ListID VARCHAR(20), IN p_SessionID VARCHAR(25))
BEGIN
  DELETE FROM CZ_tblPrintListed WHERE SessionID = p_SessionID AND ListID = p_ListID;
END$$

-- iSelected 1: PrintID is the typed text ('' = all, '*' wildcards, or one code), stored as a LIKE pattern.
-- iSelected 2: one call per picked row (TableSave); rows with IsSelected=0 are skipped.
CREATE PROCEDURE CZ_spPrintListed_Save(IN p_SessionID VARCHAR(25), IN p_UserID VARCHAR(20), IN p_MenuID VARCHAR(10),
  IN p_ListID VARCHAR(20), IN p_PrintID VARCHAR(30), IN p_iSelected INT, IN p_IsSelected TINYINT)
BEGIN
  IF IFNULL(p_iSelected, 1) = 1 THEN
    DELETE FROM CZ_tblPrintListed WHERE SessionID = p_SessionID AND ListID = p_ListID;
    INSERT INTO CZ_tblPrintListed (SessionID, ListID, UserID, MenuID, PrintID, iSelected, IsSelected, CreatedDate)
    VALUES (p_SessionID, p_ListID, IFNULL(p_UserID, ''), IFNULL(p_MenuID, ''),
            IF(TRIM(IFNULL(p_PrintID, '')) = '', '%', REPLACE(TRIM(p_PrintID), '*', '%')), 1, 1, NOW(3));
  ELSEIF IFNULL(p_IsSelected, 1) <> 0 THEN
    INSERT INTO CZ_tblPrintListed (SessionID, ListID, UserID, MenuID, PrintID, iSelected, IsSelected, CreatedDate)
    VALUES (p_SessionID, p_ListID, IFNULL(p_UserID, ''), IFNULL(p_MenuID, ''), IFNULL(p_PrintID, ''), 2, 1, NOW(3));
  END IF;
END$$

CREATE PROCEDURE CZ_spItemTmp_Save(IN p_SessionID VARCHAR(25), IN p_MRowID VARCHAR(15), IN p_WRowID VARCHAR(15),
  IN p_ItemID VARCHAR(25), IN p_SeriID VARCHAR(20), IN p_ItemQty DECIMAL(18,4))
BEGIN
  INSERT INTO CZ_tblItemTmp (SessionID, MRowID, WRowID, ItemID, SeriID, ItemQty)
  VALUES (p_SessionID, IFNULL(p_MRowID, ''), IFNULL(p_WRowID, ''), IFNULL(p_ItemID, ''), IFNULL(p_SeriID, ''),
          IFNULL(p_ItemQty, 0));
END$$

CREATE PROCEDURE CZ_spEntryTmp_Save(IN p_SessionID VARCHAR(25), IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(5),
  IN p_MRowID VARCHAR(25))
BEGIN
  INSERT INTO CZ_tblEntryTmp (SessionID, CreatorID, MenuID, MRowID)
  VALUES (p_SessionID, IFNULL(p_CreatorID, ''), IFNULL(p_MenuID, ''), IFNULL(p_MRowID, ''));
END$$

-- ---- report templates ----------------------------------------------------------------------------------------------
-- The user's default template first, then by iRow.
CREATE PROCEDURE FR_spFastReport_List(IN p_ReportID VARCHAR(20), IN p_UserID VARCHAR(20), IN p_IsWelvotro TINYINT)
BEGIN
  SELECT R.MRowID, R.ReportID, R.ReportName, R.ReportTitle, R.FolderName, R.FileName, R.CZID, R.iRow,
         JS_fnBit(U.MRowID IS NOT NULL) AS IsDefault
  FROM FR_tblFastReport R
  LEFT JOIN FR_tblFastReportUser U ON U.ReportID = R.ReportID AND U.UserID = p_UserID AND U.MRowID = R.MRowID
  WHERE R.ReportID LIKE IF(IFNULL(p_ReportID, '') = '', '%', p_ReportID)
  ORDER BY R.ReportID, (U.MRowID IS NULL), R.iRow, R.MRowID;
END$$

CREATE PROCEDURE FR_spFastReport_Get(IN p_MRowID VARCHAR(15), IN p_UserID VARCHAR(20))
BEGIN
  SELECT MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, Printer, PaperSizeH, PaperSizeW,
         PaperSource
  FROM FR_tblFastReport WHERE MRowID = p_MRowID;
END$$

CREATE PROCEDURE FR_spFastReport_Save(IN p_MRowID VARCHAR(15), IN p_ReportID VARCHAR(20), IN p_ReportName VARCHAR(200),
  IN p_ReportTitle VARCHAR(200), IN p_FolderName VARCHAR(100), IN p_FileName VARCHAR(200), IN p_FileSource LONGBLOB,
  IN p_CZID VARCHAR(20), IN p_iRow INT, IN p_IsUpdate TINYINT)
BEGIN
  INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
  VALUES (p_MRowID, p_ReportID, IFNULL(p_ReportName, ''), IFNULL(p_ReportTitle, ''), IFNULL(p_FolderName, ''),
          IFNULL(p_FileName, ''), p_FileSource, IFNULL(p_CZID, ''), IFNULL(p_iRow, 1))
  ON DUPLICATE KEY UPDATE ReportID = VALUES(ReportID), ReportName = VALUES(ReportName),
    ReportTitle = VALUES(ReportTitle), FolderName = VALUES(FolderName), FileName = VALUES(FileName),
    FileSource = IF(IFNULL(p_IsUpdate, 0) <> 0, VALUES(FileSource), FileSource), CZID = VALUES(CZID),
    iRow = VALUES(iRow);
END$$

CREATE PROCEDURE FR_spFastReport_Del(IN p_MRowID VARCHAR(15))
BEGIN
  DELETE FROM FR_tblFastReportSQL WHERE MRowID = p_MRowID;
  DELETE FROM FR_tblFastReportUser WHERE MRowID = p_MRowID;
  DELETE FROM FR_tblFastReportSign WHERE MRowID = p_MRowID;
  DELETE FROM FR_tblFastReport WHERE MRowID = p_MRowID;
END$$

CREATE PROCEDURE FR_spFastReportUser_Save(IN p_ReportID VARCHAR(20), IN p_MRowID VARCHAR(15), IN p_UserID VARCHAR(20))
BEGIN
  REPLACE INTO FR_tblFastReportUser (ReportID, UserID, MRowID) VALUES (p_ReportID, p_UserID, p_MRowID);
END$$

CREATE PROCEDURE FR_spFastReportSql_Load(IN p_MRowID VARCHAR(15))
BEGIN
  SELECT iRowID, MRowID, DataID, SQLQuery, IsPivot FROM FR_tblFastReportSQL WHERE MRowID = p_MRowID ORDER BY iRowID;
END$$

CREATE PROCEDURE FR_spFastReportSql_Save(IN p_iRowID INT, IN p_MRowID VARCHAR(15), IN p_DataID VARCHAR(30),
  IN p_SQLQuery TEXT, IN p_IsPivot TINYINT)
BEGIN
  IF IFNULL(p_iRowID, 0) = 0 THEN
    INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
    VALUES (p_MRowID, p_DataID, IFNULL(p_SQLQuery, ''), JS_fnBit(p_IsPivot));
  ELSE
    UPDATE FR_tblFastReportSQL SET MRowID = p_MRowID, DataID = p_DataID, SQLQuery = IFNULL(p_SQLQuery, ''),
      IsPivot = JS_fnBit(p_IsPivot)
    WHERE iRowID = p_iRowID;
  END IF;
END$$

CREATE PROCEDURE FR_spFastReportSign_Save(IN p_MRowID VARCHAR(15), IN p_ReportTitle VARCHAR(200),
  IN p_Title1 VARCHAR(100), IN p_Title2 VARCHAR(100), IN p_Title3 VARCHAR(100), IN p_Title4 VARCHAR(100),
  IN p_Title5 VARCHAR(100), IN p_Signer1 VARCHAR(100), IN p_Signer2 VARCHAR(100), IN p_Signer3 VARCHAR(100),
  IN p_Signer4 VARCHAR(100), IN p_Signer5 VARCHAR(100), IN p_CreatorID VARCHAR(20))
BEGIN
  REPLACE INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                     Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
  VALUES (p_MRowID, IFNULL(p_ReportTitle, ''), IFNULL(p_Title1, ''), IFNULL(p_Title2, ''), IFNULL(p_Title3, ''),
          IFNULL(p_Title4, ''), IFNULL(p_Title5, ''), IFNULL(p_Signer1, ''), IFNULL(p_Signer2, ''),
          IFNULL(p_Signer3, ''), IFNULL(p_Signer4, ''), IFNULL(p_Signer5, ''), IFNULL(p_CreatorID, ''), NOW(3));
END$$

CREATE PROCEDURE FR_spFastReportSign_Del(IN p_MRowID VARCHAR(15))
BEGIN
  DELETE FROM FR_tblFastReportSign WHERE MRowID = p_MRowID;
END$$

-- ---- Excel import staging -----------------------------------------------------------------------------------------
CREATE PROCEDURE YX_spExcelField_Save(IN p_SessionID VARCHAR(25), IN p_LoginID VARCHAR(50), IN p_SheetName VARCHAR(100),
  IN p_ColName VARCHAR(100))
BEGIN
  DELETE FROM YX_tblExcelField WHERE CreatedDate < NOW() - INTERVAL 1 DAY;
  INSERT INTO YX_tblExcelField (SessionID, LoginID, SheetName, ColName, CreatedDate)
  VALUES (p_SessionID, IFNULL(p_LoginID, ''), IFNULL(p_SheetName, ''), p_ColName, NOW(3));
END$$

-- Drops the work table z<OutputName>_<sheet> (the caller then creates it) and lists its columns as text columns.
CREATE PROCEDURE YX_spExcelField_Get(IN p_SessionID VARCHAR(25), IN p_TempName VARCHAR(150))
BEGIN
  SET @YX_sql = CONCAT('DROP TABLE IF EXISTS `', REPLACE(p_TempName, '`', '``'), '`');
  PREPARE YX_st FROM @YX_sql;
  EXECUTE YX_st;
  DEALLOCATE PREPARE YX_st;
  SELECT ColName, CAST('nvarchar' AS CHAR(20)) AS ColType, 255 AS ColLength, 0 AS ColScale
  FROM YX_tblExcelField WHERE SessionID = p_SessionID ORDER BY iRowID;
END$$

DELIMITER ;
