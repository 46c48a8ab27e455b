''' <summary>
''' Runs the BLL classes and Reports against the SQLite database that TestDb provides through
''' ConnString, Folder and Scalar, and asserts whole rows, counts and IDs. A row is compared as one
''' string built by Line, so adding, removing or reordering a column in a list's query breaks every
''' expected string for that list. Execute writes SQL straight to the database, bypassing the BLLs,
''' when a test needs a table, view, search field or form that the BLLs do not create. Expected IDs,
''' counts and totals depend on the rows the database holds as each test begins.
''' </summary>
Public Class DataTests
    Inherits TestDb

    ''' <summary>
    ''' String.Join turns a DBNull or Nothing into empty text, so an empty field between two bars in
    ''' an expected string may be a NULL column or an empty string.
    ''' </summary>
    Private Shared Function Line(ByVal dr As DataRow) As String
        Return String.Join("|", dr.ItemArray)
    End Function

    ''' <summary>
    ''' Opens a new connection on every call and returns ExecuteNonQuery's count;
    ''' A_forms_category_view_is_joined passes several statements separated by ";" in one text and
    ''' relies on all of them running.
    ''' </summary>
    Private Function Execute(ByVal sql As String) As Integer
        Using cn As New Mono.Data.Sqlite.SqliteConnection(ConnString), cmd As New Mono.Data.Sqlite.SqliteCommand(sql, cn)
            cn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    <Fact>
    Public Sub Display_fields_are_inserted_checked_updated_and_deleted()
        Dim bll As New HienThiTruong_BLL
        bll.Insert_HienThiTruong(New HienThiTruong With {.FieldID = "Ten_phong_ban", .FieldGroup = 2, .FieldName = "Tên", .STT = 1, .FieldType = 1, .DTable = "v_hrDonViPhongBan", .FieldSize = 2.5, .Align = 1})
        ' Existence is checked per field and group: the same FieldID asked for in group 1 counts
        ' as absent.
        Assert.True(bll.CheckExist_htHienThiTruong("Ten_phong_ban", "2"))
        Assert.False(bll.CheckExist_htHienThiTruong("Ten_phong_ban", "1"))
        ' The update is keyed by the FieldID passed as the second argument, and the object given
        ' leaves FieldID, FieldType and DTable unset.
        bll.Update_HienThiTruong(New HienThiTruong With {.FieldGroup = 2, .FieldName = "Tên phòng ban", .STT = 7, .FieldSize = 3, .Align = 2}, "Ten_phong_ban")
        ' Neither the inserted FieldType 1 nor the table name appears in the expected row, only
        ' the updated name, 3, 7 and 2, so the update also writes the columns the object leaves at
        ' their defaults.
        Assert.Equal("0|Ten_phong_ban|2|False|Tên phòng ban|False|False|3|0||7|2", Line(New Reports().Load_TruongHienThi_List(2).Rows(0)))
        Assert.Equal(1, bll.Delete_HienThiTruong("Ten_phong_ban"))
        ' The one-argument form, with no group given, finds nothing once the field is deleted.
        Assert.False(bll.CheckExist_htHienThiTruong("Ten_phong_ban"))
    End Sub

    <Fact>
    Public Sub Auto_add_registers_the_views_new_columns_without_ID_numbered_on_from_STT()
        Dim bll As New HienThiTruong_BLL
        ' The template test lists six display fields in group 1; with STT 6 passed, the two
        ' columns added here take 7 and 8, giving the 8 rows asserted next.
        bll.ThemTuDong_TimKiemTruong("v_hrHoSoChinh", 1, 6)
        Dim dt As DataTable = New Reports().Load_TruongHienThi_List(1)
        Assert.Equal(8, dt.Rows.Count)
        ' Index 6 is the seventh row and holds STT 7, and index 7 holds STT 8, so the list comes
        ' back in STT order.
        Assert.Equal("0|Trang_thai_hieu_luc|1|False||False|False|2|1|v_hrHoSoChinh|7|1", Line(dt.Rows(6)))
        Assert.Equal("Hieu_luc_hop_dong|8", dt.Rows(7)("FieldID") & "|" & dt.Rows(7)("STT"))
    End Sub

    <Fact>
    Public Sub Search_fields_are_inserted_checked_updated_deleted_and_added_from_a_tables_columns()
        Dim bll As New TimKiemTruong_BLL
        bll.Insert_TimKiemTruong(New TimKiemTruong With {.FieldGroup = 2, .STT = 1, .FieldName = "Tên", .FieldID = "Ten_phong_ban", .FieldType = 1, .WTable = "v_hrDonViPhongBan"})
        Assert.True(bll.CheckExist_htTimKiemTruong("Ten_phong_ban"))
        ' Read back with SQL because the insert does not return the new ID; the update and delete
        ' below are keyed by it.
        Dim id As Integer = Scalar("SELECT ID FROM htTimKiemTruong WHERE FieldID = 'Ten_phong_ban'")
        Assert.Equal(5, id)
        ' Unlike the display-field update, this one is keyed by the numeric ID, not by FieldID.
        bll.Update_TimKiemTruong(New TimKiemTruong With {.FieldGroup = 2, .STT = 2, .FieldName = "Phòng ban", .FieldID = "Ten_phong_ban", .FieldType = 5, .DTable = "hrPhongBan", .DFieldID = "ID_phong_ban", .DFieldName = "Ten_phong_ban", .WTable = "v_hrDonViPhongBan", .FieldSelect = True}, id)
        ' The lookup table, its two fields, FieldType 5 and FieldSelect True all appear in the one
        ' row group 2 now holds; the empty fields between them are the columns the update object
        ' left unset.
        Assert.Equal("0|5|2|2|Phòng ban|False|Ten_phong_ban|5|hrPhongBan|ID_phong_ban|Ten_phong_ban|v_hrDonViPhongBan||||||||True", Line(New Reports().Load_TruongTimKiem_List(2).Rows(0)))
        Assert.Equal(1, bll.Delete_TimKiemTruong(id))
        Assert.False(bll.CheckExist_htTimKiemTruong("Ten_phong_ban"))

        ' ID_phong_ban is a search field already, so only Ten_phong_ban is added.
        bll.ThemTuDong_TruongTimKiem("hrPhongBan", "v_hrDonViPhongBan", 2, 4)
        ' Only one row is left in group 2: STT 5 follows the 4 passed, WTable is the view given as
        ' the second argument rather than the table, and FieldType is 1.
        Assert.Equal("Ten_phong_ban|5|v_hrDonViPhongBan|1", String.Join("|", New Reports().Load_TruongTimKiem_List(2).Rows.Cast(Of DataRow).Select(Function(r) r("FieldID") & "|" & r("STT") & "|" & r("WTable") & "|" & r("FieldType"))))
    End Sub

    <Fact>
    Public Sub Statistical_forms_and_groupings_are_listed_loaded_inserted_updated_checked_and_deleted()
        Dim forms As New ThongKeBieuMau_BLL, groups As New ThongKeBieuMauGroups_BLL
        forms.Insert_ThongKeBieuMau(New ThongKeBieuMau With {.Ten_thong_ke_bieu_mau = "Theo giới tính", .CategoryTable = "hrGioiTinh", .CategoryFieldID = "ID_gioi_tinh", .CategoryFieldName = "Gioi_tinh", .Tieu_de_bieu_mau = "TỔNG HỢP"})
        ' Two forms are expected after one insert, and the checks below show that the new form got
        ' ID 2 and no ID 3 exists.
        Assert.Equal(2, forms.Load_ThongKeBieuMau_List().Rows.Count)
        Assert.True(forms.CheckExist_htThongKeBieuMau(2))
        Assert.False(forms.CheckExist_htThongKeBieuMau(3))
        ' The update is keyed by the form ID 2 and replaces the inserted name and title.
        forms.Update_ThongKeBieuMau(New ThongKeBieuMau With {.Ten_thong_ke_bieu_mau = "Giới tính", .CategoryTable = "hrGioiTinh", .CategoryFieldID = "ID_gioi_tinh", .CategoryFieldName = "Gioi_tinh", .Tieu_de_bieu_mau = "T"}, 2)
        ' Passing an ID narrows the list to that one form's row.
        Assert.Equal("2|Giới tính|hrGioiTinh|ID_gioi_tinh|Gioi_tinh|||T|", Line(forms.Load_ThongKeBieuMau_List(2).Rows(0)))

        ' A grouping goes to the form it names, the newest or not, and counts on its own field ID.
        groups.Insert_ThongKeBieuMauGroups(New ThongKeBieuMauGroups With {.ID_thong_ke_bieu_mau = 2, .GroupTable = "hrDoTuoi", .GroupFieldID = "ID_do_tuoi", .GroupFieldName = "Ten_do_tuoi", .GroupFieldWidth = 2, .GroupName = "Độ tuổi"})
        Assert.True(groups.CheckExist_htThongKeBieuMauGroups(2, "hrDoTuoi"))
        groups.Insert_ThongKeBieuMauGroups(New ThongKeBieuMauGroups With {.ID_thong_ke_bieu_mau = 1, .GroupTable = "hrPhongBan", .GroupFieldID = "ID_phong_ban", .GroupFieldName = "Ten_phong_ban", .GroupName = "Phòng ban"})
        Assert.True(groups.CheckExist_htThongKeBieuMauGroups(1, "hrPhongBan"))
        ' The update is keyed by the form ID and GroupTable together, which the delete below uses
        ' as well.
        groups.Update_ThongKeBieuMauGroups(New ThongKeBieuMauGroups With {.GroupFieldID = "ID_do_tuoi", .GroupFieldName = "Ten_do_tuoi", .GroupFieldWidth = 3, .GroupName = "Tuổi"}, 2, "hrDoTuoi")
        Assert.Equal("2|hrDoTuoi|ID_do_tuoi|ID_do_tuoi|Ten_do_tuoi|3|Tuổi|", Line(groups.Load_ThongKeBieuMauGroups_List(2).Rows(0)))
        groups.Delete_ThongKeBieuMauGroups(2, "hrDoTuoi")
        Assert.False(groups.CheckExist_htThongKeBieuMauGroups(2, "hrDoTuoi"))
        ' The grouping of form 1 on hrPhongBan is left in place; only form 2, whose own grouping
        ' is already gone, is deleted.
        forms.Delete_ThongKeBieuMau(2)
        Assert.False(forms.CheckExist_htThongKeBieuMau(2))
    End Sub

    <Fact>
    Public Sub A_statistic_counts_working_staff_per_category_row_and_grouping_value_then_totals_them()
        Dim tk As New ThongKeSoLieu_BLL(1)
        ' There is one row per category, then a total row. An empty cell is a zero count, and the
        ' total adds each column: the fifth column's 1, empty and 1 give 2. The first two count
        ' columns and the last four sum to the same number in every total row asserted in these
        ' tests, here 4+4 and 3+2+2+1, both 8.
        Dim dt As DataTable = tk.ThongKeSoLieu("")
        Assert.Equal({"1|1|Phòng Tổ chức|2|1|1|1|1|", "2|2|Phòng Tài chính|1|2|1||1|1", "3|3|Phòng Đào tạo|1|1|1|1||", "||Tổng cộng|4|4|3|2|2|1"}, dt.Rows.Cast(Of DataRow).Select(AddressOf Line))
        Assert.Equal(200, tk.CategoryFieldWidth)
    End Sub

    <Fact>
    Public Sub Search_conditions_narrow_the_statistic()
        Dim tk As New ThongKeSoLieu_BLL(1)
        ' Arguments are the search field ID, the operator, the joining word before this condition
        ' ("" for the first), the value, and a second value used only by BETWEEN.
        tk.AddFieldSearch(1, ">=", "", 40, "")
        tk.AddFieldSearch(2, "=", "Và", "Nữ", "")
        ' Both count sets in the total row add to 1, 0+1 and 0+0+1+0, so one person meets both
        ' conditions; empty totals read 0 here, not an empty field.
        Assert.Equal("||Tổng cộng|0|1|0|0|1|0", Line(tk.ThongKeSoLieu("").Rows(3)))
        ' LIKE matches the upper-cased text anywhere, Vietnamese letters included.
        tk = New ThongKeSoLieu_BLL(1)
        tk.AddFieldSearch(3, "LIKE", "", "văn", "")
        ' Four people match: 4+0 and 1+1+1+1.
        Assert.Equal("||Tổng cộng|4|0|1|1|1|1", Line(tk.ThongKeSoLieu("").Rows(3)))
        ' Conditions joined with OR are filtered to working staff as a whole.
        tk = New ThongKeSoLieu_BLL(1)
        tk.AddFieldSearch(2, "=", "", "Nữ", "")
        tk.AddFieldSearch(1, ">=", "Hoặc", 50, "")
        ' With OR, five people are counted, 1+4 and 2+1+1+1, more than either condition would keep
        ' if the two were joined with AND.
        Assert.Equal("||Tổng cộng|1|4|2|1|1|1", Line(tk.ThongKeSoLieu("").Rows(3)))
        ' A date field's condition, on one date or BETWEEN two, as day/month/year.
        Execute("INSERT INTO htTimKiemTruong (ID, FieldGroup, STT, FieldName, FieldID, FieldType, DTable, DFieldID, DFieldName, WTable) VALUES (5, 1, 5, 'Ngày sinh', 'Ngay_sinh', 2, '', '', '', 'v_hrHoSoChinh')")
        tk = New ThongKeSoLieu_BLL(1)
        ' The date is built from Today.Year so the test holds in any year: for year Y the value is
        ' 01/01/(Y-40), day first.
        tk.AddFieldSearch(5, "<", "", "01/01/" & (Today.Year - 40), "")
        ' A category with no match keeps its row, with every count empty, while the total row
        ' shows zeros.
        Assert.Equal({"1|1|Phòng Tổ chức|1||||1|", "2|2|Phòng Tài chính|1|1|||1|1", "3|3|Phòng Đào tạo||||||", "||Tổng cộng|2|1|0|0|2|1"}, tk.ThongKeSoLieu("").Rows.Cast(Of DataRow).Select(AddressOf Line))
        tk = New ThongKeSoLieu_BLL(1)
        ' BETWEEN takes its two bounds as the fourth and fifth arguments; two people fall between
        ' them.
        tk.AddFieldSearch(5, "BETWEEN", "", "01/01/" & (Today.Year - 40), "01/01/" & (Today.Year - 30))
        Assert.Equal("||Tổng cộng|1|1|0|2|0|0", Line(tk.ThongKeSoLieu("").Rows(3)))
    End Sub

    <Fact>
    Public Sub A_forms_category_view_is_joined()
        ' The view puts staff IDs 1, 4 and 7 in category 1 and everyone else in 2, and form 2 is
        ' given this view and a single grouping on gender.
        Execute("CREATE TABLE hrChucVu (ID_chuc_vu INT, Ten_chuc_vu NVARCHAR); INSERT INTO hrChucVu VALUES (1, 'Trưởng phòng'), (2, 'Nhân viên');
            CREATE VIEW v_hrChucVuCanBo AS SELECT ID_can_bo, CASE WHEN ID_can_bo IN (1, 4, 7) THEN 1 ELSE 2 END AS ID_chuc_vu FROM hrHoSoChinh;
            INSERT INTO htThongKeBieuMau VALUES (2, 'Theo chức vụ', 'hrChucVu', 'ID_chuc_vu', 'Ten_chuc_vu', 'Chức vụ', NULL, 'T', 'v_hrChucVuCanBo');
            INSERT INTO htThongKeBieuMauGroups VALUES (2, 'hrGioiTinh', 'ID_gioi_tinh', 'ID_gioi_tinh', 'Gioi_tinh', NULL, 'Giới tính', '')")
        Dim tk As New ThongKeSoLieu_BLL(2)
        ' With one grouping there are only two count columns; category 1 has 2+1 = 3 people and
        ' category 2 has 2+3 = 5, which adds up to the total of 8.
        Assert.Equal({"1|1|Trưởng phòng|2|1", "2|2|Nhân viên|2|3", "||Tổng cộng|4|4"}, tk.ThongKeSoLieu("").Rows.Cast(Of DataRow).Select(AddressOf Line))
        Assert.Equal(40, tk.CategoryFieldWidth)
    End Sub

    <Fact>
    Public Sub Template_lists_groups_and_field_lists_come_from_the_stored_data()
        Dim rp As New Reports
        ' Joined with "\" as the template screen does; the name after the last "\" is stored.
        Dim doc As String = Folder & "\mau.doc"
        ' A small RTF file so that the path passed to Insert_Report exists.
        File.WriteAllText(doc, "{\rtf1 Mau}")
        rp.Insert_Report("Lý lịch", doc, 1)
        Dim list As DataTable = rp.Load_Report_List()
        ' ReportFileName holds only "mau.doc", not the folder, and the list joins in the group's
        ' name and table.
        Assert.Equal("Lý lịch|mau.doc|1|Hồ sơ cán bộ|hrHoSoChinh", String.Join("|", {"ReportName", "ReportFileName", "ReportGroup", "GroupName", "TableName"}.Select(Function(c) list.Rows(0)(c))))
        Assert.Equal(2, rp.Load_ReportGroup_List().Rows.Count)
        ' Group 1's display fields come back in this order, the same six that the auto-add test
        ' numbers on from.
        Assert.Equal({"So_hieu", "Ho_ten", "Ngay_sinh", "Gioi_tinh", "Noi_sinh", "Tuoi"}, rp.Load_TruongHienThi_List(1).Rows.Cast(Of DataRow).Select(Function(r) r("FieldID")))
        Assert.Equal(4, rp.Load_TruongTimKiem_List(1).Rows.Count)
        ' The id read back from the list finds its row again.
        Assert.Equal(1, rp.Delete_BaoCaoFileWord(list.Rows(0)("ReportID").ToString))
        Assert.Equal(0, rp.Load_Report_List().Rows.Count)
    End Sub

    <Fact>
    Public Sub File_attachments_are_stored_listed_downloaded_and_deleted()
        Dim rp As New Reports
        Dim contract As String = Path.Combine(Folder, "hop_dong.pdf"), decision As String = Path.Combine(Folder, "quyet_dinh.pdf")
        ' 3000 bytes that cycle through 0 to 250, so the download below is checked against content
        ' that is not all one value.
        File.WriteAllBytes(contract, Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 251)).ToArray())
        ' New Byte(5000) has an upper bound of 5000, so this file is 5001 zero bytes.
        File.WriteAllBytes(decision, New Byte(5000) {})
        Assert.True(rp.StoreFile_FileUpload(contract, "Hợp đồng", 5, "hrHoSoChinh", 2, "Upload", "QĐ", "tester"))
        Assert.True(rp.StoreFile_FileUpload(decision, "Quyết định", 6, "hrQuaTrinh", 2, "Upload", "QĐ", "tester"))
        ' Filtering by table, record 5 and staff 2 finds only the contract, not the decision
        ' stored under hrQuaTrinh.
        Dim byRecord As DataTable = rp.Load_File_List("hrHoSoChinh", 5, 2)
        Assert.Equal(1, byRecord.Rows.Count)
        ' The 3000 bytes show as FileSize 2, which matches whole kibibytes rounded down (3000 /
        ' 1024 ≈ 2.93); FilePath is the database file's path, the value the data layer gives for
        ' PathName().
        Assert.Equal("Hợp đồng|2|tester|" & Path.Combine(Folder, "test.db"), String.Join("|", {"FileNameFull", "FileSize", "CreateUserName", "FilePath"}.Select(Function(c) byRecord.Rows(0)(c))))
        Assert.Equal(Today, CDate(byRecord.Rows(0)("CreateDate")).Date)
        ' Listing by staff alone returns both files, whatever table they are stored under.
        Assert.Equal(2, rp.Load_File_List_CanBo(2).Rows.Count)

        Dim name As String = "", data() As Byte = Nothing
        Dim fileID As String = byRecord.Rows(0)("FileID").ToString
        ' name and data are filled through the ByRef arguments.
        Assert.True(rp.DownloadFile_FileUpload(fileID, name, data))
        Assert.Equal(File.ReadAllBytes(contract), data)
        ' Only the file name is compared, so the stored name may carry a folder.
        Assert.Equal("hop_dong.pdf", Path.GetFileName(name))
        Assert.Equal(1, rp.Delete_FileUpload(fileID))
        Assert.Equal(1, rp.Load_File_List_CanBo(2).Rows.Count)
    End Sub

    <Fact>
    Public Sub A_staff_photo_is_stored_and_the_newest_downloaded()
        Dim rp As New Reports
        Dim photo As String = Path.Combine(Folder, "anh.png")
        File.WriteAllBytes(photo, {1, 2, 3})
        rp.StoreFile_HoSoAnh(photo, 3, "tester")
        File.WriteAllBytes(photo, {4, 5})
        ' The second store for staff 3 adds a newer photo, and the download below must return it,
        ' not the first.
        rp.StoreFile_HoSoAnh(photo, 3, "tester")
        Dim name As String = "", data() As Byte = Nothing
        Assert.True(rp.DownloadFile_HoSoAnh(3, name, data))
        Assert.Equal(New Byte() {4, 5}, data)
        ' Staff 4 has no photo, so the download reports False.
        Assert.False(rp.DownloadFile_HoSoAnh(4, name, data))
    End Sub
End Class
