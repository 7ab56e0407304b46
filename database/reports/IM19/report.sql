-- Report IM19: Thông tin Serial. Loaded by stubs/SqlServer/load-reports.sh, which then puts IM_rptSeriInfo.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'IM1900000000000';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'IM1900000000000';
DELETE FROM FR_tblFastReport WHERE MRowID = 'IM1900000000000';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('IM1900000000000', 'IM19', 'Thông tin Serial', 'THÔNG TIN SERIAL', 'IM19', 'IM_rptSeriInfo.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('IM1900000000000', 'DT1', 'SELECT * FROM [z@OutputName_IM_tmpSeriInfo] ORDER BY iRowID', 0);
