-- The library's tables, views and stored procedures, as the data stand-in (stubs/UDB.vb) runs them on
-- SQLite. A procedure is a row of sysProcedures: its name and the SQL it runs with the @-parameters.
-- Integer columns are INT (read back as Int32), flags BIT, ids UNIQUEIDENTIFIER; text that the code
-- reads into String properties is never NULL.

CREATE TABLE sysProcedures (Name NVARCHAR(100) PRIMARY KEY, Body NVARCHAR NOT NULL);

CREATE TABLE htNhomTruong (FieldGroup INT PRIMARY KEY, GroupName NVARCHAR(200) NOT NULL DEFAULT '',
    ViewName NVARCHAR(200) NOT NULL DEFAULT '', TableName NVARCHAR(200) NOT NULL DEFAULT '');

CREATE TABLE htHienThiTruong (FieldID NVARCHAR(100) NOT NULL, FieldGroup INT NOT NULL,
    ColStatistic BIT NOT NULL DEFAULT 0, FieldName NVARCHAR(200) NOT NULL DEFAULT '',
    FieldStatistic BIT NOT NULL DEFAULT 0, FieldGroupby BIT NOT NULL DEFAULT 0, FieldSize FLOAT NOT NULL DEFAULT 0,
    FieldType INT NOT NULL DEFAULT 0, DTable NVARCHAR(200) NOT NULL DEFAULT '', STT INT NOT NULL DEFAULT 0,
    Align INT NOT NULL DEFAULT 0, PRIMARY KEY (FieldID, FieldGroup));

CREATE TABLE htTimKiemTruong (ID INT PRIMARY KEY, FieldGroup INT NOT NULL DEFAULT 0, STT INT NOT NULL DEFAULT 0,
    FieldName NVARCHAR(200) NOT NULL DEFAULT '', FieldStatistic BIT NOT NULL DEFAULT 0,
    FieldID NVARCHAR(100) NOT NULL DEFAULT '', FieldType INT NOT NULL DEFAULT 0,
    DTable NVARCHAR(200) NOT NULL DEFAULT '', DFieldID NVARCHAR(100) NOT NULL DEFAULT '',
    DFieldName NVARCHAR(100) NOT NULL DEFAULT '', WTable NVARCHAR(200) NOT NULL DEFAULT '',
    LTable NVARCHAR(200) NOT NULL DEFAULT '', MTable NVARCHAR(200) NOT NULL DEFAULT '',
    RTable NVARCHAR(200) NOT NULL DEFAULT '', LField NVARCHAR(100) NOT NULL DEFAULT '',
    MField NVARCHAR(100) NOT NULL DEFAULT '', M1Field NVARCHAR(100) NOT NULL DEFAULT '',
    RField NVARCHAR(100) NOT NULL DEFAULT '', FieldSelect BIT NOT NULL DEFAULT 0);

CREATE TABLE htBaoCaoFileWord (ReportID UNIQUEIDENTIFIER PRIMARY KEY, ReportName NVARCHAR(200) NOT NULL DEFAULT '',
    ReportFileName NVARCHAR(260) NOT NULL DEFAULT '', ReportGroup INT NOT NULL DEFAULT 0, ReportData BLOB);

CREATE TABLE htFileUpload (FileID UNIQUEIDENTIFIER PRIMARY KEY, FileName NVARCHAR(260) NOT NULL DEFAULT '',
    FileNameFull NVARCHAR(260) NOT NULL DEFAULT '', RowID INT NOT NULL DEFAULT 0, TableName NVARCHAR(200) NOT NULL DEFAULT '',
    ID_can_bo INT NOT NULL DEFAULT 0, FileSource NVARCHAR(100) NOT NULL DEFAULT '', FileType NVARCHAR(100) NOT NULL DEFAULT '',
    CreateUserName NVARCHAR(100) NOT NULL DEFAULT '', CreateDate DATETIME, FileData BLOB);

CREATE TABLE hrHoSoAnh (FileID UNIQUEIDENTIFIER PRIMARY KEY, FileName NVARCHAR(260) NOT NULL DEFAULT '', FileData BLOB,
    ID_can_bo INT NOT NULL, CreateUserName NVARCHAR(100) NOT NULL DEFAULT '', CreateDate DATETIME);

CREATE TABLE htThongKeBieuMau (ID_thong_ke_bieu_mau INT PRIMARY KEY, Ten_thong_ke_bieu_mau NVARCHAR(200) NOT NULL DEFAULT '',
    CategoryTable NVARCHAR(200) NOT NULL DEFAULT '', CategoryFieldID NVARCHAR(100) NOT NULL DEFAULT '',
    CategoryFieldName NVARCHAR(100) NOT NULL DEFAULT '', CategoryLabel NVARCHAR(200) NOT NULL DEFAULT '',
    CategoryFieldWidth INT, Tieu_de_bieu_mau NVARCHAR(400) NOT NULL DEFAULT '',
    CategoryViewName NVARCHAR(200) NOT NULL DEFAULT '');

CREATE TABLE htThongKeBieuMauGroups (ID_thong_ke_bieu_mau INT NOT NULL, GroupTable NVARCHAR(200) NOT NULL,
    GroupFieldStatistic NVARCHAR(100) NOT NULL DEFAULT '', GroupFieldID NVARCHAR(100) NOT NULL DEFAULT '',
    GroupFieldName NVARCHAR(100) NOT NULL DEFAULT '', GroupFieldWidth INT, GroupName NVARCHAR(200) NOT NULL DEFAULT '',
    GroupViewName NVARCHAR(200) NOT NULL DEFAULT '', PRIMARY KEY (ID_thong_ke_bieu_mau, GroupTable));

-- The HR objects that the statistics name: staff, departments, sexes and age bands.
CREATE TABLE hrPhongBan (ID_phong_ban INT PRIMARY KEY, Ten_phong_ban NVARCHAR(200) NOT NULL DEFAULT '');
CREATE TABLE hrGioiTinh (ID_gioi_tinh INT PRIMARY KEY, Gioi_tinh NVARCHAR(50) NOT NULL DEFAULT '');
CREATE TABLE hrDoTuoi (ID_do_tuoi INT PRIMARY KEY, Ten_do_tuoi NVARCHAR(100) NOT NULL DEFAULT '', Tu_tuoi INT NOT NULL, Den_tuoi INT NOT NULL);
CREATE TABLE hrHoSoChinh (ID_can_bo INT PRIMARY KEY, So_hieu NVARCHAR(50) NOT NULL DEFAULT '', Ho_ten NVARCHAR(200) NOT NULL DEFAULT '',
    Ngay_sinh DATETIME, ID_gioi_tinh INT, Noi_sinh NVARCHAR(200) NOT NULL DEFAULT '', ID_phong_ban INT,
    ID_trang_thai_lam_viec INT NOT NULL DEFAULT 1, Trang_thai_hieu_luc BIT NOT NULL DEFAULT 1, Hieu_luc_hop_dong BIT NOT NULL DEFAULT 1);

CREATE VIEW v_hrDonViPhongBan AS SELECT ID_phong_ban, Ten_phong_ban FROM hrPhongBan;
CREATE VIEW v_hrHoSoChinh AS
    SELECT h.ID_can_bo, h.So_hieu, h.Ho_ten, h.Ngay_sinh, h.ID_gioi_tinh, g.Gioi_tinh, h.Noi_sinh, h.ID_phong_ban,
        h.ID_trang_thai_lam_viec, h.Trang_thai_hieu_luc, h.Hieu_luc_hop_dong,
        CAST(strftime('%Y', 'now', 'localtime') AS INT) - CAST(strftime('%Y', h.Ngay_sinh) AS INT) AS Tuoi
    FROM hrHoSoChinh h LEFT JOIN hrGioiTinh g ON h.ID_gioi_tinh = g.ID_gioi_tinh;

INSERT INTO sysProcedures (Name, Body) VALUES
('sp_htHienThiTruong_Insert', 'INSERT INTO htHienThiTruong (FieldID, FieldGroup, ColStatistic, FieldName, FieldStatistic, FieldGroupby, FieldSize, FieldType, DTable, STT, Align)
    VALUES (@FieldID, @FieldGroup, @ColStatistic, @FieldName, @FieldStatistic, @FieldGroupby, @FieldSize, @FieldType, @DTable, @STT, @Align)'),
('sp_htHienThiTruong_Update', 'UPDATE htHienThiTruong SET ColStatistic = @ColStatistic, FieldName = @FieldName, FieldStatistic = @FieldStatistic,
    FieldGroupby = @FieldGroupby, FieldSize = @FieldSize, FieldType = @FieldType, DTable = @DTable, STT = @STT, Align = @Align
    WHERE FieldID = @FieldID AND FieldGroup = @FieldGroup'),
('sp_htHienThiTruong_Delete', 'DELETE FROM htHienThiTruong WHERE FieldID = @FieldID'),
('sp_htHienThiTruong_Delete_New', 'DELETE FROM htHienThiTruong WHERE FieldID = @FieldID AND FieldGroup = @FieldGroup'),
('sp_htHienThiTruong_CheckExist', 'SELECT FieldID FROM htHienThiTruong WHERE FieldID = @FieldID'),
('sp_htHienThiTruong_CheckExist_New', 'SELECT FieldID FROM htHienThiTruong WHERE FieldID = @FieldID AND FieldGroup = @FieldGroup'),

('sp_htTimKiemTruong_Insert', 'INSERT INTO htTimKiemTruong (ID, FieldGroup, STT, FieldName, FieldStatistic, FieldID, FieldType, DTable, DFieldID, DFieldName, WTable, FieldSelect)
    VALUES ((SELECT IFNULL(MAX(ID), 0) + 1 FROM htTimKiemTruong), @FieldGroup, @STT, @FieldName, @FieldStatistic, @FieldID, @FieldType, @DTable, @DFieldID, @DFieldName, @WTable, @FieldSelect)'),
('sp_htTimKiemTruong_Update', 'UPDATE htTimKiemTruong SET FieldGroup = @FieldGroup, STT = @STT, FieldName = @FieldName, FieldStatistic = @FieldStatistic,
    FieldID = @FieldID, FieldType = @FieldType, DTable = @DTable, DFieldID = @DFieldID, DFieldName = @DFieldName, WTable = @WTable,
    FieldSelect = @FieldSelect WHERE ID = @ID'),
('sp_htTimKiemTruong_Delete', 'DELETE FROM htTimKiemTruong WHERE ID = @ID'),
('sp_htTimKiemTruong_CheckExist', 'SELECT ID FROM htTimKiemTruong WHERE FieldID = @FieldID'),
('sp_htTimKiemTruong_Load', 'SELECT * FROM htTimKiemTruong WHERE ID = @ID'),

('sp_htThongKeBieuMau_Load_List', 'SELECT * FROM htThongKeBieuMau WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau'),
('sp_htThongKeBieuMau_Insert', 'INSERT INTO htThongKeBieuMau (ID_thong_ke_bieu_mau, Ten_thong_ke_bieu_mau, CategoryTable, CategoryFieldID, CategoryFieldName, Tieu_de_bieu_mau)
    VALUES ((SELECT IFNULL(MAX(ID_thong_ke_bieu_mau), 0) + 1 FROM htThongKeBieuMau), @Ten_thong_ke_bieu_mau, @CategoryTable, @CategoryFieldID, @CategoryFieldName, @Tieu_de_bieu_mau)'),
('sp_htThongKeBieuMau_Update', 'UPDATE htThongKeBieuMau SET Ten_thong_ke_bieu_mau = @Ten_thong_ke_bieu_mau, CategoryTable = @CategoryTable,
    CategoryFieldID = @CategoryFieldID, CategoryFieldName = @CategoryFieldName, Tieu_de_bieu_mau = @Tieu_de_bieu_mau
    WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau'),
('sp_htThongKeBieuMau_Delete', 'DELETE FROM htThongKeBieuMauGroups WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau;
    DELETE FROM htThongKeBieuMau WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau'),
('sp_htThongKeBieuMau_CheckExist', 'SELECT COUNT(*) FROM htThongKeBieuMau WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau'),

('sp_htThongKeBieuMauGroups_Load_List', 'SELECT * FROM htThongKeBieuMauGroups WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau ORDER BY rowid'),
-- The caller sends no statistic column: the grouping counts on its own field ID.
('sp_htThongKeBieuMauGroups_Insert', 'INSERT INTO htThongKeBieuMauGroups (ID_thong_ke_bieu_mau, GroupTable, GroupFieldStatistic, GroupFieldID, GroupFieldName, GroupFieldWidth, GroupName)
    VALUES (@ID_thong_ke_bieu_mau, @GroupTable, @GroupFieldID, @GroupFieldID, @GroupFieldName, @GroupFieldWidth, @GroupName)'),
('sp_htThongKeBieuMauGroups_Update', 'UPDATE htThongKeBieuMauGroups SET GroupFieldID = @GroupFieldID, GroupFieldName = @GroupFieldName,
    GroupFieldWidth = @GroupFieldWidth, GroupName = @GroupName WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau AND GroupTable = @GroupTable'),
('sp_htThongKeBieuMauGroups_Delete', 'DELETE FROM htThongKeBieuMauGroups WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau AND GroupTable = @GroupTable'),
('sp_htThongKeBieuMauGroups_CheckExist', 'SELECT COUNT(*) FROM htThongKeBieuMauGroups WHERE ID_thong_ke_bieu_mau = @ID_thong_ke_bieu_mau AND GroupTable = @GroupTable'),

('sp_htBaoCaoFileWord_Insert', 'INSERT INTO htBaoCaoFileWord (ReportID, ReportName, ReportFileName, ReportGroup, ReportData)
    VALUES (@ReportID, @ReportName, @ReportFileName, @ReportGroup, @ReportData)'),
('sp_htBaoCaoFileWord_Load', 'SELECT ReportFileName, ReportData FROM htBaoCaoFileWord WHERE ReportID = @ReportID'),
('sp_htBaoCaoFileWord_Update', 'UPDATE htBaoCaoFileWord SET ReportData = @ReportData WHERE ReportID = @ReportID'),
('sp_htBaoCaoFileWord_Delete', 'DELETE FROM htBaoCaoFileWord WHERE ReportID = @ReportID'),

('sp_htFileUpload_Insert', 'INSERT INTO htFileUpload (FileID, FileName, FileNameFull, RowID, TableName, ID_can_bo, FileSource, FileType, CreateUserName, CreateDate, FileData)
    VALUES (@FileID, @FileName, @FileNameFull, @RowID, @TableName, @ID_can_bo, @FileSource, @FileType, @UserName, datetime(''now'', ''localtime''), @FileData)'),
('sp_htFileUpload_Load', 'SELECT FileName, FileData FROM htFileUpload WHERE FileID = @FileID'),
('sp_htFileUpload_Delete', 'DELETE FROM htFileUpload WHERE FileID = @FileID'),

('sp_hrHoSoAnh_Insert', 'INSERT INTO hrHoSoAnh (FileID, FileName, FileData, ID_can_bo, CreateUserName, CreateDate)
    VALUES (@FileID, @FileName, @FileData, @ID_can_bo, @CreateUserName, datetime(''now'', ''localtime''))'),
('sp_hrHoSoAnh_Load', 'SELECT FileName, FileData FROM hrHoSoAnh WHERE ID_can_bo = @ID_can_bo ORDER BY CreateDate DESC, rowid DESC'),
('sp_hrHoSoAnh_Delete', 'DELETE FROM hrHoSoAnh WHERE ID_can_bo = @ID_can_bo');
