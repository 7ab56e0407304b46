-- Report MI: Phiếu nhập trả hàng mượn. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptItemMI.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'MI0000000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'MI0000000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'MI0000000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('MI0000000000000', 'MI', 'Phiếu nhập trả hàng mượn', 'PHIẾU NHẬP TRẢ HÀNG MƯỢN', 'MI', 'IM_rptItemMI.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('MI0000000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_prtItem] ORDER BY iRowID', 0);
