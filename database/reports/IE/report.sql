-- Report IE: Phiếu xuất kho. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptItemIE.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IE0000000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IE0000000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IE0000000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IE0000000000000', 'IE', 'Phiếu xuất kho', 'PHIẾU XUẤT KHO', 'IE', 'IM_rptItemIE.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IE0000000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_prtItem] ORDER BY iRowID', 0);
