-- Report WT.SC: Phiếu Trả Sửa Chữa (rows of [z@OutputName_WM_prtReturn]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_prtReturn.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000006';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000006';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000006';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000006';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000006', 'WT.SC', 'Phiếu Trả Sửa Chữa', 'PHIẾU TRẢ SỬA CHỮA', 'WT.SC', 'WM_prtReturn.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000006', 'DT1', 'SELECT * FROM [z@OutputName_WM_prtReturn] ORDER BY WTRow', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000006', '', 'Khách hàng', 'Người trả hàng', 'NONE', 'NONE', 'NONE', '', '', '', '', '', 'ADMIN', NOW(3));
