-- Report IM13: Thẻ kho chi tiết. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptStoreCard.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IM1300000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IM1300000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IM1300000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IM1300000000000', 'IM13', 'Thẻ kho chi tiết', 'THẺ KHO CHI TIẾT', 'IM13', 'IM_rptStoreCard.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IM1300000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_tmpStoreCard2] ORDER BY iRowID', 0);
