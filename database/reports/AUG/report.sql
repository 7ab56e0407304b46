-- Report AUG: the list of user groups (Nhóm người dùng), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts AD_rptUserGrp.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'AUG000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'AUG000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'AUG000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'AUG000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('AUG000000000001', 'AUG', 'Danh mục nhóm người dùng', 'DANH MỤC NHÓM NGƯỜI DÙNG', 'AUG', 'AD_rptUserGrp.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('AUG000000000001', 'DT1', 'SELECT G.UserGrpID, G.UserGrpName, CASE WHEN G.IsLocked = 1 THEN ''x'' ELSE '''' END AS sIsLocked FROM AD_tblUserGrp G ORDER BY G.UserGrpID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('AUG000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
