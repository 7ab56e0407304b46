-- Report CD11: Cân đối thu chi. Loaded by stubs/SqlServer/load-reports.sh, which then puts CD_rptCashTrial.frx into FileSource.
-- Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CD1100000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CD1100000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CD1100000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CD1100000000001', 'CD11', 'Cân đối thu chi', 'CÂN ĐỐI THU CHI', 'CD11', 'CD_rptCashTrial.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CD1100000000001', 'DT1', 'SELECT * FROM [z@OutputName_CD_tmpCashTrial] ORDER BY iRowID', 0);
