-- Report CD13: Bảng kê thu tiền. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptCashIn.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CD1300000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CD1300000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CD1300000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CD1300000000001', 'CD13', 'Bảng kê thu tiền', 'BẢNG KÊ THU TIỀN', 'CD13', 'CD_rptCashIn.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CD1300000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpCashIn2] ORDER BY iRowID', 0);
