-- Normevel customer database, part 90: seed rows (after every module file). Re-runnable: clears what it fills.
-- One branch (CN01), the ADMIN user (password admin123, role 9, every right) and a plain user NV01 (password
-- nv0123, rights on WR and WZF only), modules and menus for every menu ID of JS_Menu.vb, periods (months of last,
-- this and next year), setup, transaction numbering, system lists, combos, find bars, the grid layouts of the
-- AD and framework screens, default-value fields, a Zalo gateway row and the audit-log report (ADL) in the report
-- list. No licence is seeded. Rows of shared lists (combos, find bars, system lists, grids, transactions) go in only
-- for keys that no module file has filled already, so a module's own rows win.

-- ---------------------------------------------------------------------------------------------------------------
-- Branch, groups, users
-- ---------------------------------------------------------------------------------------------------------------
DELETE FROM AD_tblBranchList;
INSERT INTO AD_tblBranchList (BranchID, BranchName, BranchAddr, Tel, Fax, Email, Web, TaxCode, InsurCode, Director, Title,
  CodeID, PrintLine1, PrintLine2, PrintLine3, IsLocked, CreatorID, CreatedDate)
VALUES ('CN01', 'Trung tâm Bảo hành Normevel', '12 Nguyễn Huệ, Quận 1, TP. Hồ Chí Minh', '028 3800 0001', '028 3800 0002',
  'baohanh@normevel.local', 'normevel.local', '0301234567', '', 'Nguyễn Văn An', 'Giám đốc', '01',
  'TRUNG TÂM BẢO HÀNH NORMEVEL', '12 Nguyễn Huệ, Quận 1, TP. Hồ Chí Minh', 'ĐT: 028 3800 0001', 0, 'ADMIN', NOW(3));

DELETE FROM AD_tblUserGrp;
INSERT INTO AD_tblUserGrp (UserGrpID, UserGrpName, IsLocked, CreatorID, CreatedDate) VALUES
  ('ADM', 'Quản trị hệ thống', 0, 'ADMIN', NOW(3)),
  ('NV',  'Nhân viên',         0, 'ADMIN', NOW(3));

DELETE FROM AD_tblUserList;
INSERT INTO AD_tblUserList (UserID, UserName, BranchID, UserGrpID, EmailAddr, UserPass, IsAdmin, IsLocked, UserRoles, iMenu,
  StartID, CreatorID, CreatedDate) VALUES
  ('ADMIN', 'Quản trị hệ thống', 'CN01', 'ADM', 'admin@normevel.local', SHA2('admin123', 256), 1, 0, 9, 1, '', 'ADMIN', NOW(3)),
  ('NV01',  'Nhân viên tiếp nhận', 'CN01', 'NV', 'nv01@normevel.local', SHA2('nv0123', 256), 0, 0, 1, 1, '', 'ADMIN', NOW(3));

DELETE FROM AD_tblUserLine;
INSERT INTO AD_tblUserLine (LineID, LineName) VALUES ('L1', 'Line 1'), ('L2', 'Line 2'), ('L3', 'Line 3');

DELETE FROM AD_tblUserOnline;
DELETE FROM AD_tblUserEmail;
DELETE FROM AD_tblGridHide;
DELETE FROM AD_tblDefaultValue;

-- ---------------------------------------------------------------------------------------------------------------
-- Modules and menus (every ID JS_Menu.vb dispatches, plus the dialogs ADS/ADE); report folders group the reports.
-- ---------------------------------------------------------------------------------------------------------------
DELETE FROM AD_tblModuleList;
INSERT INTO AD_tblModuleList (ModuleID, ModuleName, iRow) VALUES
  ('WM', 'Quản lý bảo hành', 1),
  ('IM', 'Quản lý kho hàng', 2),
  ('CD', 'Quản lý thu chi - công nợ', 3),
  ('CL', 'Danh mục', 4),
  ('AD', 'Quản trị hệ thống', 5);

DELETE FROM AD_tblMenuList;
-- columns: MenuID, MenuName, ModuleID, ParentID, IsParent, CanAdd, CanEdit, CanDel, CanPrt, CanSPC, iRow
INSERT INTO AD_tblMenuList (MenuID, MenuName, ModuleID, ParentID, IsParent, CanAdd, CanEdit, CanDel, CanPrt, CanSPC, iRow) VALUES
  -- warranty
  ('WR',   'Phiếu nhận bảo hành',         'WM', 'WR',   0, 1, 1, 1, 1, 1, 1),
  ('WM',   'Phiếu bàn giao hàng',         'WM', 'WM',   0, 1, 1, 1, 1, 1, 2),
  ('WW',   'Xử lý bảo hành',              'WM', 'WW',   0, 1, 1, 1, 1, 1, 3),
  ('WC',   'Kiểm tra bảo hành',           'WM', 'WC',   0, 1, 1, 1, 1, 1, 4),
  ('WT',   'Phiếu trả bảo hành',          'WM', 'WT',   0, 1, 1, 1, 1, 1, 5),
  ('WS',   'Nhập kho hàng BH',            'WM', 'WS',   0, 1, 1, 1, 1, 1, 6),
  ('WZF',  'Tìm kiếm hàng bảo hành',      'WM', 'WZF',  0, 0, 0, 0, 1, 0, 7),
  ('WMRP', 'Báo cáo bảo hành',            'WM', 'WMRP', 1, 0, 0, 0, 0, 0, 8),
  ('WM11', 'Thống kê hàng bảo hành',      'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 1),
  ('WM12', 'Thống kê linh kiện sử dụng',  'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 2),
  ('WM13', 'Bảng kê hàng nhận bảo hành',  'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 3),
  ('WM14', 'Bảng kê hàng đến hạn',        'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 4),
  ('WM15', 'Bảng kê hàng trả bảo hành',   'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 5),
  ('WM16', 'Bảng kê hàng trả đổi hàng',   'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 6),
  ('WM17', 'Bảng kê hàng trả hoàn tiền',  'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 7),
  ('WM18', 'Bảng kê hàng bị quay lại trong 30 ngày', 'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 8),
  ('WM19', 'Bảng kê phí dịch vụ',         'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 9),
  ('WM29', 'Phân tích đa chiều',          'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 10),
  ('WM31', 'Công nợ hàng nhận bảo hành',  'WM', 'WMRP', 0, 0, 0, 0, 1, 0, 11),
  -- stock
  ('II',   'Phiếu nhập kho',              'IM', 'II',   0, 1, 1, 1, 1, 1, 1),
  ('IE',   'Phiếu xuất kho',              'IM', 'IE',   0, 1, 1, 1, 1, 1, 2),
  ('IT',   'Phiếu chuyển kho',            'IM', 'IT',   0, 1, 1, 1, 1, 1, 3),
  ('MO',   'Phiếu xuất mượn hàng',        'IM', 'MO',   0, 1, 1, 1, 1, 1, 4),
  ('MI',   'Phiếu nhập trả hàng mượn',    'IM', 'MI',   0, 1, 1, 1, 1, 1, 5),
  ('ID',   'Phiếu đ/c công nợ hàng',      'IM', 'ID',   0, 1, 1, 1, 1, 1, 6),
  ('IMRP', 'Báo cáo kho hàng',            'IM', 'IMRP', 1, 0, 0, 0, 0, 0, 7),
  ('IM11', 'Cân đối tồn kho',             'IM', 'IMRP', 0, 0, 0, 0, 1, 0, 1),
  ('IM12', 'Báo cáo tồn kho',             'IM', 'IMRP', 0, 0, 0, 0, 1, 0, 2),
  ('IM13', 'Thẻ kho chi tiết',            'IM', 'IMRP', 0, 0, 0, 0, 1, 0, 3),
  ('IM19', 'Thông tin Serial',            'IM', 'IMRP', 0, 0, 0, 0, 1, 0, 4),
  ('IM31', 'Cân đối công nợ hàng',        'IM', 'IMRP', 0, 0, 0, 0, 1, 0, 5),
  ('IM32', 'Số dư công nợ hàng',          'IM', 'IMRP', 0, 0, 0, 0, 1, 0, 6),
  ('IM33', 'Sổ chi tiết công nợ hàng',    'IM', 'IMRP', 0, 0, 0, 0, 1, 0, 7),
  -- cash and debt
  ('CR',   'Phiếu thu',                   'CD', 'CR',   0, 1, 1, 1, 1, 1, 1),
  ('CP',   'Phiếu chi',                   'CD', 'CP',   0, 1, 1, 1, 1, 1, 2),
  ('CDRP', 'Báo cáo thu chi - công nợ',   'CD', 'CDRP', 1, 0, 0, 0, 0, 0, 3),
  ('CD11', 'Cân đối thu chi',             'CD', 'CDRP', 0, 0, 0, 0, 1, 0, 1),
  ('CD12', 'Sổ quỹ tiền mặt',             'CD', 'CDRP', 0, 0, 0, 0, 1, 0, 2),
  ('CD13', 'Bảng kê thu tiền',            'CD', 'CDRP', 0, 0, 0, 0, 1, 0, 3),
  ('CD14', 'Bảng kê chi tiền',            'CD', 'CDRP', 0, 0, 0, 0, 1, 0, 4),
  ('CD51', 'Cân đối công nợ',             'CD', 'CDRP', 0, 0, 0, 0, 1, 0, 5),
  ('CD52', 'Danh sách Seri nợ',           'CD', 'CDRP', 0, 0, 0, 0, 1, 0, 6),
  ('CD53', 'Sổ chi tiết công nợ',         'CD', 'CDRP', 0, 0, 0, 0, 1, 0, 7),
  -- catalogs
  ('CLO',  'Danh mục Đối tượng',          'CL', 'CLO',  0, 1, 1, 1, 1, 0, 1),
  ('CLOG', 'Danh mục Nhóm đối tượng',     'CL', 'CLOG', 0, 1, 1, 1, 1, 0, 2),
  ('CLP',  'Danh mục Tỉnh thành',         'CL', 'CLP',  0, 1, 1, 1, 1, 0, 3),
  ('CLS',  'Danh mục Kho hàng',           'CL', 'CLS',  0, 1, 1, 1, 1, 0, 4),
  ('CLG',  'Danh mục Loại hàng',          'CL', 'CLG',  0, 1, 1, 1, 1, 0, 5),
  ('CLC',  'Danh mục Nhóm hàng',          'CL', 'CLC',  0, 1, 1, 1, 1, 0, 6),
  ('CLI',  'Danh mục Mặt hàng',           'CL', 'CLI',  0, 1, 1, 1, 1, 0, 7),
  ('CLR',  'Danh mục Số serial',          'CL', 'CLR',  0, 1, 1, 1, 1, 0, 8),
  ('CLE',  'Danh mục Mã lỗi',             'CL', 'CLE',  0, 1, 1, 1, 1, 0, 9),
  ('CLT',  'Danh mục Lý do lỗi',          'CL', 'CLT',  0, 1, 1, 1, 1, 0, 10),
  ('CLPR', 'Danh mục Lý do thu/chi',      'CL', 'CLPR', 0, 1, 1, 1, 1, 0, 11),
  ('CLF',  'Phân loại phí dịch vụ',       'CL', 'CLF',  0, 1, 1, 1, 1, 0, 12),
  ('CLA',  'Cấp quyền danh mục',          'CL', 'CLA',  0, 0, 1, 0, 1, 0, 13),
  ('CLY',  'Lấy dữ liệu từ Oracle',       'CL', 'CLY',  0, 1, 0, 0, 0, 0, 14),
  -- administration
  ('ADB',  'Danh mục Đơn vị',             'AD', 'ADB',  0, 1, 1, 1, 1, 0, 1),
  ('AUG',  'Nhóm người dùng',             'AD', 'AUG',  0, 1, 1, 1, 1, 0, 2),
  ('ADU',  'Tài khoản người dùng',        'AD', 'ADU',  0, 1, 1, 1, 1, 0, 3),
  ('ADA',  'Cấp quyền chức năng',         'AD', 'ADA',  0, 0, 1, 0, 1, 0, 4),
  ('ADS',  'Thiết lập thông số',          'AD', 'ADS',  0, 0, 1, 0, 0, 0, 5),
  ('ADE',  'Khai báo thông số gửi mail',  'AD', 'ADE',  0, 0, 1, 0, 0, 0, 6),
  ('ADL',  'Nhật ký sử dụng',             'AD', 'ADL',  0, 0, 0, 0, 1, 0, 7);

-- ADMIN: every right on every screen menu of the branch. NV01: receipt and search only.
DELETE FROM AD_tblMenuAllow;
INSERT INTO AD_tblMenuAllow (UserID, BranchID, MenuID, IsRun, IsAdd, IsEdit, IsDel, IsPrt, iSPC)
SELECT 'ADMIN', B.BranchID, M.MenuID, 1, M.CanAdd, M.CanEdit, M.CanDel, M.CanPrt, 0
FROM AD_tblMenuList M CROSS JOIN AD_tblBranchList B WHERE M.IsParent = 0;
INSERT INTO AD_tblMenuAllow (UserID, BranchID, MenuID, IsRun, IsAdd, IsEdit, IsDel, IsPrt, iSPC) VALUES
  ('NV01', 'CN01', 'WR',  1, 1, 1, 0, 1, 1),
  ('NV01', 'CN01', 'WZF', 1, 0, 0, 0, 1, 0);

-- ---------------------------------------------------------------------------------------------------------------
-- Periods (months of last, this and next year), setup, transactions
-- ---------------------------------------------------------------------------------------------------------------
DELETE FROM AD_tblPeriodList;
INSERT INTO AD_tblPeriodList (PeriodID, PeriodName, Date1, Date2, iPeriodic)
SELECT DATE_FORMAT(D, '%Y/%m'), CONCAT('Tháng ', DATE_FORMAT(D, '%m/%Y')), D,
       TIMESTAMP(LAST_DAY(D), '23:59:59.997'), 1
FROM (SELECT MAKEDATE(YEAR(CURDATE()) - 1, 1) + INTERVAL seq MONTH AS D FROM seq_0_to_35) X;

DELETE FROM AD_tblSetup;
INSERT INTO AD_tblSetup (BranchID, PeriodID1, PeriodID2, MStoreID, ReturnDay, WeekOff)
VALUES ('CN01', CONCAT(YEAR(CURDATE()), '/01'), CONCAT(YEAR(CURDATE()), '/12'), '', 3, 1);

DELETE FROM AD_tblDateLocked;
CREATE OR REPLACE TEMPORARY TABLE tmp_TransList LIKE AD_tblTransList;
INSERT INTO tmp_TransList (TransID, TransName, AutoText, ModuleID, iRow) VALUES
  ('WR', 'Phiếu nhận bảo hành',      'WR|[BranchID]|[yyMM]|####', 'WM', 1),
  ('WM', 'Phiếu bàn giao hàng',      'WM|[BranchID]|[yyMM]|####', 'WM', 2),
  ('WW', 'Xử lý bảo hành',           'WW|[BranchID]|[yyMM]|####', 'WM', 3),
  ('WF', 'Hoàn tất xử lý bảo hành',  'WF|[BranchID]|[yyMM]|####', 'WM', 4),
  ('WC', 'Kiểm tra bảo hành',        'WC|[BranchID]|[yyMM]|####', 'WM', 5),
  ('WT', 'Phiếu trả bảo hành',       'WT|[BranchID]|[yyMM]|####', 'WM', 6),
  ('WS', 'Nhập kho hàng BH',         'WS|[BranchID]|[yyMM]|####', 'WM', 7),
  ('II', 'Phiếu nhập kho',           'II|[BranchID]|[yyMM]|####', 'IM', 11),
  ('IE', 'Phiếu xuất kho',           'IE|[BranchID]|[yyMM]|####', 'IM', 12),
  ('IT', 'Phiếu chuyển kho',         'IT|[BranchID]|[yyMM]|####', 'IM', 13),
  ('MO', 'Phiếu xuất mượn hàng',     'MO|[BranchID]|[yyMM]|####', 'IM', 14),
  ('MI', 'Phiếu nhập trả hàng mượn', 'MI|[BranchID]|[yyMM]|####', 'IM', 15),
  ('ID', 'Phiếu đ/c công nợ hàng',   'ID|[BranchID]|[yyMM]|####', 'IM', 16),
  ('CR', 'Phiếu thu',                'PT|[BranchID]|[yyMM]|####', 'CD', 21),
  ('CP', 'Phiếu chi',                'PC|[BranchID]|[yyMM]|####', 'CD', 22);
INSERT IGNORE INTO AD_tblTransList SELECT * FROM tmp_TransList;
DROP TEMPORARY TABLE tmp_TransList;

-- ---------------------------------------------------------------------------------------------------------------
-- System lists, find operators
-- ---------------------------------------------------------------------------------------------------------------
-- Shared tables: rows go in through a temporary copy and only for keys no module file has filled already.
CREATE OR REPLACE TEMPORARY TABLE tmp_SysList LIKE AD_tblSysList;
INSERT INTO tmp_SysList (FilterID, CodeID, CodeName, iRow) VALUES
  ('iClosed', '0',     'Đang mở',                1),
  ('iClosed', '1',     'Đóng một phần',          2),
  ('iClosed', '2',     'Đã đóng',                3),
  ('CLS',     '1KH',   'Kho chính',              1),
  ('CLS',     '2TC',   'Kho tài chính',          2),
  ('CLS',     '4TN',   'Kho tiếp nhận',          3),
  ('CLS',     '5SC',   'Kho sửa chữa',           4),
  ('CLS',     '6KT',   'Kho kiểm tra',           5),
  ('CLS',     '7TH',   'Kho trả hàng',           6),
  ('CLS',     '9GS',   'Kho gửi sửa',            7),
  ('CLC',     '1HH',   'Hàng hóa',               1),
  ('CLC',     '2LK',   'Linh kiện',              2),
  ('CLC',     '9DV',   'Dịch vụ',                3),
  ('CLPR',    'T',     'Thu',                    1),
  ('CLPR',    'C',     'Chi',                    2),
  ('IUD',     'D0',    'Không công nợ',          1),
  ('IUD',     'D1',    'Công nợ nhân viên',      2),
  ('IUD',     'D2',    'Công nợ đối tác',        3),
  ('WR',      '1BH',   'Bảo hành',               1),
  ('WR',      '2SC',   'Sửa chữa dịch vụ',       2),
  ('WR',      '3HT',   'Hỗ trợ',                 3),
  ('WWR',     '0NEW',  'Chưa xử lý',             1),
  ('WWR',     '1PRT',  'Thay linh kiện',         2),
  ('WWR',     '2RPR1', 'Sửa chữa',               3),
  ('WWR',     '3RPR2', 'Không sửa được',         4),
  ('WWR',     '4RPR3', 'Đổi máy',                5),
  ('WWR',     '4RPR4', 'Trả lại khách',          6),
  ('WWR',     '4RPR5', 'Gửi hãng',               7),
  ('WWT',     'RTS1',  'Đạt',                    1),
  ('WWT',     'RTS2',  'Không đạt',              2),
  ('WT',      '00',    'Chưa trả',               1),
  ('WT',      '1T',    'Trả máy',                2),
  ('WT',      '2D',    'Đổi máy khác',           3),
  ('WT',      '3H',    'Hoàn tiền',              4);
INSERT INTO AD_tblSysList (FilterID, CodeID, CodeName, iRow)
SELECT T.FilterID, T.CodeID, T.CodeName, T.iRow FROM tmp_SysList T
WHERE NOT EXISTS (SELECT 1 FROM AD_tblSysList S WHERE S.FilterID = T.FilterID);
DROP TEMPORARY TABLE tmp_SysList;

INSERT IGNORE INTO AD_tblFindFunc (DataFunc, iRow) VALUES
  ('=', 1), ('<>', 2), ('>', 3), ('>=', 4), ('<', 5), ('<=', 6), ('Like', 7), ('Not Like', 8);

-- ---------------------------------------------------------------------------------------------------------------
-- Combos (first column = value and display member)
-- ---------------------------------------------------------------------------------------------------------------
CREATE OR REPLACE TEMPORARY TABLE tmp_Combo LIKE AD_tblCombo;
INSERT INTO tmp_Combo (ComboID, ColField, ColCaption, ColWidth, ColIndex, ColType, ColFormat) VALUES
  ('BranchID',   'BranchID',     'Mã đơn vị',      80,  0, 4, ''),
  ('BranchID',   'BranchName',   'Tên đơn vị',     250, 1, 4, ''),
  ('PeriodID',   'PeriodID',     'Kỳ',             80,  0, 4, ''),
  ('PeriodID',   'Date1',        'Từ ngày',        90,  1, 3, 'dd/MM/yyyy'),
  ('PeriodID',   'Date2',        'Đến ngày',       90,  2, 3, 'dd/MM/yyyy'),
  ('UserGrpID',  'UserGrpID',    'Mã nhóm',        80,  0, 4, ''),
  ('UserGrpID',  'UserGrpName',  'Tên nhóm',       200, 1, 4, ''),
  ('UserID',     'UserID',       'Tài khoản',      100, 0, 4, ''),
  ('UserID',     'UserName',     'Họ tên',         200, 1, 4, ''),
  ('TransID',    'TransID',      'Mã',             70,  0, 4, ''),
  ('TransID',    'TransName',    'Chức năng',      220, 1, 4, ''),
  ('FilterID',   'CodeID',       'Mã',             70,  0, 4, ''),
  ('FilterID',   'CodeName',     'Diễn giải',      200, 1, 4, ''),
  ('LineID',     'LineID',       'Line',           60,  0, 4, ''),
  ('LineID',     'LineName',     'Tên line',       150, 1, 4, ''),
  ('ObjectID',   'ObjectID',     'Mã đối tượng',   100, 0, 4, ''),
  ('ObjectID',   'ObjectName',   'Tên đối tượng',  250, 1, 4, ''),
  ('ObjectID',   'Mobile',       'Điện thoại',     100, 2, 4, ''),
  ('ObjCateID',  'ObjCateID',    'Mã nhóm',        80,  0, 4, ''),
  ('ObjCateID',  'ObjCateName',  'Tên nhóm',       200, 1, 4, ''),
  ('ProvinceID', 'ProvinceID',   'Mã tỉnh',        80,  0, 4, ''),
  ('ProvinceID', 'ProvinceName', 'Tên tỉnh thành', 200, 1, 4, ''),
  ('StoreID',    'StoreID',      'Mã kho',         80,  0, 4, ''),
  ('StoreID',    'StoreName',    'Tên kho',        200, 1, 4, ''),
  ('StoreID',    'KindID',       'Loại kho',       70,  2, 4, ''),
  ('ItemGrpID',  'ItemGrpID',    'Mã loại',        80,  0, 4, ''),
  ('ItemGrpID',  'ItemGrpName',  'Tên loại hàng',  200, 1, 4, ''),
  ('ItemCateID', 'ItemCateID',   'Mã nhóm',        80,  0, 4, ''),
  ('ItemCateID', 'ItemCateName', 'Tên nhóm hàng',  200, 1, 4, ''),
  ('ItemID',     'ItemID',       'Mã hàng',        110, 0, 4, ''),
  ('ItemID',     'ItemName',     'Tên hàng',       250, 1, 4, ''),
  ('ItemID',     'UMName',       'ĐVT',            60,  2, 4, ''),
  ('ErrorID',    'ErrorID',      'Mã lỗi',         80,  0, 4, ''),
  ('ErrorID',    'ErrorName',    'Tên lỗi',        220, 1, 4, ''),
  ('ReasonID',   'ReasonID',     'Mã lý do',       80,  0, 4, ''),
  ('ReasonID',   'ReasonName',   'Lý do',          220, 1, 4, ''),
  ('PRID',       'PRID',         'Mã lý do',       80,  0, 4, ''),
  ('PRID',       'PRName',       'Lý do thu/chi',  220, 1, 4, ''),
  ('ServFeeID',  'ServFeeID',    'Mã phí',         80,  0, 4, ''),
  ('ServFeeID',  'ServFeeName',  'Phí dịch vụ',    220, 1, 4, '');
INSERT INTO AD_tblCombo (ComboID, ColField, ColCaption, ColWidth, ColIndex, ColType, ColFormat)
SELECT T.ComboID, T.ColField, T.ColCaption, T.ColWidth, T.ColIndex, T.ColType, T.ColFormat FROM tmp_Combo T
WHERE NOT EXISTS (SELECT 1 FROM AD_tblCombo C WHERE C.ComboID = T.ComboID)
ORDER BY T.RowID;
DROP TEMPORARY TABLE tmp_Combo;

-- ---------------------------------------------------------------------------------------------------------------
-- Find bars (DataFind carries the alias of the *_Find query)
-- ---------------------------------------------------------------------------------------------------------------
CREATE OR REPLACE TEMPORARY TABLE tmp_FindBar LIKE AD_tblFindBar;
INSERT INTO tmp_FindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow) VALUES
  ('ADB', 'B.BranchID',    'BranchID',    4, 'Mã đơn vị',         'Like', '', 1),
  ('ADB', 'B.BranchName',  'BranchName',  4, 'Tên đơn vị',        'Like', '', 2),
  ('ADB', 'B.BranchAddr',  'BranchAddr',  4, 'Địa chỉ',           'Like', '', 3),
  ('ADB', 'B.IsLocked',    'IsLocked',    5, 'Ngưng sử dụng',     '=',    '', 4),
  ('ADU', 'U.UserID',      'UserID',      4, 'Tài khoản',         'Like', '', 1),
  ('ADU', 'U.UserName',    'UserName',    4, 'Họ tên',            'Like', '', 2),
  ('ADU', 'U.BranchID',    'BranchID',    4, 'Đơn vị',            'Like', '', 3),
  ('ADU', 'U.UserGrpID',   'UserGrpID',   4, 'Nhóm người dùng',   'Like', '', 4),
  ('ADU', 'U.EmailAddr',   'EmailAddr',   4, 'Email',             'Like', '', 5),
  ('ADU', 'U.IsLocked',    'IsLocked',    5, 'Bị khóa',           '=',    '', 6),
  ('AUG', 'G.UserGrpID',   'UserGrpID',   4, 'Mã nhóm',           'Like', '', 1),
  ('AUG', 'G.UserGrpName', 'UserGrpName', 4, 'Tên nhóm',          'Like', '', 2),
  ('AUG', 'G.IsLocked',    'IsLocked',    5, 'Ngưng sử dụng',     '=',    '', 3),
  ('ADL', 'L.RunDate',     'RunDate',     3, 'Ngày thực hiện',    '>=',   '', 1),
  ('ADL', 'L.UserID',      'UserID',      4, 'Người thực hiện',   'Like', '', 2),
  ('ADL', 'L.MenuID',      'MenuID',      4, 'Mã chức năng',      'Like', '', 3),
  ('ADL', 'L.ActionID',    'ActionID',    4, 'Thao tác',          'Like', '', 4),
  ('ADL', 'L.EntryID',     'EntryID',     4, 'Dữ liệu',           'Like', '', 5),
  ('CZADB', 'B.BranchID',   'BranchID',   4, 'Mã đơn vị',         'Like', '', 1),
  ('CZADB', 'B.BranchName', 'BranchName', 4, 'Tên đơn vị',        'Like', '', 2),
  ('CZADU', 'U.UserID',     'UserID',     4, 'Tài khoản',         'Like', '', 1),
  ('CZADU', 'U.UserName',   'UserName',   4, 'Họ tên',            'Like', '', 2);
INSERT INTO AD_tblFindBar (FindID, DataFind, DataField, DataType, DataCaption, DataFunc, DataValue, iRow)
SELECT T.FindID, T.DataFind, T.DataField, T.DataType, T.DataCaption, T.DataFunc, T.DataValue, T.iRow FROM tmp_FindBar T
WHERE NOT EXISTS (SELECT 1 FROM AD_tblFindBar F WHERE F.FindID = T.FindID)
ORDER BY T.iRowID;
DROP TEMPORARY TABLE tmp_FindBar;

-- Print-list picker sources of the AD lists (the module files add theirs).
INSERT IGNORE INTO CZ_tblPrintSource (FilterID, SqlText, OrderBy) VALUES
  ('ADB', 'SELECT B.BranchID AS PrintID, B.BranchName AS PrintName FROM AD_tblBranchList B', 'PrintID'),
  ('ADU', 'SELECT U.UserID AS PrintID, U.UserName AS PrintName, U.BranchID FROM AD_tblUserList U', 'PrintID');

-- ---------------------------------------------------------------------------------------------------------------
-- Grid layouts of the AD and framework screens. zz_Grid/zz_Col are seed-only helpers (dropped at the end).
-- zz_Col flags: H hidden, E editable, S sum, F fixed left, W fixed width, G group, M merge.
-- ---------------------------------------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS zz_Grid;
DROP PROCEDURE IF EXISTS zz_Col;
DELIMITER $$
CREATE PROCEDURE zz_Grid(IN p_GridID VARCHAR(20), IN p_GridName VARCHAR(100), IN p_IsReadOnly TINYINT,
  IN p_IsFilterRow TINYINT, IN p_ColCount VARCHAR(50))
BEGIN
  -- a grid a module file has laid out already is left as it is
  SET @zz_Skip = EXISTS (SELECT 1 FROM AD_tblGridDetail WHERE GridID = p_GridID);
  IF NOT @zz_Skip THEN
    REPLACE INTO AD_tblGrid (GridID, GridName, IsReadOnly, IsCount, ColCount, IsFilterRow, IsGroupPanel, IsShowFooter)
    VALUES (p_GridID, p_GridName, p_IsReadOnly, p_ColCount <> '', p_ColCount, p_IsFilterRow, 0, p_ColCount <> '');
  END IF;
END$$
CREATE PROCEDURE zz_Col(IN p_GridID VARCHAR(20), IN p_ColName VARCHAR(50), IN p_Caption VARCHAR(100), IN p_Width INT,
  IN p_ColType INT, IN p_ColEditor INT, IN p_Format VARCHAR(30), IN p_Flags VARCHAR(10))
BEGIN
  IF NOT @zz_Skip THEN
  INSERT INTO AD_tblGridDetail (GridID, ColName, ColField, ColCaption, ColWidth, ColType, ColEditor, ColFormat, ColIndex,
    ColTips, IsSum, IsGroup, IsMerge, IsFixed, IsFixedWidth, IsAllowEdit, IsVisible)
  SELECT p_GridID, p_ColName, p_ColName, p_Caption, p_Width, p_ColType, p_ColEditor, p_Format, COUNT(*), p_Caption,
    LOCATE('S', p_Flags) > 0, LOCATE('G', p_Flags) > 0, LOCATE('M', p_Flags) > 0, LOCATE('F', p_Flags) > 0,
    LOCATE('W', p_Flags) > 0, LOCATE('E', p_Flags) > 0, LOCATE('H', p_Flags) = 0
  FROM AD_tblGridDetail WHERE GridID = p_GridID;
  END IF;
END$$
DELIMITER ;

-- find bar grid
CALL zz_Grid('FindBar', 'Điều kiện tìm', 0, 0, '');
CALL zz_Col('FindBar', 'DataCaption', 'Điều kiện',  130, 4, 0, '', '');
CALL zz_Col('FindBar', 'DataFunc',    'Hàm',        70,  4, 0, '', 'E');
CALL zz_Col('FindBar', 'DataValue',   'Giá trị',    170, 4, 0, '', 'E');
CALL zz_Col('FindBar', 'DataFind',    'Biểu thức',  100, 4, 0, '', 'H');
CALL zz_Col('FindBar', 'DataField',   'Trường',     100, 4, 0, '', 'H');
CALL zz_Col('FindBar', 'DataType',    'Kiểu',       50,  1, 0, '', 'H');

-- dashboard
CALL zz_Grid('ADUO', 'Người dùng đang kết nối', 1, 0, 'UserID');
CALL zz_Col('ADUO', 'UserID',       'Tài khoản',        100, 4, 0, '', '');
CALL zz_Col('ADUO', 'UserName',     'Họ tên',           180, 4, 0, '', '');
CALL zz_Col('ADUO', 'BranchID',     'Đơn vị',           70,  4, 0, '', '');
CALL zz_Col('ADUO', 'Connect_time', 'Đăng nhập lúc',    130, 3, 0, 'dd/MM/yyyy HH:mm', '');
CALL zz_Col('ADUO', 'AppDate',      'Phiên bản',        100, 3, 0, '', '');
CALL zz_Col('ADUO', 'LineID',       'Line',             60,  4, 0, '', '');
CALL zz_Col('ADUO', 'WorkStation',  'Máy trạm',         120, 4, 0, '', '');
CALL zz_Col('ADUO', 'AddressIP',    'Địa chỉ IP',       110, 4, 0, '', '');

CALL zz_Grid('ADUD', 'Hoạt động người dùng', 1, 0, 'UserID');
CALL zz_Col('ADUD', 'UserID',   'Tài khoản',     100, 4, 0, '', '');
CALL zz_Col('ADUD', 'UserName', 'Họ tên',        180, 4, 0, '', '');
CALL zz_Col('ADUD', 'iAction',  'Thao tác',      70,  1, 0, 'N0', 'S');
CALL zz_Col('ADUD', 'iRun',     'Mở chức năng',  90,  1, 0, 'N0', 'S');
CALL zz_Col('ADUD', 'iSave',    'Cập nhật',      70,  1, 0, 'N0', 'S');
CALL zz_Col('ADUD', 'iPrint',   'In',            60,  1, 0, 'N0', 'S');
CALL zz_Col('ADUD', 'Date1',    'Đầu tiên',      120, 3, 0, 'dd/MM/yyyy HH:mm', '');
CALL zz_Col('ADUD', 'Date2',    'Sau cùng',      120, 3, 0, 'dd/MM/yyyy HH:mm', '');

CALL zz_Grid('ADSR', 'Hàng bảo hành của tôi', 1, 1, 'EntryID');
CALL zz_Col('ADSR', 'EntryID',    'Số phiếu',     110, 4, 0, '', '');
CALL zz_Col('ADSR', 'EntryDate',  'Ngày nhận',    90,  3, 0, '', '');
CALL zz_Col('ADSR', 'SeriNo',     'Số serial',    130, 4, 0, '', '');
CALL zz_Col('ADSR', 'Serial',     'Serial',       100, 4, 0, '', 'H');
CALL zz_Col('ADSR', 'ItemID',     'Mã hàng',      100, 4, 0, '', '');
CALL zz_Col('ADSR', 'ItemName',   'Tên hàng',     200, 4, 0, '', '');
CALL zz_Col('ADSR', 'ObjectName', 'Khách hàng',   180, 4, 0, '', '');
CALL zz_Col('ADSR', 'SeriID',     'SeriID',       80,  4, 0, '', 'H');

CALL zz_Grid('CLIS', 'Chọn số serial', 1, 0, 'SeriNo');
CALL zz_Col('CLIS', 'SeriNo',   'Số serial',     130, 4, 0, '', '');
CALL zz_Col('CLIS', 'ItemID',   'Mã hàng',       100, 4, 0, '', '');
CALL zz_Col('CLIS', 'ItemName', 'Tên hàng',      220, 4, 0, '', '');
CALL zz_Col('CLIS', 'UMName',   'ĐVT',           60,  4, 0, '', '');
CALL zz_Col('CLIS', 'SoldDate', 'Ngày bán',      90,  3, 0, '', '');
CALL zz_Col('CLIS', 'TagsDate', 'Hạn bảo hành',  90,  3, 0, '', '');
CALL zz_Col('CLIS', 'SeriID',   'SeriID',        80,  4, 0, '', 'H');

-- audit log (report grid and JS_EntryLogs tab)
CALL zz_Grid('ADL', 'Nhật ký sử dụng', 1, 1, 'UserID');
CALL zz_Col('ADL', 'UserID',      'Tài khoản',     90,  4, 0, '', 'F');
CALL zz_Col('ADL', 'UserName',    'Họ tên',        150, 4, 0, '', 'F');
CALL zz_Col('ADL', 'MenuID',      'Mã CN',         60,  4, 0, '', '');
CALL zz_Col('ADL', 'MenuName',    'Chức năng',     180, 4, 0, '', '');
CALL zz_Col('ADL', 'ActionID',    'Thao tác',      80,  4, 0, '', '');
CALL zz_Col('ADL', 'EntryID',     'Dữ liệu',       120, 4, 0, '', '');
CALL zz_Col('ADL', 'EntryValue',  'Giá trị',       90,  2, 0, 'N0', '');
CALL zz_Col('ADL', 'WorkStation', 'Máy trạm',      110, 4, 0, '', '');
CALL zz_Col('ADL', 'AddressIP',   'Địa chỉ IP',    100, 4, 0, '', '');
CALL zz_Col('ADL', 'CreatedDate', 'Thời điểm',     130, 3, 0, 'dd/MM/yyyy HH:mm:ss', '');
CALL zz_Col('ADL', 'Noted',       'Ghi chú',       150, 4, 0, '', '');
CALL zz_Col('ADL', 'RunDate',     'Ngày',          90,  3, 0, '', 'H');

CALL zz_Grid('ADIH', 'Phiếu thừa hưởng', 1, 0, 'EntryID');
CALL zz_Col('ADIH', 'TransID',     'Mã CT',        60,  4, 0, '', '');
CALL zz_Col('ADIH', 'TransName',   'Chứng từ',     160, 4, 0, '', '');
CALL zz_Col('ADIH', 'EntryID',     'Số phiếu',     110, 4, 0, '', '');
CALL zz_Col('ADIH', 'EntryDate',   'Ngày',         90,  3, 0, '', '');
CALL zz_Col('ADIH', 'CreatorID',   'Người lập',    90,  4, 0, '', '');
CALL zz_Col('ADIH', 'CreatedDate', 'Thời điểm',    130, 3, 0, 'dd/MM/yyyy HH:mm', '');

-- menu editor modules; rights copy
CALL zz_Grid('AMD', 'Phân hệ', 1, 0, '');
CALL zz_Col('AMD', 'ModuleID',   'Mã',          50,  4, 0, '', '');
CALL zz_Col('AMD', 'ModuleName', 'Phân hệ',     180, 4, 0, '', '');

CALL zz_Grid('ADAM', 'Phân hệ', 1, 0, '');
CALL zz_Col('ADAM', 'ModuleID',   'Mã',          50,  4, 0, '', '');
CALL zz_Col('ADAM', 'ModuleName', 'Phân hệ',     200, 4, 0, '', '');

CALL zz_Grid('ADAU', 'Người dùng', 1, 1, '');
CALL zz_Col('ADAU', 'UserID',   'Tài khoản',  100, 4, 0, '', '');
CALL zz_Col('ADAU', 'UserName', 'Họ tên',     180, 4, 0, '', '');
CALL zz_Col('ADAU', 'BranchID', 'Đơn vị',     70,  4, 0, '', '');

-- AD lists
CALL zz_Grid('ADB', 'Danh mục Đơn vị', 1, 1, 'BranchID');
CALL zz_Col('ADB', 'BranchID',   'Mã đơn vị',     80,  4, 0, '', '');
CALL zz_Col('ADB', 'BranchName', 'Tên đơn vị',    220, 4, 0, '', '');
CALL zz_Col('ADB', 'BranchAddr', 'Địa chỉ',       250, 4, 0, '', '');
CALL zz_Col('ADB', 'Tel',        'Điện thoại',    110, 4, 0, '', '');
CALL zz_Col('ADB', 'Email',      'Email',         150, 4, 0, '', '');
CALL zz_Col('ADB', 'CodeID',     'Ký hiệu',       60,  4, 0, '', '');
CALL zz_Col('ADB', 'IsLocked',   'Ngưng',         50,  4, 5, '', 'W');

CALL zz_Grid('ADU', 'Tài khoản người dùng', 1, 1, 'UserID');
CALL zz_Col('ADU', 'UserID',    'Tài khoản',   100, 4, 0, '', '');
CALL zz_Col('ADU', 'UserName',  'Họ tên',      180, 4, 0, '', '');
CALL zz_Col('ADU', 'BranchID',  'Đơn vị',      70,  4, 0, '', '');
CALL zz_Col('ADU', 'UserGrpID', 'Nhóm',        70,  4, 0, '', '');
CALL zz_Col('ADU', 'EmailAddr', 'Email',       180, 4, 0, '', '');
CALL zz_Col('ADU', 'IsAdmin',   'Quản trị',    60,  4, 5, '', 'W');
CALL zz_Col('ADU', 'IsLocked',  'Khóa',        50,  4, 5, '', 'W');

CALL zz_Grid('AUG', 'Nhóm người dùng', 1, 1, 'UserGrpID');
CALL zz_Col('AUG', 'UserGrpID',   'Mã nhóm',    80,  4, 0, '', '');
CALL zz_Col('AUG', 'UserGrpName', 'Tên nhóm',   250, 4, 0, '', '');
CALL zz_Col('AUG', 'IsLocked',    'Ngưng',      50,  4, 5, '', 'W');

CALL zz_Grid('ADA', 'Cấp quyền chức năng', 0, 1, 'MenuID');
CALL zz_Col('ADA', 'UserID',   'Tài khoản',   90,  4, 0, '', 'FGM');
CALL zz_Col('ADA', 'UserName', 'Họ tên',      150, 4, 0, '', 'F');
CALL zz_Col('ADA', 'ModuleID', 'Phân hệ',     60,  4, 0, '', 'M');
CALL zz_Col('ADA', 'MenuID',   'Mã CN',       60,  4, 0, '', '');
CALL zz_Col('ADA', 'MenuName', 'Chức năng',   200, 4, 0, '', '');
CALL zz_Col('ADA', 'IsRun',    'Sử dụng',     60,  4, 5, '', 'EW');
CALL zz_Col('ADA', 'IsAdd',    'Thêm',        50,  4, 5, '', 'EW');
CALL zz_Col('ADA', 'IsEdit',   'Sửa',         50,  4, 5, '', 'EW');
CALL zz_Col('ADA', 'IsDel',    'Xóa',         50,  4, 5, '', 'EW');
CALL zz_Col('ADA', 'IsPrt',    'In',          50,  4, 5, '', 'EW');
CALL zz_Col('ADA', 'iSPC',     'Riêng',       50,  1, 1, 'N0', 'EW');
CALL zz_Col('ADA', 'BranchID', 'Đơn vị',      60,  4, 0, '', 'H');
CALL zz_Col('ADA', 'CanAdd',   'CanAdd',      40,  4, 0, '', 'H');
CALL zz_Col('ADA', 'CanEdit',  'CanEdit',     40,  4, 0, '', 'H');
CALL zz_Col('ADA', 'CanDel',   'CanDel',      40,  4, 0, '', 'H');
CALL zz_Col('ADA', 'CanPrt',   'CanPrt',      40,  4, 0, '', 'H');
CALL zz_Col('ADA', 'CanSPC',   'CanSPC',      40,  4, 0, '', 'H');
UPDATE AD_tblGridDetail SET NumMin = 0, NumMax = 10 WHERE GridID = 'ADA' AND ColName = 'iSPC';

CALL zz_Grid('ADUL', 'Chia Line kết nối', 0, 0, 'UserID');
CALL zz_Col('ADUL', 'UserID',   'Tài khoản',  100, 4, 0, '', '');
CALL zz_Col('ADUL', 'UserName', 'Họ tên',     180, 4, 0, '', '');
CALL zz_Col('ADUL', 'BranchID', 'Đơn vị',     70,  4, 0, '', '');
CALL zz_Col('ADUL', 'LineID1',  'Line 1',     70,  4, 6, '', 'E');
CALL zz_Col('ADUL', 'LineID2',  'Line 2',     70,  4, 6, '', 'E');
CALL zz_Col('ADUL', 'LineID3',  'Line 3',     70,  4, 6, '', 'E');

CALL zz_Grid('ADV', 'Giá trị mặc định', 0, 0, '');
CALL zz_Col('ADV', 'TableID',      'Bảng',       60,  4, 0, '', '');
CALL zz_Col('ADV', 'ColumnID',     'Trường',     120, 4, 0, '', '');
CALL zz_Col('ADV', 'ColCaption',   'Diễn giải',  200, 4, 0, '', '');
CALL zz_Col('ADV', 'DefaultValue', 'Giá trị',    150, 4, 0, '', 'E');
CALL zz_Col('ADV', 'MRowID',       'MRowID',     80,  4, 0, '', 'H');

CALL zz_Grid('ADEM1', 'Tập tin đính kèm', 0, 0, '');
CALL zz_Col('ADEM1', 'FilePath', 'Tập tin',   420, 4, 0, '', 'E');

CALL zz_Grid('ADEM2', 'Người nhận', 0, 0, '');
CALL zz_Col('ADEM2', 'Name',    'Tên người nhận', 180, 4, 0, '', 'E');
CALL zz_Col('ADEM2', 'Address', 'Địa chỉ email',  240, 4, 0, '', 'E');

CALL zz_Grid('CZL', 'Chọn danh sách', 0, 1, 'PrintID');
CALL zz_Col('CZL', 'IsSelected', 'Chọn',   45,  4, 5, '', 'EW');
CALL zz_Col('CZL', 'PrintID',    'Mã',     110, 4, 0, '', '');
CALL zz_Col('CZL', 'PrintName',  'Tên',    280, 4, 0, '', '');

CALL zz_Grid('GridHide', 'Ẩn/Hiện cột', 0, 0, '');
CALL zz_Col('GridHide', 'ColName',    'Cột',        110, 4, 0, '', 'H');
CALL zz_Col('GridHide', 'ColCaption', 'Tiêu đề',    180, 4, 0, '', '');
CALL zz_Col('GridHide', 'IsVisible',  'Hiện',       50,  4, 5, '', 'EW');
CALL zz_Col('GridHide', 'ColWidth',   'Độ rộng',    70,  1, 1, 'N0', 'E');
CALL zz_Col('GridHide', 'ColIndex',   'Thứ tự',     60,  1, 1, 'N0', 'E');
CALL zz_Col('GridHide', 'IsFixed',    'Cố định',    60,  4, 5, '', 'EW');
CALL zz_Col('GridHide', 'IsGroup',    'Nhóm',       50,  4, 5, '', 'EW');
CALL zz_Col('GridHide', 'IsMerge',    'Gộp',        50,  4, 5, '', 'EW');
CALL zz_Col('GridHide', 'IsSystem',   'Hệ thống',   60,  4, 5, '', 'EW');
UPDATE AD_tblGridDetail SET NumMin = 0, NumMax = 255 WHERE GridID = 'GridHide' AND ColName = 'ColIndex';
UPDATE AD_tblGridDetail SET NumMin = 0, NumMax = 1000 WHERE GridID = 'GridHide' AND ColName = 'ColWidth';

-- report framework and Excel import
CALL zz_Grid('FRL', 'Danh sách mẫu báo cáo', 1, 0, '');
CALL zz_Col('FRL', 'ReportName',  'Mẫu báo cáo',  220, 4, 0, '', '');
CALL zz_Col('FRL', 'ReportTitle', 'Tiêu đề',      200, 4, 0, '', '');
CALL zz_Col('FRL', 'ReportID',    'Mã báo cáo',   80,  4, 0, '', '');
CALL zz_Col('FRL', 'FolderName',  'Thư mục',      80,  4, 0, '', '');
CALL zz_Col('FRL', 'FileName',    'Tập tin',      150, 4, 0, '', '');
CALL zz_Col('FRL', 'CZID',        'CZID',         50,  4, 0, '', 'H');
CALL zz_Col('FRL', 'iRow',        'TT',           40,  1, 0, 'N0', '');
CALL zz_Col('FRL', 'MRowID',      'MRowID',       80,  4, 0, '', 'H');

CALL zz_Grid('FRSQL', 'Nguồn dữ liệu báo cáo', 1, 0, '');
CALL zz_Col('FRSQL', 'iRowID',   'ID',        50,  1, 0, 'N0', '');
CALL zz_Col('FRSQL', 'DataID',   'DataID',    80,  4, 0, '', '');
CALL zz_Col('FRSQL', 'SQLQuery', 'Câu lệnh',  420, 4, 0, '', '');
CALL zz_Col('FRSQL', 'IsPivot',  'Pivot',     50,  4, 5, '', 'W');

CALL zz_Grid('ImpExcel', 'Chọn sheet', 0, 0, '');
CALL zz_Col('ImpExcel', 'SheetName', 'Sheet', 250, 4, 0, '', '');

DROP PROCEDURE IF EXISTS zz_Grid;
DROP PROCEDURE IF EXISTS zz_Col;

-- ---------------------------------------------------------------------------------------------------------------
-- Fields that may get per-user default values (AD_frmDefaultValue, JS_Defaults.ListSet)
-- ---------------------------------------------------------------------------------------------------------------
DELETE FROM AD_tblDefaultField;
INSERT INTO AD_tblDefaultField (MRowID, MenuID, TableID, ColumnID, ColCaption, iRow) VALUES
  ('WR01', 'WR', 'List', 'KindID',   'Loại dịch vụ',        1),
  ('WR02', 'WR', 'List', 'StoreID',  'Kho tiếp nhận',       2),
  ('WR03', 'WR', 'List', 'ObjectID', 'Khách hàng',          3),
  ('WT01', 'WT', 'List', 'StoreID',  'Kho trả hàng',        1),
  ('WW01', 'WW', 'List', 'StoreID',  'Kho linh kiện',       1),
  ('WW02', 'WW', 'Item', 'ItemID',   'Linh kiện',           2),
  ('WM01', 'WM', 'List', 'StoreID1', 'Kho xuất',            1),
  ('WM02', 'WM', 'List', 'StoreID2', 'Kho nhận',            2),
  ('WS01', 'WS', 'List', 'StoreID1', 'Kho xuất',            1),
  ('WS02', 'WS', 'List', 'StoreID2', 'Kho nhập',            2),
  ('WS03', 'WS', 'List', 'DebtCode', 'Mã công nợ',          3),
  ('II01', 'II', 'List', 'StoreID2', 'Kho nhập',            1),
  ('IE01', 'IE', 'List', 'StoreID1', 'Kho xuất',            1),
  ('IT01', 'IT', 'List', 'StoreID1', 'Kho xuất',            1),
  ('IT02', 'IT', 'List', 'StoreID2', 'Kho nhận',            2),
  ('CR01', 'CR', 'List', 'ObjectID', 'Đối tượng',           1),
  ('CP01', 'CP', 'List', 'ObjectID', 'Đối tượng',           1);

-- Zalo message gateway account (sample values for the local gateway stand-in).
DELETE FROM AD_tblZaloLormenix;
INSERT INTO AD_tblZaloLormenix (Token, ZaloOA, TempWR, TempWW, TempWF, TempWT)
VALUES ('ZGVtbzpkZW1v', '1000000000000000001', '200001', '200002', '200003', '200004');
