-- Report CLS: the list of the catalog (Danh mục kho hàng), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptStoreList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLS000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLS000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLS000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLS000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLS000000000001', 'CLS', 'Danh mục kho hàng', 'DANH MỤC KHO HÀNG', 'CLS', 'CL_rptStoreList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLS000000000001', 'DT1', 'SELECT S.StoreID, S.StoreName, S.BranchID, IFNULL(K.CodeName, '''') AS KindName, S.UserID, CASE WHEN S.IsLocked = 1 THEN ''x'' ELSE '''' END AS sIsLocked FROM CL_tblStoreList S LEFT JOIN AD_tblSysList K ON K.FilterID = ''CLS'' AND K.CodeID = S.KindID ORDER BY S.StoreID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLS000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
