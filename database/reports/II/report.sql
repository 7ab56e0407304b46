-- Report II: Phiếu nhập kho. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptItemII.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'II0000000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'II0000000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'II0000000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('II0000000000000', 'II', 'Phiếu nhập kho', 'PHIẾU NHẬP KHO', 'II', 'IM_rptItemII.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('II0000000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_prtItem] ORDER BY iRowID', 0);
