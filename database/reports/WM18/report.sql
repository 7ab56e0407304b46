-- Report WM18: Bảng kê hàng bị quay lại trong 30 ngày (rows of [z@OutputName_WM_tmpGetBack]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_rptGetBack.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000016';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000016';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000016';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000016';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000016', 'WM18', 'Bảng kê hàng bị quay lại trong 30 ngày', 'BẢNG KÊ HÀNG BỊ QUAY LẠI TRONG 30 NGÀY', 'WM18', 'WM_rptGetBack.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000016', 'DT1', 'SELECT * FROM [z@OutputName_WM_tmpGetBack] ORDER BY EntryDate, EntryID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000016', '', 'Người lập biểu', 'NONE', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '', 'ADMIN', NOW(3));
