-- Report WR.BH: Phiếu Nhận Bảo Hành (rows of [z@OutputName_WM_prtReceipt]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_prtReceipt.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000001', 'WR.BH', 'Phiếu Nhận Bảo Hành', 'PHIẾU NHẬN BẢO HÀNH', 'WR.BH', 'WM_prtReceipt.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000001', 'DT1', 'SELECT * FROM [z@OutputName_WM_prtReceipt] ORDER BY iRow, WRowID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000001', '', 'Khách hàng', 'Người nhận hàng', 'NONE', 'NONE', 'NONE', '', '', '', '', '', 'ADMIN', NOW(3));
