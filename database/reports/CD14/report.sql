-- Report CD14: Bảng kê chi tiền. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptCashOut.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CD1400000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CD1400000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CD1400000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CD1400000000001', 'CD14', 'Bảng kê chi tiền', 'BẢNG KÊ CHI TIỀN', 'CD14', 'CD_rptCashOut.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CD1400000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpCashOut2] ORDER BY iRowID', 0);
