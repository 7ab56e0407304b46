-- Report ADB: the list of branches (Danh mục đơn vị), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts AD_rptBranchList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'ADB000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'ADB000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'ADB000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'ADB000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('ADB000000000001', 'ADB', 'Danh mục đơn vị', 'DANH MỤC ĐƠN VỊ', 'ADB', 'AD_rptBranchList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('ADB000000000001', 'DT1', 'SELECT B.BranchID, B.BranchName, B.BranchAddr, B.Tel, B.Email, B.CodeID, CASE WHEN B.IsLocked = 1 THEN ''x'' ELSE '''' END AS sIsLocked FROM AD_tblBranchList B ORDER BY B.BranchID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('ADB000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
