-- Report IM32: Số dư công nợ hàng. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptDebtEnd.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IM3200000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IM3200000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IM3200000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IM3200000000000', 'IM32', 'Số dư công nợ hàng', 'SỐ DƯ CÔNG NỢ HÀNG', 'IM32', 'IM_rptDebtEnd.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IM3200000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_tmpDebtEnd] ORDER BY iRowID', 0);
