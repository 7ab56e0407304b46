-- Report IT: Phiếu chuyển kho. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptItemIT.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IT0000000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IT0000000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IT0000000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IT0000000000000', 'IT', 'Phiếu chuyển kho', 'PHIẾU CHUYỂN KHO', 'IT', 'IM_rptItemIT.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IT0000000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_prtItem] ORDER BY iRowID', 0);
