-- Report CLT: the list of the catalog (Danh mục lý do lỗi), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptReasonList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLT000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLT000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLT000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLT000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLT000000000001', 'CLT', 'Danh mục lý do lỗi', 'DANH MỤC LÝ DO LỖI', 'CLT', 'CL_rptReasonList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLT000000000001', 'DT1', 'SELECT R.ReasonID, R.ReasonName, R.TypeCode FROM CL_tblReasonList R ORDER BY R.ReasonID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLT000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
