-- Report WM31: Công nợ hàng nhận bảo hành (rows of [z@OutputName_WM_tmpDebtTrial]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_rptDebtTrial.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000018';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000018';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000018';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000018';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000018', 'WM31', 'Công nợ hàng nhận bảo hành', 'CÔNG NỢ HÀNG NHẬN BẢO HÀNH', 'WM31', 'WM_rptDebtTrial.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000018', 'DT1', 'SELECT * FROM [z@OutputName_WM_tmpDebtTrial] ORDER BY ObjectID, EntryDate, EntryID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000018', '', 'Người lập biểu', 'NONE', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '', 'ADMIN', NOW(3));
