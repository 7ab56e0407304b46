-- Report WM29.2: Phân tích đa chiều theo serial (rows of [z@OutputName_WM_tmpWarranty]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_rptViewPivot2.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000020';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000020';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000020';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000020';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000020', 'WM29.2', 'Phân tích đa chiều theo serial', 'PHÂN TÍCH ĐA CHIỀU THEO SERIAL', 'WM29.2', 'WM_rptViewPivot2.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000020', 'DT1', 'SELECT * FROM [z@OutputName_WM_tmpWarranty] ORDER BY Group1ID, Group2ID, EntryDate', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000020', '', 'Người lập biểu', 'NONE', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '', 'ADMIN', NOW(3));
