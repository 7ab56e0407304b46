-- Report CLI: the list of the catalog (Danh mục mặt hàng), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptItemList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLI000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLI000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLI000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLI000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLI000000000001', 'CLI', 'Danh mục mặt hàng', 'DANH MỤC MẶT HÀNG', 'CLI', 'CL_rptItemList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLI000000000001', 'DT1', 'SELECT I.ItemID, I.ItemName, IFNULL(C.ItemCateName, '''') AS ItemCateName, I.UMName, I.Model, CASE WHEN I.IsSeri = 1 THEN ''x'' ELSE '''' END AS sIsSeri FROM CL_tblItemList I LEFT JOIN CL_tblItemCate C ON C.ItemCateID = I.ItemCateID ORDER BY I.ItemID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLI000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
