-- Normevel customer database, part 04: cash and debts (CD_): cash receipts CR and payments CP (CD_frmCash), the
-- debt picker (CD_frmDebtBal), the voucher print (CD_prtCash) and the reports CD11-CD14, CD51-CD53.
-- MariaDB SQL, loaded after 01_framework.sql, 02_AD.sql and 03_CL.sql: re-runnable.
-- A voucher's number, date, branch, object, creator and closed flag live in the document registry AD_tblEntry
-- (AD_spEntry_Reg); CD_tblCash keeps the rest of its header, CD_tblCashDetail its lines.
-- Debts: what is owed per warranty line (WRowID) is posted in CD_tblDebt (positive: the customer owes, settled by a
-- receipt; negative: the shop owes, settled by a payment). The warranty returns (WT: service fee - refund per line)
-- are taken over by CD_spDebtSyn before every debt query; other documents post with CD_spDebt_Post. Cash lines
-- that carry the WRowID settle it. Balance of a line = its posted amount - receipts + payments.

-- ---------------------------------------------------------------------------------------------------------------
-- Tables
-- ---------------------------------------------------------------------------------------------------------------
DROP TABLE IF EXISTS CD_tblCash;
CREATE TABLE CD_tblCash (
  MRowID    VARCHAR(15)  NOT NULL PRIMARY KEY,
  TransID   VARCHAR(5)   NOT NULL,
  Contact   VARCHAR(150) NOT NULL DEFAULT '',
  Mobile    VARCHAR(100) NOT NULL DEFAULT '',
  Memo1     VARCHAR(150) NOT NULL DEFAULT '',
  Memo2     VARCHAR(150) NOT NULL DEFAULT ''
);

DROP TABLE IF EXISTS CD_tblCashDetail;
CREATE TABLE CD_tblCashDetail (
  RowID   VARCHAR(15)   NOT NULL PRIMARY KEY,
  MRowID  VARCHAR(15)   NOT NULL,
  WRowID  VARCHAR(15)   NOT NULL DEFAULT '',
  Amount  DECIMAL(18,2) NOT NULL DEFAULT 0,
  PRID    VARCHAR(10)   NOT NULL DEFAULT '',
  Remark  VARCHAR(150)  NOT NULL DEFAULT '',
  iRow    INT NOT NULL DEFAULT 0,
  KEY IX_CashDetail (MRowID),
  KEY IX_CashDetail_W (WRowID)
);

-- Lines staged by CD_spCashDetail_Save before CD_spCash_Save moves them into the voucher.
DROP TABLE IF EXISTS CD_tblCashTmp;
CREATE TABLE CD_tblCashTmp (
  iRowID    BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SessionID VARCHAR(25)   NOT NULL,
  RowID     VARCHAR(15)   NOT NULL DEFAULT '',
  WRowID    VARCHAR(15)   NOT NULL DEFAULT '',
  Amount    DECIMAL(18,2) NOT NULL DEFAULT 0,
  PRID      VARCHAR(10)   NOT NULL DEFAULT '',
  Remark    VARCHAR(150)  NOT NULL DEFAULT '',
  iRow      INT NOT NULL DEFAULT 0,
  CreatedDate DATETIME(3) NOT NULL,
  KEY IX_CashTmp (SessionID)
);

DROP TABLE IF EXISTS CD_tblDebt;
CREATE TABLE CD_tblDebt (
  TransID   VARCHAR(5)    NOT NULL,
  WRowID    VARCHAR(15)   NOT NULL,
  MRowID    VARCHAR(25)   NOT NULL DEFAULT '',
  EntryID   VARCHAR(30)   NOT NULL DEFAULT '',
  EntryDate DATETIME(3)   NOT NULL,
  BranchID  VARCHAR(5)    NOT NULL DEFAULT '',
  ObjectID  VARCHAR(20)   NOT NULL DEFAULT '',
  ItemID    VARCHAR(25)   NOT NULL DEFAULT '',
  SeriNo    VARCHAR(30)   NOT NULL DEFAULT '',
  Amount    DECIMAL(18,2) NOT NULL DEFAULT 0,
  Remark    VARCHAR(150)  NOT NULL DEFAULT '',
  PRIMARY KEY (TransID, WRowID),
  KEY IX_Debt_W (WRowID),
  KEY IX_Debt_Entry (EntryID)
);

-- Cash lines with their voucher (iSign +1 receipt, -1 payment).
CREATE OR REPLACE VIEW CD_vwCash AS
SELECT E.TransID, E.MRowID, E.EntryID, E.EntryDate, E.BranchID, E.ObjectID, E.CreatorID, E.iClosed,
       C.Contact, C.Mobile, C.Memo1, C.Memo2, D.RowID, D.WRowID, D.Amount, D.PRID, D.Remark, D.iRow,
       IF(E.TransID = 'CR', 1, -1) AS iSign
FROM AD_tblEntry E
JOIN CD_tblCash C ON C.MRowID = E.MRowID
JOIN CD_tblCashDetail D ON D.MRowID = E.MRowID;

-- Debt movements, signed (+ raises what the customer owes): postings, and the cash lines that settle them.
CREATE OR REPLACE VIEW CD_vwDebtMove AS
SELECT 0 AS iKind, D.TransID, D.MRowID, D.EntryID, D.EntryDate, D.BranchID, D.ObjectID, D.WRowID, D.ItemID,
       D.SeriNo, D.Amount, D.Remark, D.EntryID AS WRID
FROM CD_tblDebt D
UNION ALL
SELECT 1, V.TransID, V.MRowID, V.EntryID, V.EntryDate, V.BranchID, V.ObjectID, V.WRowID, D.ItemID, D.SeriNo,
       -V.iSign * V.Amount, V.Remark, D.EntryID
FROM CD_vwCash V
JOIN CD_tblDebt D ON D.WRowID = V.WRowID
WHERE V.WRowID <> '';

-- ---------------------------------------------------------------------------------------------------------------
-- Procedures
-- ---------------------------------------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS CD_spDebt_Post;
DROP PROCEDURE IF EXISTS CD_spDebtSyn;
DROP PROCEDURE IF EXISTS CD_spCash_Find;
DROP PROCEDURE IF EXISTS CD_spCash_Save;
DROP PROCEDURE IF EXISTS CD_spCash_Del;
DROP PROCEDURE IF EXISTS CD_spCashDetail_Load;
DROP PROCEDURE IF EXISTS CD_spCashDetail_Save;
DROP PROCEDURE IF EXISTS CD_spCashDetail_Debt;
DROP PROCEDURE IF EXISTS CD_spCashDetail_GWT;
DROP PROCEDURE IF EXISTS CD_spDebtBal_Get;
DROP PROCEDURE IF EXISTS CD_spDebtOpen;
DROP PROCEDURE IF EXISTS CD_spOutput;
DROP PROCEDURE IF EXISTS CD_prtCash;
DROP PROCEDURE IF EXISTS CD_rptCashTrial;
DROP PROCEDURE IF EXISTS CD_rptCashLedger;
DROP PROCEDURE IF EXISTS CD_rptCashIn;
DROP PROCEDURE IF EXISTS CD_rptCashOut;
DROP PROCEDURE IF EXISTS CD_rptCashList;
DROP PROCEDURE IF EXISTS CD_rptDebtTrial;
DROP PROCEDURE IF EXISTS CD_rptDebtList;
DROP PROCEDURE IF EXISTS CD_rptDebtLedger;

DELIMITER $$

-- For the warranty documents: post (or, with amount 0, withdraw) what is owed on a warranty line.
CREATE PROCEDURE CD_spDebt_Post(IN p_TransID VARCHAR(5), IN p_WRowID VARCHAR(15), IN p_MRowID VARCHAR(25),
  IN p_EntryID VARCHAR(30), IN p_EntryDate DATETIME(3), IN p_BranchID VARCHAR(5), IN p_ObjectID VARCHAR(20),
  IN p_ItemID VARCHAR(25), IN p_SeriNo VARCHAR(30), IN p_Amount DECIMAL(18,2), IN p_Remark VARCHAR(150))
BEGIN
  IF IFNULL(p_Amount, 0) = 0 THEN
    DELETE FROM CD_tblDebt WHERE TransID = p_TransID AND WRowID = p_WRowID;
  ELSE
    REPLACE INTO CD_tblDebt (TransID, WRowID, MRowID, EntryID, EntryDate, BranchID, ObjectID, ItemID, SeriNo, Amount,
                             Remark)
    VALUES (p_TransID, p_WRowID, IFNULL(p_MRowID, ''), IFNULL(p_EntryID, ''), IFNULL(p_EntryDate, NOW(3)),
            IFNULL(p_BranchID, ''), IFNULL(p_ObjectID, ''), IFNULL(p_ItemID, ''), IFNULL(p_SeriNo, ''), p_Amount,
            IFNULL(p_Remark, ''));
  END IF;
END$$

-- Takes over the lines of the warranty returns (06_WM.sql) that leave a fee to collect or a refund to pay.
CREATE PROCEDURE CD_spDebtSyn()
BEGIN
  DELETE D FROM CD_tblDebt D
  WHERE D.TransID = 'WT' AND NOT EXISTS (SELECT 1 FROM WM_tblReturnItem RI
                                         WHERE RI.MRowID = D.MRowID AND RI.WRowID = D.WRowID AND RI.ServiceAmt <> RI.ReturnAmt);
  INSERT INTO CD_tblDebt (TransID, WRowID, MRowID, EntryID, EntryDate, BranchID, ObjectID, ItemID, SeriNo, Amount, Remark)
  SELECT 'WT', RI.WRowID, R.MRowID, IFNULL(E.EntryID, R.EntryID), IFNULL(E.EntryDate, R.EntryDate), R.BranchID, R.ObjectID,
         RI.ItemID, IFNULL(W.SeriNo, ''), RI.ServiceAmt - RI.ReturnAmt, RI.Remark
  FROM WM_tblReturnItem RI
  JOIN WM_tblReturn R ON R.MRowID = RI.MRowID
  LEFT JOIN AD_tblEntry E ON E.MRowID = R.MRowID
  LEFT JOIN WM_tblWarranty W ON W.WRowID = RI.WRowID
  WHERE RI.ServiceAmt <> RI.ReturnAmt
  ON DUPLICATE KEY UPDATE MRowID = VALUES(MRowID), EntryID = VALUES(EntryID), EntryDate = VALUES(EntryDate),
    BranchID = VALUES(BranchID), ObjectID = VALUES(ObjectID), ItemID = VALUES(ItemID), SeriNo = VALUES(SeriNo),
    Amount = VALUES(Amount), Remark = VALUES(Remark);
END$$

-- ---- vouchers ------------------------------------------------------------------------------------------------------
-- The list: G is the voucher (registry row, its header, object name and total); @Where is appended verbatim.
CREATE PROCEDURE CD_spCash_Find(IN p_UserID VARCHAR(20), IN p_TransID VARCHAR(5), IN p_Where TEXT)
BEGIN
  SET @CD_sql = CONCAT('SELECT G.* FROM (SELECT E.MRowID, E.EntryID, E.EntryDate, ',
    'CONCAT(YEAR(E.EntryDate), ''/'', LPAD(MONTH(E.EntryDate), 2, ''0'')) AS PeriodID, E.ObjectID, ',
    'IFNULL(O.ObjectName, '''') AS ObjectName, E.BranchID, E.TransID, C.Contact, C.Mobile, C.Memo1, C.Memo2, ',
    'E.iClosed, E.CreatorID, E.CreatedDate, ',
    'IFNULL((SELECT SUM(D.Amount) FROM CD_tblCashDetail D WHERE D.MRowID = E.MRowID), 0) AS Amount ',
    'FROM AD_tblEntry E JOIN CD_tblCash C ON C.MRowID = E.MRowID ',
    'LEFT JOIN CL_tblObjectList O ON O.ObjectID = E.ObjectID) G ', IFNULL(p_Where, ''),
    ' ORDER BY G.EntryDate, G.EntryID');
  PREPARE CD_st FROM @CD_sql;
  EXECUTE CD_st;
  DEALLOCATE PREPARE CD_st;
END$$

-- Lines of one voucher; the schema also when there are none. WRID is the number of the warranty document owed.
CREATE PROCEDURE CD_spCashDetail_Load(IN p_MRowID VARCHAR(15), IN p_IsTmp INT)
BEGIN
  SELECT D.RowID, D.WRowID, D.Amount, D.PRID, IFNULL(P.PRName, '') AS PRName, D.Remark, D.iRow,
         IFNULL((SELECT B.EntryID FROM CD_tblDebt B WHERE B.WRowID = D.WRowID LIMIT 1), '') AS WRID
  FROM CD_tblCashDetail D
  LEFT JOIN CL_tblPRList P ON P.PRID = D.PRID
  WHERE D.MRowID = IFNULL(p_MRowID, '')
  ORDER BY D.iRow;
END$$

-- One call per line (TableSave): stages the line under the session.
CREATE PROCEDURE CD_spCashDetail_Save(IN p_SessionID VARCHAR(25), IN p_RowID VARCHAR(15), IN p_WRowID VARCHAR(15),
  IN p_Amount DECIMAL(18,2), IN p_PRID VARCHAR(10), IN p_Remark VARCHAR(150), IN p_iRow INT)
BEGIN
  INSERT INTO CD_tblCashTmp (SessionID, RowID, WRowID, Amount, PRID, Remark, iRow, CreatedDate)
  VALUES (p_SessionID, IFNULL(p_RowID, ''), IFNULL(p_WRowID, ''), IFNULL(p_Amount, 0), IFNULL(p_PRID, ''),
          IFNULL(p_Remark, ''), IFNULL(p_iRow, 0), NOW(3));
END$$

-- Saves the header (iSave 2 adds, any other value updates), registers the voucher and replaces its lines with the
-- ones staged under the session. Returns MRowID and IsReturn.
CREATE PROCEDURE CD_spCash_Save(IN p_MRowID VARCHAR(15), IN p_EntryID VARCHAR(30), IN p_EntryDate DATETIME(3),
  IN p_ObjectID VARCHAR(20), IN p_BranchID VARCHAR(5), IN p_TransID VARCHAR(5), IN p_Contact VARCHAR(150),
  IN p_Memo1 VARCHAR(150), IN p_Memo2 VARCHAR(150), IN p_CreatorID VARCHAR(20), IN p_MenuID VARCHAR(10),
  IN p_iSave INT, IN p_SessionID VARCHAR(25))
BEGIN
  DECLARE v_MRowID VARCHAR(15) DEFAULT IFNULL(p_MRowID, '');
  DECLARE v_Total DECIMAL(18,2) DEFAULT 0;
  IF p_iSave = 2 OR v_MRowID = '' THEN
    SET v_MRowID = UPPER(LEFT(REPLACE(UUID(), '-', ''), 15));
  END IF;
  CALL AD_spEntry_Reg(p_TransID, v_MRowID, p_BranchID, p_EntryID, p_EntryDate, p_ObjectID, p_CreatorID, '', '');
  REPLACE INTO CD_tblCash (MRowID, TransID, Contact, Memo1, Memo2)
  VALUES (v_MRowID, p_TransID, IFNULL(p_Contact, ''), IFNULL(p_Memo1, ''), IFNULL(p_Memo2, ''));
  DELETE FROM CD_tblCashDetail WHERE MRowID = v_MRowID;
  INSERT INTO CD_tblCashDetail (RowID, MRowID, WRowID, Amount, PRID, Remark, iRow)
  SELECT IF(T.RowID = '', UPPER(LEFT(REPLACE(UUID(), '-', ''), 15)), T.RowID), v_MRowID, T.WRowID, T.Amount, T.PRID,
         T.Remark, T.iRow
  FROM CD_tblCashTmp T WHERE T.SessionID = p_SessionID ORDER BY T.iRow;
  DELETE FROM CD_tblCashTmp WHERE SessionID = p_SessionID OR CreatedDate < NOW() - INTERVAL 1 DAY;
  SELECT IFNULL(SUM(Amount), 0) INTO v_Total FROM CD_tblCashDetail WHERE MRowID = v_MRowID;
  CALL AD_spAuditLogs_Save(p_MenuID, p_CreatorID, IF(p_iSave = 2, 'Add', 'Edit'), v_MRowID, p_EntryID, v_Total, '', 1);
  SELECT v_MRowID AS MRowID, JS_fnBit(1) AS IsReturn;
END$$

CREATE PROCEDURE CD_spCash_Del(IN p_MRowID VARCHAR(15), IN p_MenuID VARCHAR(10), IN p_UserID VARCHAR(20))
BEGIN
  DECLARE v_EntryID VARCHAR(30) DEFAULT '';
  SELECT IFNULL(MAX(EntryID), '') INTO v_EntryID FROM AD_tblEntry WHERE MRowID = p_MRowID;
  DELETE FROM CD_tblCashDetail WHERE MRowID = p_MRowID;
  DELETE FROM CD_tblCash WHERE MRowID = p_MRowID;
  CALL AD_spEntry_Unreg(p_MRowID);
  CALL AD_spAuditLogs_Save(p_MenuID, p_UserID, 'Del', p_MRowID, v_EntryID, 0, '', 1);
END$$

-- ---- debts ---------------------------------------------------------------------------------------------------------
-- Into the temporary table CD_tmpDebt: the warranty lines still open for a receipt (CR: the customer owes) or a
-- payment (CP: the shop owes), of a branch and object (patterns), or of one warranty document.
CREATE PROCEDURE CD_spDebtOpen(IN p_TransID VARCHAR(5), IN p_BranchID VARCHAR(5), IN p_ObjectID VARCHAR(20),
  IN p_EntryID VARCHAR(30))
BEGIN
  CALL CD_spDebtSyn();
  CREATE OR REPLACE TEMPORARY TABLE CD_tmpDebt AS
  SELECT D.WRowID, D.EntryID AS WRID, D.EntryDate, D.BranchID, D.ObjectID, D.ItemID, IFNULL(I.ItemName, '') AS ItemName,
         D.SeriNo, ABS(D.Amount) AS DebtAmt, ABS(D.Amount - M.Bal) AS PaidAmt, ABS(M.Bal) AS BalAmt, D.Remark
  FROM CD_tblDebt D
  JOIN (SELECT WRowID, SUM(Amount) AS Bal FROM CD_vwDebtMove GROUP BY WRowID) M ON M.WRowID = D.WRowID
  LEFT JOIN CL_tblItemList I ON I.ItemID = D.ItemID
  WHERE IF(p_TransID = 'CP', M.Bal < 0, M.Bal > 0)
    AND D.BranchID LIKE IFNULL(NULLIF(p_BranchID, ''), '%') AND D.ObjectID LIKE IFNULL(NULLIF(p_ObjectID, ''), '%')
    AND (IFNULL(p_EntryID, '') = '' OR D.EntryID = p_EntryID);
END$$

-- The debt picker (CD_frmDebtBal).
CREATE PROCEDURE CD_spDebtBal_Get(IN p_TransID VARCHAR(5), IN p_BranchID VARCHAR(5), IN p_ObjectID VARCHAR(20))
BEGIN
  CALL CD_spDebtOpen(p_TransID, p_BranchID, p_ObjectID, '');
  SELECT * FROM CD_tmpDebt ORDER BY EntryDate, WRID, SeriNo;
END$$

-- Lines for the debts picked into CZ_tblItemTmp under the session, each for its open balance.
CREATE PROCEDURE CD_spCashDetail_Debt(IN p_SessionID VARCHAR(25))
BEGIN
  CALL CD_spDebtSyn();
  SELECT '' AS RowID, D.WRowID, ABS(M.Bal) AS Amount, '' AS PRID, '' AS PRName,
         LEFT(CONCAT(D.EntryID, ' ', D.ItemID, ' ', D.SeriNo), 150) AS Remark, 0 AS iRow, D.EntryID AS WRID
  FROM (SELECT DISTINCT WRowID FROM CZ_tblItemTmp WHERE SessionID = p_SessionID) T
  JOIN CD_tblDebt D ON D.WRowID = T.WRowID
  JOIN (SELECT WRowID, SUM(Amount) AS Bal FROM CD_vwDebtMove GROUP BY WRowID) M ON M.WRowID = D.WRowID
  WHERE M.Bal <> 0
  ORDER BY D.EntryDate, D.EntryID;
END$$

-- Lines for the open debts of one warranty document (the scan box), in the voucher's branch.
CREATE PROCEDURE CD_spCashDetail_GWT(IN p_EntryID VARCHAR(30), IN p_TransID VARCHAR(5), IN p_BranchID VARCHAR(5))
BEGIN
  CALL CD_spDebtOpen(p_TransID, p_BranchID, '', TRIM(IFNULL(p_EntryID, '')));
  SELECT '' AS RowID, WRowID, BalAmt AS Amount, '' AS PRID, '' AS PRName,
         LEFT(CONCAT(WRID, ' ', ItemID, ' ', SeriNo), 150) AS Remark, 0 AS iRow, WRID
  FROM CD_tmpDebt ORDER BY SeriNo;
END$$

-- ---- prints and reports --------------------------------------------------------------------------------------------
-- Writes the temporary table CD_tmpOut to z<OutputName>_<p_Name> and returns it when p_IsReturn.
CREATE PROCEDURE CD_spOutput(IN p_OutputName VARCHAR(50), IN p_Name VARCHAR(50), IN p_IsReturn INT)
BEGIN
  DECLARE v_Table VARCHAR(120) DEFAULT CONCAT('`z', REPLACE(IFNULL(p_OutputName, ''), '`', ''), '_', p_Name, '`');
  SET @CD_sql = CONCAT('DROP TABLE IF EXISTS ', v_Table);
  PREPARE CD_st FROM @CD_sql; EXECUTE CD_st; DEALLOCATE PREPARE CD_st;
  SET @CD_sql = CONCAT('CREATE TABLE ', v_Table, ' AS SELECT * FROM CD_tmpOut');
  PREPARE CD_st FROM @CD_sql; EXECUTE CD_st; DEALLOCATE PREPARE CD_st;
  IF IFNULL(p_IsReturn, 0) <> 0 THEN
    SET @CD_sql = CONCAT('SELECT * FROM ', v_Table, ' ORDER BY iRowID');
    PREPARE CD_st FROM @CD_sql; EXECUTE CD_st; DEALLOCATE PREPARE CD_st;
  END IF;
END$$

-- The voucher print: one row per line with the header, object and branch, into z<OutputName>_CD_tmpCash.
CREATE PROCEDURE CD_prtCash(IN p_MRowID VARCHAR(15), IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE CD_tmpOut AS
  SELECT ROW_NUMBER() OVER (ORDER BY V.iRow) AS iRowID, V.TransID, V.MRowID, V.EntryID, V.EntryDate, V.BranchID,
         V.ObjectID, IFNULL(O.ObjectName, '') AS ObjectName, IFNULL(O.Addr, '') AS Addr, V.Contact, V.Memo1, V.Memo2,
         V.CreatorID, V.PRID, IFNULL(P.PRName, '') AS PRName, V.Remark, V.Amount,
         SUM(V.Amount) OVER () AS TotalAmt
  FROM CD_vwCash V
  LEFT JOIN CL_tblObjectList O ON O.ObjectID = V.ObjectID
  LEFT JOIN CL_tblPRList P ON P.PRID = V.PRID
  WHERE V.MRowID = p_MRowID;
  CALL CD_spOutput(p_OutputName, 'CD_tmpCash', 0);
  DELETE FROM CD_tmpOut WHERE 0 = 1;  -- ends on a row count (0): ExecNonQuery reports success
END$$

-- CD11: per branch, cash at the start (receipts - payments before Date1), in, out, and at the end.
CREATE PROCEDURE CD_rptCashTrial(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE CD_tmpOut AS
  SELECT ROW_NUMBER() OVER (ORDER BY X.BranchID) AS iRowID, X.BranchID, IFNULL(B.BranchName, '') AS BranchName,
         X.AmountA, X.AmountB, X.AmountC, X.AmountA + X.AmountB - X.AmountC AS AmountD
  FROM (SELECT V.BranchID,
          SUM(IF(DATE(V.EntryDate) < DATE(p_Date1), V.iSign * V.Amount, 0)) AS AmountA,
          SUM(IF(DATE(V.EntryDate) >= DATE(p_Date1) AND V.iSign = 1, V.Amount, 0)) AS AmountB,
          SUM(IF(DATE(V.EntryDate) >= DATE(p_Date1) AND V.iSign = -1, V.Amount, 0)) AS AmountC
        FROM CD_vwCash V
        WHERE DATE(V.EntryDate) <= DATE(p_Date2) AND CZ_fnListed(p_SessionID, 'ADB', V.BranchID)
        GROUP BY V.BranchID) X
  LEFT JOIN AD_tblBranchList B ON B.BranchID = X.BranchID;
  CALL CD_spOutput(p_OutputName, 'CD_tmpCashTrial', p_IsReturn);
END$$

-- CD12: the cash book: per branch an opening row, then every line of the period with the running balance.
CREATE PROCEDURE CD_rptCashLedger(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE CD_tmpOut AS
  SELECT ROW_NUMBER() OVER (ORDER BY X.BranchID, X.iKind, X.EntryDate, X.EntryID, X.iRow) AS iRowID, X.BranchID,
         X.EntryDate, X.EntryID, X.TransID, X.AmountIn, X.AmountOut,
         SUM(X.AmountIn - X.AmountOut) OVER (PARTITION BY X.BranchID ORDER BY X.iKind, X.EntryDate, X.EntryID, X.iRow
                                             ROWS UNBOUNDED PRECEDING) AS AmountBal,
         X.Remark, IFNULL(P.PRName, '') AS PRName, X.ObjectID, IFNULL(O.ObjectName, '') AS ObjectName, X.Contact,
         IFNULL(NULLIF(X.Mobile, ''), IFNULL(O.Mobile, '')) AS Mobile
  FROM (SELECT 0 AS iKind, V.BranchID, DATE(p_Date1) AS EntryDate, '' AS EntryID, '' AS TransID,
               GREATEST(SUM(V.iSign * V.Amount), 0) AS AmountIn, GREATEST(-SUM(V.iSign * V.Amount), 0) AS AmountOut,
               'Tồn đầu kỳ' AS Remark, '' AS PRID, '' AS ObjectID, '' AS Contact, '' AS Mobile, 0 AS iRow
        FROM CD_vwCash V
        WHERE DATE(V.EntryDate) < DATE(p_Date1) AND CZ_fnListed(p_SessionID, 'ADB', V.BranchID)
        GROUP BY V.BranchID
        UNION ALL
        SELECT 1, V.BranchID, V.EntryDate, V.EntryID, V.TransID, IF(V.iSign = 1, V.Amount, 0),
               IF(V.iSign = -1, V.Amount, 0), V.Remark, V.PRID, V.ObjectID, V.Contact, V.Mobile, V.iRow
        FROM CD_vwCash V
        WHERE DATE(V.EntryDate) BETWEEN DATE(p_Date1) AND DATE(p_Date2) AND CZ_fnListed(p_SessionID, 'ADB', V.BranchID)) X
  LEFT JOIN CL_tblPRList P ON P.PRID = X.PRID
  LEFT JOIN CL_tblObjectList O ON O.ObjectID = X.ObjectID;
  CALL CD_spOutput(p_OutputName, 'CD_tmpCashLedger', p_IsReturn);
END$$

-- CD13/CD14 share this: the lines of one kind of voucher in the period, by branch, object and reason.
CREATE PROCEDURE CD_rptCashList(IN p_TransID VARCHAR(5), IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3),
  IN p_Date2 DATETIME(3), IN p_ObjectID VARCHAR(30), IN p_PRID VARCHAR(30), IN p_IsReturn TINYINT,
  IN p_OutputName VARCHAR(50))
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE CD_tmpOut AS
  SELECT ROW_NUMBER() OVER (ORDER BY V.EntryDate, V.EntryID, V.iRow) AS iRowID, V.BranchID, V.ObjectID,
         IFNULL(O.ObjectName, '') AS ObjectName, V.EntryDate, V.EntryID, V.Amount, IFNULL(D.ItemID, '') AS ItemID,
         IFNULL(I.ItemName, '') AS ItemName, IFNULL(D.SeriNo, '') AS Serial, V.Contact,
         IFNULL(NULLIF(V.Mobile, ''), IFNULL(O.Mobile, '')) AS Mobile, V.PRID, IFNULL(P.PRName, '') AS PRName, V.Remark,
         V.Memo1
  FROM CD_vwCash V
  LEFT JOIN CL_tblObjectList O ON O.ObjectID = V.ObjectID
  LEFT JOIN CL_tblPRList P ON P.PRID = V.PRID
  LEFT JOIN CD_tblDebt D ON D.WRowID = V.WRowID AND V.WRowID <> ''
  LEFT JOIN CL_tblItemList I ON I.ItemID = D.ItemID
  WHERE V.TransID = p_TransID AND DATE(V.EntryDate) BETWEEN DATE(p_Date1) AND DATE(p_Date2)
    AND V.ObjectID LIKE IFNULL(NULLIF(p_ObjectID, ''), '%') AND V.PRID LIKE IFNULL(NULLIF(p_PRID, ''), '%')
    AND CZ_fnListed(p_SessionID, 'ADB', V.BranchID) AND CZ_fnListed(p_SessionID, 'CLO', V.ObjectID)
    AND CZ_fnListed(p_SessionID, 'CLPR', V.PRID);
  CALL CD_spOutput(p_OutputName, IF(p_TransID = 'CR', 'CD_tmpCashIn2', 'CD_tmpCashOut2'), p_IsReturn);
END$$

CREATE PROCEDURE CD_rptCashIn(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjectID VARCHAR(30), IN p_PRID VARCHAR(30), IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL CD_rptCashList('CR', p_SessionID, p_Date1, p_Date2, p_ObjectID, p_PRID, p_IsReturn, p_OutputName);
END$$

CREATE PROCEDURE CD_rptCashOut(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjectID VARCHAR(30), IN p_PRID VARCHAR(30), IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL CD_rptCashList('CP', p_SessionID, p_Date1, p_Date2, p_ObjectID, p_PRID, p_IsReturn, p_OutputName);
END$$

-- CD51: per object, what it owed at the start, debit (+) and credit (-) in the period, and at the end.
CREATE PROCEDURE CD_rptDebtTrial(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjectID VARCHAR(30), IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL CD_spDebtSyn();
  CREATE OR REPLACE TEMPORARY TABLE CD_tmpOut AS
  SELECT ROW_NUMBER() OVER (ORDER BY X.ObjectID) AS iRowID, X.ObjectID, IFNULL(O.ObjectName, '') AS ObjectName,
         X.DebtA, X.DebtB, X.DebtC, X.DebtA + X.DebtB - X.DebtC AS DebtD
  FROM (SELECT M.ObjectID,
          SUM(IF(DATE(M.EntryDate) < DATE(p_Date1), M.Amount, 0)) AS DebtA,
          SUM(IF(DATE(M.EntryDate) >= DATE(p_Date1) AND M.Amount > 0, M.Amount, 0)) AS DebtB,
          SUM(IF(DATE(M.EntryDate) >= DATE(p_Date1) AND M.Amount < 0, -M.Amount, 0)) AS DebtC
        FROM CD_vwDebtMove M
        WHERE DATE(M.EntryDate) <= DATE(p_Date2) AND M.ObjectID LIKE IFNULL(NULLIF(p_ObjectID, ''), '%')
          AND CZ_fnListed(p_SessionID, 'ADB', M.BranchID) AND CZ_fnListed(p_SessionID, 'CLO', M.ObjectID)
        GROUP BY M.ObjectID) X
  LEFT JOIN CL_tblObjectList O ON O.ObjectID = X.ObjectID;
  CALL CD_spOutput(p_OutputName, 'CD_tmpDebtTrial2', p_IsReturn);
END$$

-- CD52: the warranty lines still owed at Date2 (either way), by object, item group and item.
CREATE PROCEDURE CD_rptDebtList(IN p_SessionID VARCHAR(25), IN p_Date2 DATETIME(3), IN p_ObjectID VARCHAR(30),
  IN p_CateID VARCHAR(30), IN p_ItemID VARCHAR(30), IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL CD_spDebtSyn();
  CREATE OR REPLACE TEMPORARY TABLE CD_tmpOut AS
  SELECT ROW_NUMBER() OVER (ORDER BY D.ObjectID, D.EntryDate, D.EntryID, D.SeriNo) AS iRowID, D.ObjectID,
         IFNULL(O.ObjectName, '') AS ObjectName, D.BranchID, D.EntryID, D.EntryDate, D.ItemID,
         IFNULL(I.ItemName, '') AS ItemName, IFNULL(I.ItemCateID, '') AS ItemCateID, D.SeriNo AS Serial,
         D.Amount AS DebtAmt, D.Amount - M.Bal AS PaidAmt, M.Bal AS BalAmt, D.Remark
  FROM CD_tblDebt D
  JOIN (SELECT WRowID, SUM(Amount) AS Bal FROM CD_vwDebtMove WHERE DATE(EntryDate) <= DATE(p_Date2)
        GROUP BY WRowID) M ON M.WRowID = D.WRowID
  LEFT JOIN CL_tblObjectList O ON O.ObjectID = D.ObjectID
  LEFT JOIN CL_tblItemList I ON I.ItemID = D.ItemID
  WHERE M.Bal <> 0 AND D.ObjectID LIKE IFNULL(NULLIF(p_ObjectID, ''), '%')
    AND IFNULL(I.ItemCateID, '') LIKE IFNULL(NULLIF(p_CateID, ''), '%') AND D.ItemID LIKE IFNULL(NULLIF(p_ItemID, ''), '%')
    AND CZ_fnListed(p_SessionID, 'ADB', D.BranchID) AND CZ_fnListed(p_SessionID, 'CLO', D.ObjectID)
    AND CZ_fnListed(p_SessionID, 'CLC', IFNULL(I.ItemCateID, '')) AND CZ_fnListed(p_SessionID, 'CLI', D.ItemID);
  CALL CD_spOutput(p_OutputName, 'CD_tmpDebtList3', p_IsReturn);
END$$

-- CD53: per object an opening row, then every debt movement of the period with the running balance.
CREATE PROCEDURE CD_rptDebtLedger(IN p_SessionID VARCHAR(25), IN p_Date1 DATETIME(3), IN p_Date2 DATETIME(3),
  IN p_ObjectID VARCHAR(30), IN p_IsReturn TINYINT, IN p_OutputName VARCHAR(50))
BEGIN
  CALL CD_spDebtSyn();
  CREATE OR REPLACE TEMPORARY TABLE CD_tmpOut AS
  SELECT ROW_NUMBER() OVER (ORDER BY X.ObjectID, X.iKind, X.EntryDate, X.EntryID) AS iRowID, X.ObjectID,
         IFNULL(O.ObjectName, '') AS ObjectName, X.EntryDate, X.EntryID, X.TransID, X.Remark, X.Debit, X.Credit,
         SUM(X.Debit - X.Credit) OVER (PARTITION BY X.ObjectID ORDER BY X.iKind, X.EntryDate, X.EntryID
                                       ROWS UNBOUNDED PRECEDING) AS Balance,
         X.ItemID, X.Serial, X.WRID
  FROM (SELECT 0 AS iKind, M.ObjectID, DATE(p_Date1) AS EntryDate, '' AS EntryID, '' AS TransID,
               'Số dư đầu kỳ' AS Remark, GREATEST(SUM(M.Amount), 0) AS Debit, GREATEST(-SUM(M.Amount), 0) AS Credit,
               '' AS ItemID, '' AS Serial, '' AS WRID
        FROM CD_vwDebtMove M
        WHERE DATE(M.EntryDate) < DATE(p_Date1) AND M.ObjectID LIKE IFNULL(NULLIF(p_ObjectID, ''), '%')
          AND CZ_fnListed(p_SessionID, 'ADB', M.BranchID) AND CZ_fnListed(p_SessionID, 'CLO', M.ObjectID)
        GROUP BY M.ObjectID
        UNION ALL
        SELECT 1, M.ObjectID, M.EntryDate, M.EntryID, M.TransID, M.Remark, GREATEST(M.Amount, 0),
               GREATEST(-M.Amount, 0), M.ItemID, M.SeriNo, M.WRID
        FROM CD_vwDebtMove M
        WHERE DATE(M.EntryDate) BETWEEN DATE(p_Date1) AND DATE(p_Date2)
          AND M.ObjectID LIKE IFNULL(NULLIF(p_ObjectID, ''), '%')
          AND CZ_fnListed(p_SessionID, 'ADB', M.BranchID) AND CZ_fnListed(p_SessionID, 'CLO', M.ObjectID)) X
  LEFT JOIN CL_tblObjectList O ON O.ObjectID = X.ObjectID;
  CALL CD_spOutput(p_OutputName, 'CD_tmpDebtLedger2', p_IsReturn);
END$$

DELIMITER ;

-- ---------------------------------------------------------------------------------------------------------------
-- Framework rows of the CD screens: grid layouts (flags: F fixed, H hidden, S sum, E editable), find bars.
-- ---------------------------------------------------------------------------------------------------------------
CREATE OR REPLACE TEMPORARY TABLE tmp_CDGrid (n INT AUTO_INCREMENT PRIMARY KEY, GridID VARCHAR(20), ColName VARCHAR(50),
  ColCaption VARCHAR(100), ColWidth INT, ColType INT, ColEditor INT, ColFormat VARCHAR(30), Flags VARCHAR(10));
INSERT INTO tmp_CDGrid (GridID, ColName, ColCaption, ColWidth, ColType, ColEditor, ColFormat, Flags) VALUES
  ('CR', 'EntryID', 'Số phiếu', 110, 4, 0, '', 'F'), ('CR', 'EntryDate', 'Ngày', 90, 3, 0, 'dd/MM/yyyy', ''),
  ('CR', 'ObjectID', 'Mã đối tượng', 90, 4, 0, '', ''), ('CR', 'ObjectName', 'Tên đối tượng', 200, 4, 0, '', ''),
  ('CR', 'Contact', 'Người nộp', 150, 4, 0, '', ''), ('CR', 'Memo1', 'Diễn giải', 220, 4, 0, '', ''),
  ('CR', 'Amount', 'Số tiền', 110, 2, 0, 'N0', 'S'), ('CR', 'BranchID', 'Đơn vị', 60, 4, 0, '', ''),
  ('CR', 'CreatorID', 'Người lập', 80, 4, 0, '', ''), ('CR', 'Memo2', 'Ghi chú', 150, 4, 0, '', ''),
  ('CR', 'MRowID', 'MRowID', 80, 4, 0, '', 'H'), ('CR', 'iClosed', 'Đóng', 40, 1, 0, '', 'H'),
  ('CRP', 'WRID', 'Phiếu bảo hành', 110, 4, 0, '', ''), ('CRP', 'PRID', 'Mã lý do', 80, 4, 6, '', 'E'),
  ('CRP', 'PRName', 'Lý do thu/chi', 180, 4, 0, '', ''), ('CRP', 'Amount', 'Số tiền', 120, 2, 1, 'N0', 'ES'),
  ('CRP', 'Remark', 'Diễn giải', 260, 4, 0, '', 'E'), ('CRP', 'RowID', 'RowID', 80, 4, 0, '', 'H'),
  ('CRP', 'WRowID', 'WRowID', 80, 4, 0, '', 'H'), ('CRP', 'iRow', 'STT', 40, 1, 0, '', 'H'),
  ('CDB', 'WRID', 'Phiếu bảo hành', 110, 4, 0, '', 'F'), ('CDB', 'EntryDate', 'Ngày', 90, 3, 0, 'dd/MM/yyyy', ''),
  ('CDB', 'ItemID', 'Mã hàng', 100, 4, 0, '', ''), ('CDB', 'ItemName', 'Tên hàng', 200, 4, 0, '', ''),
  ('CDB', 'SeriNo', 'Số serial', 120, 4, 0, '', ''), ('CDB', 'DebtAmt', 'Số tiền nợ', 100, 2, 0, 'N0', 'S'),
  ('CDB', 'PaidAmt', 'Đã thanh toán', 100, 2, 0, 'N0', 'S'), ('CDB', 'BalAmt', 'Còn lại', 100, 2, 0, 'N0', 'S'),
  ('CDB', 'WRowID', 'WRowID', 80, 4, 0, '', 'H'),
  ('CD11', 'BranchID', 'Mã đơn vị', 70, 4, 0, '', 'F'), ('CD11', 'BranchName', 'Tên đơn vị', 220, 4, 0, '', 'F'),
  ('CD11', 'AmountA', 'Tồn đầu kỳ', 120, 2, 0, 'N0', 'S'), ('CD11', 'AmountB', 'Thu', 120, 2, 0, 'N0', 'S'),
  ('CD11', 'AmountC', 'Chi', 120, 2, 0, 'N0', 'S'), ('CD11', 'AmountD', 'Tồn cuối kỳ', 120, 2, 0, 'N0', 'S'),
  ('CD11', 'iRowID', 'STT', 40, 1, 0, '', 'H'),
  ('CD12', 'BranchID', 'Đơn vị', 60, 4, 0, '', 'F'), ('CD12', 'EntryDate', 'Ngày', 90, 3, 0, 'dd/MM/yyyy', 'F'),
  ('CD12', 'EntryID', 'Số phiếu', 110, 4, 0, '', 'F'), ('CD12', 'AmountIn', 'Thu', 110, 2, 0, 'N0', 'S'),
  ('CD12', 'AmountOut', 'Chi', 110, 2, 0, 'N0', 'S'), ('CD12', 'AmountBal', 'Tồn', 110, 2, 0, 'N0', ''),
  ('CD12', 'Remark', 'Diễn giải', 220, 4, 0, '', ''), ('CD12', 'PRName', 'Lý do thu/chi', 150, 4, 0, '', ''),
  ('CD12', 'ObjectID', 'Mã đối tượng', 90, 4, 0, '', ''), ('CD12', 'ObjectName', 'Tên đối tượng', 180, 4, 0, '', ''),
  ('CD12', 'Contact', 'Người nộp/nhận', 130, 4, 0, '', ''), ('CD12', 'Mobile', 'Điện thoại', 100, 4, 0, '', ''),
  ('CD12', 'TransID', 'Loại', 40, 4, 0, '', 'H'), ('CD12', 'iRowID', 'STT', 40, 1, 0, '', 'H'),
  ('CD51', 'ObjectID', 'Mã đối tượng', 90, 4, 0, '', 'F'), ('CD51', 'ObjectName', 'Tên đối tượng', 220, 4, 0, '', 'F'),
  ('CD51', 'DebtA', 'Đầu kỳ', 120, 2, 0, 'N0', 'S'), ('CD51', 'DebtB', 'Nợ', 120, 2, 0, 'N0', 'S'),
  ('CD51', 'DebtC', 'Có', 120, 2, 0, 'N0', 'S'), ('CD51', 'DebtD', 'Cuối kỳ', 120, 2, 0, 'N0', 'S'),
  ('CD51', 'iRowID', 'STT', 40, 1, 0, '', 'H'),
  ('CD52', 'ObjectID', 'Mã đối tượng', 90, 4, 0, '', 'F'), ('CD52', 'ObjectName', 'Tên đối tượng', 200, 4, 0, '', 'F'),
  ('CD52', 'EntryID', 'Phiếu bảo hành', 110, 4, 0, '', ''), ('CD52', 'EntryDate', 'Ngày', 90, 3, 0, 'dd/MM/yyyy', ''),
  ('CD52', 'ItemID', 'Mã hàng', 100, 4, 0, '', ''), ('CD52', 'ItemName', 'Tên hàng', 200, 4, 0, '', ''),
  ('CD52', 'Serial', 'Số serial', 120, 4, 0, '', ''), ('CD52', 'DebtAmt', 'Số tiền nợ', 110, 2, 0, 'N0', 'S'),
  ('CD52', 'PaidAmt', 'Đã thanh toán', 110, 2, 0, 'N0', 'S'), ('CD52', 'BalAmt', 'Còn nợ', 110, 2, 0, 'N0', 'S'),
  ('CD52', 'BranchID', 'Đơn vị', 60, 4, 0, '', ''), ('CD52', 'ItemCateID', 'Nhóm hàng', 80, 4, 0, '', ''),
  ('CD52', 'Remark', 'Diễn giải', 180, 4, 0, '', ''), ('CD52', 'iRowID', 'STT', 40, 1, 0, '', 'H'),
  ('CD53', 'ObjectID', 'Mã đối tượng', 90, 4, 0, '', 'F'), ('CD53', 'ObjectName', 'Tên đối tượng', 200, 4, 0, '', 'F'),
  ('CD53', 'EntryDate', 'Ngày', 90, 3, 0, 'dd/MM/yyyy', ''), ('CD53', 'EntryID', 'Số phiếu', 110, 4, 0, '', ''),
  ('CD53', 'Remark', 'Diễn giải', 200, 4, 0, '', ''), ('CD53', 'Debit', 'Nợ', 110, 2, 0, 'N0', 'S'),
  ('CD53', 'Credit', 'Có', 110, 2, 0, 'N0', 'S'), ('CD53', 'Balance', 'Số dư', 110, 2, 0, 'N0', ''),
  ('CD53', 'ItemID', 'Mã hàng', 100, 4, 0, '', ''), ('CD53', 'Serial', 'Số serial', 120, 4, 0, '', ''),
  ('CD53', 'WRID', 'Phiếu bảo hành', 110, 4, 0, '', ''), ('CD53', 'TransID', 'Loại', 40, 4, 0, '', 'H'),
  ('CD53', 'iRowID', 'STT', 40, 1, 0, '', 'H');
-- CP is laid out as CR; CD14 as CD13.
INSERT INTO tmp_CDGrid (GridID, ColName, ColCaption, ColWidth, ColType, ColEditor, ColFormat, Flags)
SELECT 'CP', ColName, IF(ColName = 'Contact', 'Người nhận', ColCaption), ColWidth, ColType, ColEditor, ColFormat, Flags
FROM tmp_CDGrid WHERE GridID = 'CR' ORDER BY n;
INSERT INTO tmp_CDGrid (GridID, ColName, ColCaption, ColWidth, ColType, ColEditor, ColFormat, Flags) VALUES
  ('CD13', 'ObjectID', 'Mã đối tượng', 90, 4, 0, '', 'F'), ('CD13', 'ObjectName', 'Tên đối tượng', 200, 4, 0, '', 'F'),
  ('CD13', 'EntryDate', 'Ngày', 90, 3, 0, 'dd/MM/yyyy', ''), ('CD13', 'EntryID', 'Số phiếu', 110, 4, 0, '', ''),
  ('CD13', 'Amount', 'Số tiền', 110, 2, 0, 'N0', 'S'), ('CD13', 'BranchID', 'Đơn vị', 60, 4, 0, '', ''),
  ('CD13', 'ItemID', 'Mã hàng', 100, 4, 0, '', ''), ('CD13', 'ItemName', 'Tên hàng', 180, 4, 0, '', ''),
  ('CD13', 'Serial', 'Số serial', 120, 4, 0, '', ''), ('CD13', 'Contact', 'Người nộp/nhận', 130, 4, 0, '', ''),
  ('CD13', 'Mobile', 'Điện thoại', 100, 4, 0, '', ''), ('CD13', 'PRName', 'Lý do thu/chi', 150, 4, 0, '', ''),
  ('CD13', 'Remark', 'Diễn giải', 200, 4, 0, '', ''), ('CD13', 'PRID', 'Mã lý do', 60, 4, 0, '', 'H'),
  ('CD13', 'Memo1', 'Nội dung', 150, 4, 0, '', 'H'), ('CD13', 'iRowID', 'STT', 40, 1, 0, '', 'H');
INSERT INTO tmp_CDGrid (GridID, ColName, ColCaption, ColWidth, ColType, ColEditor, ColFormat, Flags)
SELECT 'CD14', ColName, ColCaption, ColWidth, ColType, ColEditor, ColFormat, Flags FROM tmp_CDGrid WHERE GridID = 'CD13'
ORDER BY n;
DELETE FROM AD_tblGridDetail WHERE GridID IN (SELECT DISTINCT GridID FROM tmp_CDGrid);
INSERT INTO AD_tblGridDetail (GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat, ColIndex,
  ColTips, IsSum, IsFixed, IsAllowEdit, IsVisible)
SELECT GridID, ColName, ColName, ColCaption, ColWidth, ColType, ColEditor, ColFormat,
  ROW_NUMBER() OVER (PARTITION BY GridID ORDER BY n) - 1, ColCaption, LOCATE('S', Flags) > 0, LOCATE('F', Flags) > 0,
  LOCATE('E', Flags) > 0, LOCATE('H', Flags) = 0
FROM tmp_CDGrid ORDER BY n;
DROP TEMPORARY TABLE tmp_CDGrid;
REPLACE INTO AD_tblGrid (GridID, GridName, IsReadOnly, IsCount, ColCount, IsFilterRow, IsGroupPanel, IsShowFooter) VALUES
  ('CR', 'Phiếu thu', 1, 1, 'EntryID', 0, 0, 1), ('CP', 'Phiếu chi', 1, 1, 'EntryID', 0, 0, 1),
  ('CRP', 'Chi tiết phiếu thu/chi', 0, 0, '', 0, 0, 1), ('CDB', 'Công nợ bảo hành', 1, 1, 'WRID', 0, 0, 1),
  ('CD11', 'Cân đối thu chi', 1, 0, '', 0, 0, 1), ('CD12', 'Sổ quỹ tiền mặt', 1, 0, '', 0, 0, 1),
  ('CD13', 'Bảng kê thu tiền', 1, 1, 'EntryID', 0, 0, 1), ('CD14', 'Bảng kê chi tiền', 1, 1, 'EntryID', 0, 0, 1),
  ('CD51', 'Cân đối công nợ', 1, 0, '', 0, 0, 1), ('CD52', 'Danh sách Seri nợ', 1, 1, 'Serial', 0, 0, 1),
  ('CD53', 'Sổ chi tiết công nợ', 1, 0, '', 0, 0, 1);

DELETE FROM AD_tblFindBar WHERE FindID IN ('CR', 'CP');
INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow)
SELECT T.FindID, F.DataFind, F.DataField, F.DataType, F.DataCaption, F.DataFunc, '', F.iRow
FROM (SELECT 'CR' AS FindID UNION ALL SELECT 'CP') T
CROSS JOIN (SELECT 'G.PeriodID' AS DataFind, 'PeriodID' AS DataField, 4 AS DataType, 'Kỳ (yyyy/MM)' AS DataCaption,
                   'Like' AS DataFunc, 1 AS iRow
            UNION ALL SELECT 'G.EntryID', 'EntryID', 4, 'Số phiếu', 'Like', 2
            UNION ALL SELECT 'DATE(G.EntryDate)', 'EntryDate', 3, 'Ngày', '=', 3
            UNION ALL SELECT 'G.ObjectID', 'ObjectID', 4, 'Mã đối tượng', 'Like', 4
            UNION ALL SELECT 'G.ObjectName', 'ObjectName', 4, 'Tên đối tượng', 'Like', 5
            UNION ALL SELECT 'G.Memo1', 'Memo1', 4, 'Diễn giải', 'Like', 6
            UNION ALL SELECT 'G.BranchID', 'BranchID', 4, 'Đơn vị', 'Like', 7
            UNION ALL SELECT 'G.CreatorID', 'CreatorID', 4, 'Người lập', 'Like', 8) F
ORDER BY T.FindID, F.iRow;
