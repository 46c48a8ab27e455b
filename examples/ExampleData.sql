-- Example data for the example program, loaded after src/Schema.sql.
INSERT INTO hrPhongBan VALUES (1, 'Phòng Tổ chức'), (2, 'Phòng Tài chính'), (3, 'Phòng Đào tạo');
INSERT INTO hrGioiTinh VALUES (1, 'Nam'), (2, 'Nữ');
INSERT INTO hrDoTuoi VALUES (1, 'Dưới 30', 0, 29), (2, '30 - 39', 30, 39), (3, '40 - 49', 40, 49), (4, 'Từ 50', 50, 200);

-- Ages are reckoned from the birth year, so each one sits in the middle of its band.
INSERT INTO hrHoSoChinh (ID_can_bo, So_hieu, Ho_ten, Ngay_sinh, ID_gioi_tinh, Noi_sinh, ID_phong_ban, ID_trang_thai_lam_viec) VALUES
(1, 'CB001', 'Nguyễn Văn An',   date('now', 'start of year', '-25 years', '+3 months'), 1, 'Hà Nội',    1, 1),
(2, 'CB002', 'Trần Thị Bình',   date('now', 'start of year', '-35 years', '+5 months'), 2, 'Hải Phòng', 1, 1),
(3, 'CB003', 'Lê Văn Cường',    date('now', 'start of year', '-45 years', '+1 months'), 1, 'Nam Định',  1, 1),
(4, 'CB004', 'Phạm Thị Dung',   date('now', 'start of year', '-24 years', '+7 months'), 2, 'Huế',       2, 1),
(5, 'CB005', 'Hoàng Văn Em',    date('now', 'start of year', '-55 years', '+2 months'), 1, 'Đà Nẵng',   2, 1),
(6, 'CB006', 'Vũ Thị Giang',    date('now', 'start of year', '-44 years', '+4 months'), 2, 'Hà Nội',    2, 1),
(7, 'CB007', 'Đỗ Văn Hùng',     date('now', 'start of year', '-36 years', '+6 months'), 1, 'Thái Bình', 3, 1),
(8, 'CB008', 'Bùi Thị Lan',     date('now', 'start of year', '-26 years', '+8 months'), 2, 'Nghệ An',   3, 1),
(9, 'CB009', 'Ngô Văn Minh',    date('now', 'start of year', '-57 years', '+9 months'), 1, 'Hà Nam',    3, 2),
(10, 'CB010', 'Đặng Thị Ngọc',  date('now', 'start of year', '-34 years', '+1 months'), 2, 'Hà Nội',    1, 2);

INSERT INTO htNhomTruong VALUES (1, 'Hồ sơ cán bộ', 'v_hrHoSoChinh', 'hrHoSoChinh'), (2, 'Đơn vị phòng ban', 'v_hrDonViPhongBan', 'hrPhongBan');

INSERT INTO htHienThiTruong (FieldID, FieldGroup, FieldName, FieldSize, FieldType, DTable, STT, Align) VALUES
('So_hieu', 1, 'Số hiệu', 2, 1, 'v_hrHoSoChinh', 1, 1), ('Ho_ten', 1, 'Họ và tên', 3, 1, 'v_hrHoSoChinh', 2, 1),
('Ngay_sinh', 1, 'Ngày sinh', 2, 2, 'v_hrHoSoChinh', 3, 2), ('Gioi_tinh', 1, 'Giới tính', 1, 1, 'v_hrHoSoChinh', 4, 2),
('Noi_sinh', 1, 'Nơi sinh', 2, 1, 'v_hrHoSoChinh', 5, 1), ('Tuoi', 1, 'Tuổi', 1, 3, 'v_hrHoSoChinh', 6, 3);

INSERT INTO htTimKiemTruong (ID, FieldGroup, STT, FieldName, FieldID, FieldType, DTable, DFieldID, DFieldName, WTable) VALUES
(1, 1, 1, 'Tuổi', 'Tuoi', 3, '', '', '', 'v_hrHoSoChinh'),
(2, 1, 2, 'Giới tính', 'Gioi_tinh', 1, '', '', '', 'v_hrHoSoChinh'),
(3, 1, 3, 'Họ và tên', 'Ho_ten', 1, '', '', '', 'v_hrHoSoChinh'),
(4, 1, 4, 'Phòng ban', 'ID_phong_ban', 5, 'v_hrDonViPhongBan', 'ID_phong_ban', 'Ten_phong_ban', 'v_hrHoSoChinh');

INSERT INTO htThongKeBieuMau VALUES (1, 'Thống kê cán bộ theo phòng ban', 'v_hrDonViPhongBan', 'ID_phong_ban', 'Ten_phong_ban',
    'Phòng ban', 5, 'THỐNG KÊ CÁN BỘ THEO PHÒNG BAN', '');
INSERT INTO htThongKeBieuMauGroups VALUES (1, 'hrGioiTinh', 'ID_gioi_tinh', 'ID_gioi_tinh', 'Gioi_tinh', 2, 'Giới tính', ''),
    (1, 'hrDoTuoi', 'Tuoi', 'ID_do_tuoi', 'Ten_do_tuoi', 2, 'Độ tuổi', '');
