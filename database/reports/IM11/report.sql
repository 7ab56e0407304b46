-- Report IM11: Cân đối tồn kho. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptStoreTrial.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IM1100000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IM1100000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IM1100000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IM1100000000000', 'IM11', 'Cân đối tồn kho', 'CÂN ĐỐI TỒN KHO', 'IM11', 'IM_rptStoreTrial.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IM1100000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_tmpStoreTrial] ORDER BY iRowID', 0);
