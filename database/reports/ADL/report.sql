-- Report ADL: the audit log (AD_rptAuditLogs, rows of [z<OutputName>_AD_tmpAuditLogs]). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts AD_rptAuditLogs.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'ADL000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'ADL000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'ADL000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'ADL000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('ADL000000000001', 'ADL', 'Nhật ký sử dụng', 'NHẬT KÝ SỬ DỤNG PHẦN MỀM', 'ADL', 'AD_rptAuditLogs.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('ADL000000000001', 'DT1', 'SELECT * FROM [z@OutputName_AD_tmpAuditLogs] ORDER BY CreatedDate, iRowID', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('ADL000000000001', '', 'Người lập biểu', 'NONE', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '', '', '', '',
        'ADMIN', NOW(3));
