''' <summary>
''' Drives frmFieldManager to add, name, save, tick and delete the display and search fields of a
''' field group, then checks that the field tree control opens with its lists and icons. Each screen
''' test queues message-box answers and scripted steps on a Ui, plays them with Run, and compares
''' Messages with the texts shown, in order. Grid contents are read through the Rows helper and
''' stored results through direct Scalar and Query calls, so every check sees both what the form
''' shows and what reached the database.
''' </summary>
Public Class FieldTests
    Inherits TestDb

    ''' <summary>
    ''' Joins the chosen cells of a row with colons and the rows with commas; columns 2, 1 on a
    ''' one-row grid give Ten_phong_ban:1.
    ''' </summary>
    Private Shared Function Rows(ByVal grid As DataGridView, ByVal ParamArray columns() As Integer) As String
        Return String.Join(",", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(":", columns.Select(Function(c) r.Cells(c).Value))))
    End Function

    <Fact>
    Public Sub Display_fields_are_added_from_the_groups_view_named_saved_ticked_and_deleted()
        Dim screen As New Ui, added As String = "", kept As String = "", afterDelete As String = ""
        ' There is one answer for each box, in the order of the four messages asserted at the end.
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Yes)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub()
                       Dim fields As New frmFieldManager
                       fields.Show()
                       Ui.Find(Of ComboBox)(fields, "cmbID_nhom_truong").SelectedValue = 2
                       Ui.Click(fields, "cmdAddField")
                       Dim grid As DataGridView = Ui.Find(Of DataGridView)(fields, "grdViewTruongHienThi")
                       ' Adding gives one new row: field Ten_phong_ban at order 1.
                       added = Rows(grid, 2, 1)
                       Ui.TypeInCell(grid, 0, 3, "Tên phòng ban")
                       Ui.Click(fields, "cmdSaveField")
                       fields.Close()

                       ' A fresh form shows what was stored, not what the first form held.
                       fields = New frmFieldManager
                       fields.Show()
                       Dim group As ComboBox = Ui.Find(Of ComboBox)(fields, "cmbID_nhom_truong")
                       group.SelectedValue = 2
                       grid = Ui.Find(Of DataGridView)(fields, "grdViewTruongHienThi")
                       kept = Rows(grid, 3)
                       ' The same field in another group is not deleted with this group's.
                       Call New HienThiTruong_BLL().Insert_HienThiTruong(New HienThiTruong With {.FieldID = "Ho_ten", .FieldGroup = 2, .FieldName = "Họ tên"})
                       ' Switching the group reloads the grid with group 1's fields, and the two
                       ' ticked rows are deleted from that group.
                       group.SelectedValue = 1
                       Ui.ClickCell(grid, 1, 0)
                       Ui.ClickCell(grid, 4, 0)
                       Ui.Click(fields, "cmdDeleteField")
                       afterDelete = Rows(grid, 2)
                       fields.Close()
                   End Sub)
        Assert.Equal("Ten_phong_ban:1", added)
        Assert.Equal("Tên phòng ban", kept)
        Assert.Equal("So_hieu,Ngay_sinh,Gioi_tinh,Tuoi", afterDelete)
        ' Ho_ten survives only as the group 2 row inserted above, so the delete is limited to the
        ' selected group.
        Assert.Equal(2, Scalar("SELECT FieldGroup FROM htHienThiTruong WHERE FieldID = 'Ho_ten'"))
        Assert.Equal({"Đã thêm trường mới thành công !", "Đã cập nhật thành công !", "Chắc chắn bạn muốn xóa các trường đã chọn không?", "Đã xóa trường thành công !"}, screen.Messages)
    End Sub

    <Fact>
    Public Sub Search_fields_are_added_from_the_groups_table_filtered_to_category_fields_and_saved()
        Dim screen As New Ui, added As String = "", categories As String = "", ticked As String = "", cleared As Integer
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub()
                       Dim fields As New frmFieldManager
                       fields.Show()
                       ' The second tab holds the search fields.
                       Ui.Find(Of TabControl)(fields, "TabControl1").SelectedIndex = 1
                       Dim group As ComboBox = Ui.Find(Of ComboBox)(fields, "cmbID_nhom_truong")
                       group.SelectedValue = 1
                       Ui.Click(fields, "cmdAddField")
                       Dim grid As DataGridView = Ui.Find(Of DataGridView)(fields, "grdViewTruongTimKiem")
                       ' Twelve fields are added, numbered 1 to 12 in the order listed.
                       added = Rows(grid, 2, 1)
                       Ui.Find(Of CheckBox)(fields, "chkTruongDanhMuc").Checked = True
                       categories = Rows(grid, 2)
                       ' The tick is read from the Chon column of the view's table and matches the
                       ' four filtered fields, so ticking all reaches only the rows that are
                       ' shown.
                       Ui.Find(Of CheckBox)(fields, "chkAll1").Checked = True
                       ticked = String.Join(",", CType(grid.DataSource, DataView).Table.Rows.Cast(Of DataRow).Where(Function(r) CBool(r("Chon"))).Select(Function(r) r("FieldID")))
                       Dim sex As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(2).Value = "ID_gioi_tinh")
                       sex.Cells(3).Value = "Giới tính"
                       ' Column 3 is set directly and column 5 is typed, giving ID_gioi_tinh a
                       ' name and the DTable hrGioiTinh.
                       Ui.TypeInCell(grid, sex.Index, 5, "hrGioiTinh")
                       Ui.Click(fields, "cmdSaveField")
                       ' Delete in the group box clears its selection to -1.
                       Ui.PressKey(group, Keys.Delete)
                       cleared = group.SelectedIndex
                       fields.Close()
                   End Sub)
        Assert.Equal("Tuoi:1,Gioi_tinh:2,Ho_ten:3,ID_phong_ban:4,ID_can_bo:5,So_hieu:6,Ngay_sinh:7,ID_gioi_tinh:8,Noi_sinh:9,ID_trang_thai_lam_viec:10,Trang_thai_hieu_luc:11,Hieu_luc_hop_dong:12", added)
        Assert.Equal("ID_phong_ban,ID_can_bo,ID_gioi_tinh,ID_trang_thai_lam_viec", categories)
        Assert.Equal(categories, ticked)
        ' Saving writes the listed rows back: the unnamed ones are deleted, the edited DTable is kept.
        Assert.Equal("ID_gioi_tinh:hrGioiTinh,ID_phong_ban:v_hrDonViPhongBan", String.Join(",", Query("SELECT FieldID, DTable FROM htTimKiemTruong WHERE FieldID LIKE 'ID_%' ORDER BY FieldID").Rows.Cast(Of DataRow).Select(Function(r) r(0) & ":" & r(1))))
        ' Twelve rows were listed, and two are gone after the save.
        Assert.Equal(10L, Scalar("SELECT COUNT(*) FROM htTimKiemTruong"))
        Assert.Equal(-1, cleared)
    End Sub

    <Fact>
    Public Sub The_field_tree_opens_with_its_combo_list_and_tree_with_their_icons()
        Dim host As New Form, tree As New TruongHienThi
        host.Controls.Add(tree)
        host.Show()
        Dim nodes As TreeView = Ui.Find(Of TreeView)(tree, "trvTruong")
        ' There are two icons, the second 16 by 16; the first root has five children and the group
        ' combo has three entries.
        Assert.Equal(2, nodes.ImageList.Images.Count)
        Assert.Equal(New Size(16, 16), nodes.ImageList.Images(1).Size)
        Assert.Equal(5, nodes.Nodes(0).Nodes.Count)
        Assert.Equal(3, Ui.Find(Of ComboBox)(tree, "cmbID_nhom_hien_thi").Items.Count)
        host.Close()
    End Sub
End Class
