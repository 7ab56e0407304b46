-- Report IM31: Cân đối công nợ hàng. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptDebtTrial.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IM3100000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IM3100000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IM3100000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IM3100000000000', 'IM31', 'Cân đối công nợ hàng', 'CÂN ĐỐI CÔNG NỢ HÀNG', 'IM31', 'IM_rptDebtTrial.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IM3100000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_tmpDebtTrial] ORDER BY iRowID', 0);
