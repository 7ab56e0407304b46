-- Report CLO: the list of the catalog (Danh mục đối tượng), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptObjectList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLO000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLO000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLO000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLO000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLO000000000001', 'CLO', 'Danh mục đối tượng', 'DANH MỤC ĐỐI TƯỢNG', 'CLO', 'CL_rptObjectList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLO000000000001', 'DT1', 'SELECT O.ObjectID, O.ObjectName, O.ObjCateID, O.Addr, O.Mobile, O.TaxCode FROM CL_tblObjectList O ORDER BY O.ObjectID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLO000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
