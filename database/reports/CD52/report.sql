-- Report CD52: Danh sách Seri nợ. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptDebtList.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CD5200000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CD5200000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CD5200000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CD5200000000001', 'CD52', 'Danh sách Seri nợ', 'DANH SÁCH SERI NỢ', 'CD52', 'CD_rptDebtList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CD5200000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpDebtList3] ORDER BY iRowID', 0);
