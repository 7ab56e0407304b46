-- Report CD51: Cân đối công nợ. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptDebtTrial.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CD5100000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CD5100000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CD5100000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CD5100000000001', 'CD51', 'Cân đối công nợ', 'CÂN ĐỐI CÔNG NỢ', 'CD51', 'CD_rptDebtTrial.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CD5100000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpDebtTrial2] ORDER BY iRowID', 0);
