-- Report ID: Phiếu đ/c công nợ hàng. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptItemID.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'ID0000000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'ID0000000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'ID0000000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('ID0000000000000', 'ID', 'Phiếu đ/c công nợ hàng', 'PHIẾU ĐIỀU CHỈNH CÔNG NỢ HÀNG', 'ID', 'IM_rptItemID.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('ID0000000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_prtItem] ORDER BY iRowID', 0);
