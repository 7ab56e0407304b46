-- Report CLR: the list of the catalog (Danh mục số serial), printed from its screen (ReportID = menu ID). Loaded by
-- stubs/SqlServer/load-reports.sh, which then puts CL_rptItemSeri.frx into FileSource. Re-runnable.
DELETE FROM FR_tblFastReportSQL WHERE MRowID = 'CLR000000000001';
DELETE FROM FR_tblFastReportUser WHERE MRowID = 'CLR000000000001';
DELETE FROM FR_tblFastReportSign WHERE MRowID = 'CLR000000000001';
DELETE FROM FR_tblFastReport WHERE MRowID = 'CLR000000000001';
INSERT INTO FR_tblFastReport (MRowID, ReportID, ReportName, ReportTitle, FolderName, FileName, FileSource, CZID, iRow)
VALUES ('CLR000000000001', 'CLR', 'Danh mục số serial', 'DANH MỤC SỐ SERIAL', 'CLR', 'CL_rptItemSeri.frx', NULL, '', 1);
INSERT INTO FR_tblFastReportSQL (MRowID, DataID, SQLQuery, IsPivot)
VALUES ('CLR000000000001', 'DT1', 'SELECT S.SeriNo, S.ItemID, IFNULL(I.ItemName, '''') AS ItemName, IFNULL(DATE_FORMAT(S.SoldDate, ''%d/%m/%Y''), '''') AS sSoldDate, IFNULL(DATE_FORMAT(S.ExpDate, ''%d/%m/%Y''), '''') AS sExpDate, S.SoldEntry FROM CL_tblItemSeri S LEFT JOIN CL_tblItemList I ON I.ItemID = S.ItemID ORDER BY S.ItemID, S.SeriNo', 0);
INSERT INTO FR_tblFastReportSign (MRowID, ReportTitle, Title1, Title2, Title3, Title4, Title5,
                                  Signer1, Signer2, Signer3, Signer4, Signer5, CreatorID, CreatedDate)
VALUES ('CLR000000000001', '', 'Người lập biểu', 'Giám đốc', 'NONE', 'NONE', 'NONE', '[BranchCreator]', '[BranchDirector]', '', '', '', 'ADMIN',
        NOW(3));
