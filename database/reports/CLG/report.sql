-- Report CLG: the list of the catalog (Danh mục loại hàng), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptItemGrp.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLG000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLG000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLG000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLG000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLG000000000001', 'CLG', 'Danh mục loại hàng', 'DANH MỤC LOẠI HÀNG', 'CLG', 'CL_rptItemGrp.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLG000000000001', 'DT1', 'SELECT G.ItemGrpID, G.ItemGrpName, G.UMName, CASE WHEN G.IsLocked = 1 THEN ''x'' ELSE '''' END AS sIsLocked FROM CL_tblItemGrp G ORDER BY G.ItemGrpID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLG000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
