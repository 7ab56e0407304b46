-- Report CP: Phiếu chi. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptCashCP.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CP0000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CP0000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CP0000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CP0000000000001', 'CP', 'Phiếu chi', 'PHIẾU CHI', 'CP', 'CD_rptCashCP.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CP0000000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpCash] ORDER BY iRowID', 0);
