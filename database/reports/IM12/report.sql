-- Report IM12: Báo cáo tồn kho. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptStoreEnd.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IM1200000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IM1200000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IM1200000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IM1200000000000', 'IM12', 'Báo cáo tồn kho', 'BÁO CÁO TỒN KHO', 'IM12', 'IM_rptStoreEnd.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IM1200000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_tmpStoreEnd] ORDER BY iRowID', 0);
