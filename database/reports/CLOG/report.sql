-- Report CLOG: the list of the catalog (Danh mục nhóm đối tượng), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptObjectCate.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLOG00000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLOG00000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLOG00000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLOG00000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLOG00000000001', 'CLOG', 'Danh mục nhóm đối tượng', 'DANH MỤC NHÓM ĐỐI TƯỢNG', 'CLOG', 'CL_rptObjectCate.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLOG00000000001', 'DT1', 'SELECT G.ObjCateID, G.ObjCateName, CASE WHEN G.IsLocked = 1 THEN ''x'' ELSE '''' END AS sIsLocked FROM CL_tblObjectCate G ORDER BY G.ObjCateID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLOG00000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
