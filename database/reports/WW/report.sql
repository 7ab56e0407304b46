-- Report WW: Phiếu xử lý bảo hành (rows of [z@OutputName_WM_prtWork]). Loaded by stubs/SqlServer/load-reports.sh, which then
-- puts WM_prtWork.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'WMR000000000003';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'WMR000000000003';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'WMR000000000003';
DELETE FROM FR_tblFastReport WHERE MRowID = 'WMR000000000003';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('WMR000000000003', 'WW', 'Phiếu xử lý bảo hành', 'PHIẾU XỬ LÝ BẢO HÀNH', 'WW', 'WM_prtWork.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('WMR000000000003', 'DT1', 'SELECT * FROM [z@OutputName_WM_prtWork] ORDER BY RowID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5, Signer1, Signer2, Signer3,
  Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('WMR000000000003', '', 'Kỹ thuật viên', 'Trưởng bộ phận', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '', 'ADMIN', NOW(3));
