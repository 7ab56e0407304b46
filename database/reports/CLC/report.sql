-- Report CLC: the list of the catalog (Danh mục nhóm hàng), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptItemCate.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLC000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLC000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLC000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLC000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLC000000000001', 'CLC', 'Danh mục nhóm hàng', 'DANH MỤC NHÓM HÀNG', 'CLC', 'CL_rptItemCate.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLC000000000001', 'DT1', 'SELECT C.ItemCateID, C.ItemCateName, IFNULL(G.ItemGrpName, '''') AS ItemGrpName, IFNULL(K.CodeName, '''') AS KindName, C.UMName, C.mWarr, CASE WHEN C.IsSeri = 1 THEN ''x'' ELSE '''' END AS sIsSeri FROM CL_tblItemCate C LEFT JOIN CL_tblItemGrp G ON G.ItemGrpID = C.ItemGrpID LEFT JOIN AD_tblSysList K ON K.FilterID = ''CLC'' AND K.CodeID = C.KindID ORDER BY C.ItemCateID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLC000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
