-- Report WS: Phiếu nhập kho hàng BH (rows of [z@OutputName_IM_prtItem]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_prtStored.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000008';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000008';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000008';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000008';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000008', 'WS', 'Phiếu nhập kho hàng BH', 'PHIẾU NHẬP KHO HÀNG BẢO HÀNH', 'WS', 'WM_prtStored.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000008', 'DT1', 'SELECT * FROM [z@OutputName_IM_prtItem] ORDER BY iRow', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000008', '', 'Người giao', 'Người nhận', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '', 'ADMIN', NOW(3));
