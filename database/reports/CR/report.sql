-- Report CR: Phiếu thu. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptCashCR.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CR0000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CR0000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CR0000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CR0000000000001', 'CR', 'Phiếu thu', 'PHIẾU THU', 'CR', 'CD_rptCashCR.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CR0000000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpCash] ORDER BY iRowID', 0);
