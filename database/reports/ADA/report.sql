-- Report ADA: rights per user x menu x branch (AD_clsMenuAllow.ListPrint). Loaded by stubs/SqlServer/load-reports.sh,
-- which then puts AD_rptMenuAllow.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'ADA000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'ADA000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'ADA000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'ADA000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('ADA000000000001', 'ADA', 'Bảng phân quyền', 'BẢNG PHÂN QUYỀN SỬ DỤNG CHỨC NĂNG', 'ADA', 'AD_rptMenuAllow.frx',
        NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('ADA000000000001', 'DT1', 'SELECT A.UserID, U.UserName, A.BranchID, M.ModuleID, A.MenuID, M.MenuName,
  CASE WHEN A.IsAdd = 1 THEN ''x'' ELSE '''' END AS sAdd, CASE WHEN A.IsEdit = 1 THEN ''x'' ELSE '''' END AS sEdit,
  CASE WHEN A.IsDel = 1 THEN ''x'' ELSE '''' END AS sDel, CASE WHEN A.IsPrt = 1 THEN ''x'' ELSE '''' END AS sPrt, A.iSPC
FROM AD_tblMenuAllow A INNER JOIN AD_tblUserList U ON U.UserID = A.UserID
  INNER JOIN AD_tblMenuList M ON M.MenuID = A.MenuID
WHERE A.IsRun = 1
ORDER BY A.UserID, A.BranchID, M.ModuleID, M.iRow, A.MenuID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('ADA000000000001', '', 'Người lập biểu', 'Quản trị hệ thống', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
