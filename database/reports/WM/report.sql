-- Report WM: Phiếu bàn giao hàng (rows of [z@OutputName_IM_prtItem]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_prtMove.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000007';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000007';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000007';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000007';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000007', 'WM', 'Phiếu bàn giao hàng', 'PHIẾU BÀN GIAO HÀNG', 'WM', 'WM_prtMove.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000007', 'DT1', 'SELECT * FROM [z@OutputName_IM_prtItem] ORDER BY iRow', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000007', '', 'Người giao', 'Người nhận', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '', 'ADMIN', NOW(3));
