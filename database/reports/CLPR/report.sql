-- Report CLPR: the list of the catalog (Danh mục lý do thu/chi), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptPRList.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLPR00000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLPR00000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLPR00000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLPR00000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLPR00000000001', 'CLPR', 'Danh mục lý do thu/chi', 'DANH MỤC LÝ DO THU/CHI', 'CLPR', 'CL_rptPRList.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLPR00000000001', 'DT1', 'SELECT P.PRID, P.PRName, IFNULL(K.CodeName, '''') AS KindName, CASE WHEN P.IsLocked = 1 THEN ''x'' ELSE '''' END AS sIsLocked FROM CL_tblPRList P LEFT JOIN AD_tblSysList K ON K.FilterID = ''CLPR'' AND K.CodeID = P.KindID ORDER BY P.KindID DESC, P.PRID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLPR00000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
