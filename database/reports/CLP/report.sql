-- Report CLP: the list of the catalog (Danh mục tỉnh thành), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptProvinceList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLP000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLP000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLP000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLP000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLP000000000001', 'CLP', 'Danh mục tỉnh thành', 'DANH MỤC TỈNH THÀNH', 'CLP', 'CL_rptProvinceList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLP000000000001', 'DT1', 'SELECT P.ProvinceID, P.ProvinceName, P.Remark FROM CL_tblProvinceList P ORDER BY P.ProvinceID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLP000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
