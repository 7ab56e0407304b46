-- Report ADU: the list of users (Tài khoản người dùng), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts AD_rptUserList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'ADU000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'ADU000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'ADU000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'ADU000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('ADU000000000001', 'ADU', 'Danh sách tài khoản người dùng', 'DANH SÁCH TÀI KHOẢN NGƯỜI DÙNG', 'ADU', 'AD_rptUserList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('ADU000000000001', 'DT1', 'SELECT U.UserID, U.UserName, U.BranchID, U.UserGrpID, IFNULL(G.UserGrpName, '''') AS UserGrpName,
  U.EmailAddr, CASE WHEN U.IsAdmin = 1 THEN ''x'' ELSE '''' END AS sIsAdmin, CASE WHEN U.IsLocked = 1 THEN ''x'' ELSE '''' END AS sIsLocked
FROM AD_tblUserList U LEFT JOIN AD_tblUserGrp G ON G.UserGrpID = U.UserGrpID ORDER BY U.UserID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('ADU000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
