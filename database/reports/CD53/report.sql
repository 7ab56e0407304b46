-- Report CD53: Sổ chi tiết công nợ. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptDebtLedger.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CD5300000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CD5300000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CD5300000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CD5300000000001', 'CD53', 'Sổ chi tiết công nợ', 'SỔ CHI TIẾT CÔNG NỢ', 'CD53', 'CD_rptDebtLedger.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CD5300000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpDebtLedger2] ORDER BY iRowID', 0);
