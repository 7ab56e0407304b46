-- Report IM33: Sổ chi tiết công nợ hàng. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptDebtCard.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IM3300000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IM3300000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IM3300000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IM3300000000000', 'IM33', 'Sổ chi tiết công nợ hàng', 'SỔ CHI TIẾT CÔNG NỢ HÀNG', 'IM33', 'IM_rptDebtCard.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IM3300000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_tmpDebtCard] ORDER BY iRowID', 0);
