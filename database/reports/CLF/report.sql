-- Report CLF: the list of the catalog (Phân loại phí dịch vụ), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptServFee.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLF000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLF000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLF000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLF000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLF000000000001', 'CLF', 'Phân loại phí dịch vụ', 'PHÂN LOẠI PHÍ DỊCH VỤ', 'CLF', 'CL_rptServFee.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLF000000000001', 'DT1', 'SELECT F.ServFeeID, F.ServFeeName, CASE WHEN F.IsLocked = 1 THEN ''x'' ELSE '''' END AS sIsLocked FROM CL_tblServFee F ORDER BY F.ServFeeID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLF000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
