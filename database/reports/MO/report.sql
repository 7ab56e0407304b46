-- Report MO: Phiếu xuất mượn hàng. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptItemMO.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'MO0000000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'MO0000000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'MO0000000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('MO0000000000000', 'MO', 'Phiếu xuất mượn hàng', 'PHIẾU XUẤT MƯỢN HÀNG', 'MO', 'IM_rptItemMO.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('MO0000000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_prtItem] ORDER BY iRowID', 0);
