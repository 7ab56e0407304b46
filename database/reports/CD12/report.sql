-- Report CD12: Sổ quỹ tiền mặt. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptCashLedger.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CD1200000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CD1200000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CD1200000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CD1200000000001', 'CD12', 'Sổ quỹ tiền mặt', 'SỔ QUỸ TIỀN MẶT', 'CD12', 'CD_rptCashLedger.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CD1200000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpCashLedger] ORDER BY iRowID', 0);
