-- Report CLE: the list of the catalog (Danh mục mã lỗi), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptErrorList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLE000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLE000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLE000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLE000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLE000000000001', 'CLE', 'Danh mục mã lỗi', 'DANH MỤC MÃ LỖI', 'CLE', 'CL_rptErrorList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLE000000000001', 'DT1', 'SELECT E.ErrorID, E.ErrorName, IFNULL(E.ErrorFix, '''') AS ErrorFix FROM CL_tblErrorList E ORDER BY E.ErrorID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLE000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
