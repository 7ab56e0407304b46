-- Report WM19: Bảng kê phí dịch vụ (rows of [z@OutputName_WM_tmpServFee]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_rptServFee.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000017';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000017';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000017';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000017';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000017', 'WM19', 'Bảng kê phí dịch vụ', 'BẢNG KÊ PHÍ DỊCH VỤ', 'WM19', 'WM_rptServFee.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000017', 'DT1', 'SELECT * FROM [z@OutputName_WM_tmpServFee] ORDER BY UsedDate, WRID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000017', '', 'Người lập biểu', 'NONE', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '', 'ADMIN', NOW(3));
