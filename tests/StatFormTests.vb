''' <summary>
''' Tests the list and dialog for statistic forms: a form is added, edited and deleted from the
''' list, an unnamed one is refused, and a saved one gives a table of counts. Dialog steps are
''' registered with OnForm before Run and act when the list or the test opens the dialog.
''' Message-box answers are queued in the order of the asserted Messages.
''' </summary>
Public Class StatFormTests
    Inherits TestDb

    Private Shared Function Names(ByVal list As Form) As String
        ' Takes the first column of each list row, joined with commas.
        Return String.Join(",", Ui.Find(Of DataGridView)(list, "grdViewBaoCao").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value))
    End Function

    Private Shared Sub Fill(ByVal dialog As Form, ByVal ParamArray values() As String)
        ' Values fill the boxes in this order, and fewer values leave the later boxes as they are,
        ' so Fill(f, "Cán bộ từng phòng") changes only the name.
        Dim boxes() As String = {"txtTen_thong_ke_bieu_mau", "txtCategoryTable", "txtCategoryFieldID", "txtCategoryFieldName", "txtTieu_de_bieu_mau"}
        For i As Integer = 0 To values.Length - 1
            Ui.Find(Of TextBox)(dialog, boxes(i)).Text = values(i)
        Next
    End Sub

    <Fact>
    Public Sub Forms_are_added_edited_and_deleted_from_the_list_and_a_new_one_runs()
        Dim list As New frmBieuMauThongkeList
        Dim screen As New Ui, afterAdd As String = "", editing As String = "", afterEdit As String = ""
        screen.OnForm(Of frmBieuMauThongkeCreate)(
            Sub(f)
                Fill(f, "Cán bộ theo phòng", "v_hrDonViPhongBan", "ID_phong_ban", "Ten_phong_ban", "DANH SÁCH")
                Ui.Click(f, "cmdSave")
                Ui.Click(f, "cmdClose")
            End Sub)
        screen.Answer(MsgBoxResult.Ok)
        ' The second handler serves the dialog that cmdEditReport opens.
        screen.OnForm(Of frmBieuMauThongkeCreate)(
            Sub(f)
                ' Reads the five boxes back to show that the edit dialog opens loaded with the
                ' stored form.
                editing = String.Join("|", {"txtTen_thong_ke_bieu_mau", "txtCategoryTable", "txtCategoryFieldID", "txtCategoryFieldName", "txtTieu_de_bieu_mau"}.Select(Function(n) Ui.Find(Of TextBox)(f, n).Text))
                Fill(f, "Cán bộ từng phòng")
                Ui.Click(f, "cmdSave")
                Ui.Click(f, "cmdClose")
            End Sub)
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Yes)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub()
                       list.Show()
                       Ui.Click(list, "cmdAddReport")
                       afterAdd = Names(list)
                       Dim grid As DataGridView = Ui.Find(Of DataGridView)(list, "grdViewBaoCao")
                       ' Column 0 of row 1 is the form just added, after the one already in the
                       ' list.
                       grid.CurrentCell = grid(0, 1)
                       Ui.Click(list, "cmdEditReport")
                       afterEdit = Names(list)
                       grid.CurrentCell = grid(0, 1)
                       Ui.Click(list, "cmdDeleteReport")
                   End Sub)
        Assert.Equal("Thống kê cán bộ theo phòng ban,Cán bộ theo phòng", afterAdd)
        Assert.Equal("Cán bộ theo phòng|v_hrDonViPhongBan|ID_phong_ban|Ten_phong_ban|DANH SÁCH", editing)
        Assert.Equal("Thống kê cán bộ theo phòng ban,Cán bộ từng phòng", afterEdit)
        Assert.Equal("Thống kê cán bộ theo phòng ban", Names(list))
        Assert.Equal({"Đã bổ sung thêm thống kê mới thành công !", "Đã cập nhật thống kê thành công !", "Chắc chắn bạn muốn xóa thống kê này không ?", "Đã xóa thống kê thành công !"}, screen.Messages)
        list.Close()
    End Sub

    <Fact>
    Public Sub A_form_made_in_the_dialog_gives_a_statistic_and_one_without_a_name_is_refused()
        Dim screen As New Ui
        screen.OnForm(Of frmBieuMauThongkeCreate)(
            Sub(f)
                ' The empty name is refused with a message and nothing is stored; the name is then
                ' filled in and saved.
                Fill(f, "", "v_hrDonViPhongBan", "ID_phong_ban", "Ten_phong_ban")
                Ui.Click(f, "cmdSave")
                Fill(f, "Theo phòng")
                Ui.Click(f, "cmdSave")
                Ui.Click(f, "cmdClose")
            End Sub)
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub() Call New frmBieuMauThongkeCreate().ShowDialog())
        Assert.Equal({"Bạn phải nhập tên thống kê !", "Đã bổ sung thêm thống kê mới thành công !"}, screen.Messages)
        Dim dt As DataTable = New ThongKeSoLieu_BLL(2).ThongKeSoLieu("")
        ' Gives one row per entry of the category table, with a total row last.
        Assert.Equal({"Phòng Tổ chức", "Phòng Tài chính", "Phòng Đào tạo", "Tổng cộng"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("Ten_phong_ban")))
    End Sub
End Class
