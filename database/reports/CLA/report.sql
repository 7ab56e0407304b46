-- Report CLA: the catalog rights held per user and store (Cấp quyền danh mục), printed from its screen. Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptUserAllow.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLA000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLA000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLA000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLA000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLA000000000001', 'CLA', 'Bảng cấp quyền danh mục', 'BẢNG CẤP QUYỀN DANH MỤC KHO HÀNG', 'CLA', 'CL_rptUserAllow.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLA000000000001', 'DT1', 'SELECT A.UserID, U.UserName, A.EntryID, S.StoreName AS EntryName,
  CASE WHEN A.IsRead = 1 THEN ''x'' ELSE '''' END AS sIsRead, CASE WHEN A.IsWrite = 1 THEN ''x'' ELSE '''' END AS sIsWrite
FROM CL_tblUserAllow A INNER JOIN AD_tblUserList U ON U.UserID = A.UserID INNER JOIN CL_tblStoreList S ON S.StoreID = A.EntryID
WHERE A.MenuID = ''CLS'' AND (A.IsRead = 1 OR A.IsWrite = 1) AND U.IsLocked = 0 AND S.IsLocked = 0 ORDER BY A.UserID, A.EntryID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLA000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
