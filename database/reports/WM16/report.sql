-- Report WM16: Bảng kê hàng trả đổi hàng (rows of [z@OutputName_WM_tmpSwap]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_rptSwap.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000014';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000014';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000014';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000014';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000014', 'WM16', 'Bảng kê hàng trả đổi hàng', 'BẢNG KÊ HÀNG TRẢ ĐỔI HÀNG', 'WM16', 'WM_rptSwap.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000014', 'DT1', 'SELECT * FROM [z@OutputName_WM_tmpSwap] ORDER BY EntryDate, EntryID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000014', '', 'Người lập biểu', 'NONE', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '', 'ADMIN', NOW(3));
