' Edits the field lists of a chosen field group in two tabbed grids: fields for display (with size
' and alignment) and fields for search (with lookup-table columns). Choosing a group in
' cmbID_nhom_truong loads only the active tab's list through Reports, binds that table's
' DefaultView, then rebuilds the grid's columns. Every later handler casts the grid's DataSource
' back to that DataView, so this load-then-format step must run before Save, Delete, the tick-all
' boxes or the filter can work. Save and Delete send row changes through HienThiTruong_BLL or
' TimKiemTruong_BLL. Add and Delete then reload the group by calling the selection handler
' directly.
Imports System.Drawing.Drawing2D

Public Class frmFieldManager

#Region "Load du lieu"
    ''' <summary>
    ''' Fetches the display fields of one group and binds the table's DefaultView, which chkAll,
    ''' Save, Delete and Add later cast back to a DataView. On failure the message is shown and the
    ''' grid keeps whatever it was bound to before.
    ''' </summary>
    Private Sub Load_TruongHienThi_List(ByVal FieldGroup As Integer)
        Try
            Dim clsReport As New Reports
            Dim dt As DataTable = clsReport.Load_TruongHienThi_List(FieldGroup)
            grdViewTruongHienThi.DataSource = dt.DefaultView

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Search-tab counterpart of the display loader. Binding the DefaultView is what chkAll1, the
    ''' catalog filter, Save and Delete rely on.
    ''' </summary>
    Private Sub Load_TruongTimKiem_List(ByVal FieldGroup As Integer)
        Try
            Dim clsReport As New Reports
            Dim dt As DataTable = clsReport.Load_TruongTimKiem_List(FieldGroup)
            grdViewTruongTimKiem.DataSource = dt.DefaultView

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

#Region "Khai bao trong gridview"
    ''' <summary>
    ''' Builds the lookup list for the search grid's type combo column. It holds FieldType codes 1,
    ''' 2, 3 and 5 (text, date, number, catalog) plus a 0 entry shown blank, so a row whose stored
    ''' type is 0 still matches an item. No code 4 is listed, so a stored 4 has no item to display.
    ''' </summary>
    Private Function KieuDuLieuTimKiem() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("FieldType", GetType(Integer))
        dt.Columns.Add("FieldType1")
        Dim drNew As DataRow

        drNew = dt.NewRow()
        drNew("FieldType") = 1
        drNew("FieldType1") = "Text"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("FieldType") = 2
        drNew("FieldType1") = "Ngày tháng"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("FieldType") = 3
        drNew("FieldType1") = "Số"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("FieldType") = 5
        drNew("FieldType1") = "Danh mục"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("FieldType") = 0
        drNew("FieldType1") = ""
        dt.Rows.Add(drNew)
        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' Uses the same codes as the search list, except that 5 is labelled Bit here instead of
    ''' catalog, so the same stored number reads differently on the two tabs.
    ''' </summary>
    Private Function KieuDuLieuHienThi() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("FieldType", GetType(Integer))
        dt.Columns.Add("FieldType1")
        Dim drNew As DataRow

        drNew = dt.NewRow()
        drNew("FieldType") = 1
        drNew("FieldType1") = "Text"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("FieldType") = 2
        drNew("FieldType1") = "Ngày tháng"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("FieldType") = 3
        drNew("FieldType1") = "Số"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("FieldType") = 5
        drNew("FieldType1") = "Bit"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("FieldType") = 0
        drNew("FieldType1") = ""
        dt.Rows.Add(drNew)
        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' Alignment choices for the display grid: 1 left, 2 centre, 3 right, and 0 shown blank for
    ''' rows with no alignment set.
    ''' </summary>
    Private Function CanLeDuLieu() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Align", GetType(Integer))
        dt.Columns.Add("Align1")
        Dim drNew As DataRow

        drNew = dt.NewRow()
        drNew("Align") = 1
        drNew("Align1") = "Trái"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("Align") = 2
        drNew("Align1") = "Giữa"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("Align") = 3
        drNew("Align1") = "Phải"
        dt.Rows.Add(drNew)
        drNew = dt.NewRow()
        drNew("Align") = 0
        drNew("Align1") = ""
        dt.Rows.Add(drNew)
        dt.AcceptChanges()

        Return dt
    End Function
#End Region

#Region "Dinh dang grid"
    ''' <summary>
    ''' Rebuilds the display grid's columns each time a group is loaded. Columns bind by
    ''' DataPropertyName to the loaded table's columns Chon, STT, FieldID, FieldName, FieldSize,
    ''' FieldType and Align, so a renamed source column leaves its grid column without data.
    ''' </summary>
    Private Sub FormatGridviewTruongHienThi(ByVal grdView As DataGridView)
        ' The grid itself is made editable so the tick boxes, text cells and combo cells accept
        ' input.
        grdView.ReadOnly = False
        Dim chk As New DataGridViewCheckBoxColumn
        With chk
            .HeaderText = "Chọn"
            .DataPropertyName = "Chon"
            .Visible = True
            .ReadOnly = False
            ' Ticks are stored as 1 and 0 rather than True and False, so Chon holds integers.
            ' Delete later reads it with CBool, where 1 becomes True and 0 False.
            .TrueValue = 1
            .FalseValue = 0
            .Width = 45
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_STT As New DataGridViewTextBoxColumn()
        With col_STT
            .HeaderText = "STT"
            .DataPropertyName = "STT"
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_FieldID As New DataGridViewTextBoxColumn()
        With col_FieldID
            .HeaderText = "Mã trường"
            .DataPropertyName = "FieldID"
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_FieldName As New DataGridViewTextBoxColumn()
        With col_FieldName
            .HeaderText = "Tên trường"
            .DataPropertyName = "FieldName"
            .Width = 200
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_FieldSize As New DataGridViewTextBoxColumn()
        With col_FieldSize
            .HeaderText = "Độ rộng"
            .DataPropertyName = "FieldSize"
            .Visible = True
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim cmbcol_DataType As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn
        With cmbcol_DataType
            ' The column is named so it can be found as FieldType. The combo shows the FieldType1
            ' text while writing the integer code back to the row.
            .Name = "FieldType"
            .DataPropertyName = "FieldType"
            .HeaderText = "Kiểu trường"
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .DefaultCellStyle.NullValue = ""
            ' Five drop-down slots cover the five type entries without scrolling.
            .MaxDropDownItems = 5
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 100
            ' Each call builds a fresh lookup table, so the list is recreated on every group
            ' change rather than shared between loads.
            .DataSource = KieuDuLieuHienThi.DefaultView
            .ValueMember = "FieldType"
            .DisplayMember = "FieldType1"
        End With

        Dim cmbcol_Align As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn
        With cmbcol_Align
            .Name = "Align"
            ' Holds the integer alignment code from CanLeDuLieu, for example 3 for right, while
            ' the cell shows its label.
            .DataPropertyName = "Align"
            .HeaderText = "Căn lề"
            .ReadOnly = False
            .Width = 120
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .DefaultCellStyle.NullValue = ""
            .MaxDropDownItems = 20
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 150
            .DataSource = CanLeDuLieu.DefaultView
            .ValueMember = "Align"
            .DisplayMember = "Align1"
        End With

        ' Clearing first keeps repeated group changes from stacking a second set of columns. Mono's
        ' grid fails to clear its columns while a cell is current, so none is left current.
        grdView.CurrentCell = Nothing
        grdView.Columns.Clear()
        With grdView.Columns
            .Add(chk)
            .Add(col_STT)
            .Add(col_FieldID)
            .Add(col_FieldName)
            .Add(col_FieldSize)
            .Add(cmbcol_DataType)
            .Add(cmbcol_Align)
        End With
    End Sub

    ''' <summary>
    ''' Search-grid counterpart of the display formatter. It has no size or alignment columns, but
    ''' adds DTable, DFieldID and DFieldName text columns for a lookup table and its id and name
    ''' fields. Its type combo uses the search list, where code 5 means catalog.
    ''' </summary>
    Private Sub FormatGridviewTruongTimKiem(ByVal grdView As DataGridView)
        grdView.ReadOnly = False
        Dim chk As New DataGridViewCheckBoxColumn
        With chk
            .HeaderText = "Chọn"
            .DataPropertyName = "Chon"
            .Visible = True
            .ReadOnly = False
            .TrueValue = 1
            .FalseValue = 0
            .Width = 45
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_STT As New DataGridViewTextBoxColumn()
        With col_STT
            .HeaderText = "STT"
            .DataPropertyName = "STT"
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_FieldID As New DataGridViewTextBoxColumn()
        With col_FieldID
            .HeaderText = "Mã trường"
            .DataPropertyName = "FieldID"
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_FieldName As New DataGridViewTextBoxColumn()
        With col_FieldName
            .HeaderText = "Tên trường"
            .DataPropertyName = "FieldName"
            .Width = 200
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim cmbcol_DataType As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn
        With cmbcol_DataType
            .Name = "FieldType"
            .DataPropertyName = "FieldType"
            .HeaderText = "Kiểu trường"
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .DefaultCellStyle.NullValue = ""
            .MaxDropDownItems = 5
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 100
            .DataSource = KieuDuLieuTimKiem.DefaultView
            .ValueMember = "FieldType"
            .DisplayMember = "FieldType1"
        End With

        Dim col_DTable As New DataGridViewTextBoxColumn()
        With col_DTable
            .HeaderText = "Bảng danh mục"
            .DataPropertyName = "DTable"
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_DFieldID As New DataGridViewTextBoxColumn()
        With col_DFieldID
            .HeaderText = "ID trường DM"
            .DataPropertyName = "DFieldID"
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim col_DFieldName As New DataGridViewTextBoxColumn()
        With col_DFieldName
            .HeaderText = "Tên trường DM"
            .DataPropertyName = "DFieldName"
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        ' The current cell is dropped and the columns cleared for the same reason as in the
        ' display grid.
        grdView.CurrentCell = Nothing
        grdView.Columns.Clear()
        With grdView.Columns
            .Add(chk)
            .Add(col_STT)
            .Add(col_FieldID)
            .Add(col_FieldName)
            .Add(cmbcol_DataType)
            .Add(col_DTable)
            .Add(col_DFieldID)
            .Add(col_DFieldName)
        End With

    End Sub
#End Region

#Region "Cac su kien"
    ''' <summary>
    ''' Fills the group combo with FieldGroup as the value and GroupName as the text. The grids are
    ''' set up first, so any selection change raised while the combo fills finds them prepared. Add
    ''' later reads ViewName and TableName from the combo's DataSource view.
    ''' </summary>
    Private Sub frmFieldManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim clsReportGroup As New Reports
            Dim dv As DataView = clsReportGroup.Load_ReportGroup_List.DefaultView
            SetUpDataGridView(grdViewTruongHienThi)
            SetUpDataGridView(grdViewTruongTimKiem)
            FillCombo(cmbID_nhom_truong, dv, "FieldGroup", "GroupName")

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmFieldManager_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Paints a vertical gradient over the whole form: gBgColor1 at the top blends to gBgColor2
        ' at the bottom, because angle 90 runs downward. Using disposes the brush after each
        ' paint.
        Using brush As Brush = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
            e.Graphics.FillRectangle(brush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    Private Sub frmFieldManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Only the Delete key is handled, by handing the whole form to HandleCombo_Delkey.
        If e.KeyCode = Keys.Delete Then HandleCombo_Delkey(Me)
    End Sub

    ''' <summary>
    ''' Loads and formats only the tab selected now; the other tab's grid is not touched here. Add
    ''' and Delete call this with Nothing for both arguments, which works because neither argument
    ''' is read. If SelectedValue cannot convert to an integer, the error is shown before any load
    ''' runs.
    ''' </summary>
    Private Sub cmbID_nhom_truong_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbID_nhom_truong.SelectedIndexChanged
        Try

            If TabControl1.SelectedIndex = 0 Then
                Load_TruongHienThi_List(CInt(cmbID_nhom_truong.SelectedValue))
                ' Formatting runs after binding and clears and re-adds the columns, so whatever
                ' columns binding left are replaced by the built set.
                FormatGridviewTruongHienThi(grdViewTruongHienThi)
            Else
                Load_TruongTimKiem_List(CInt(cmbID_nhom_truong.SelectedValue))
                FormatGridviewTruongTimKiem(grdViewTruongTimKiem)
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the box state into Chon for each row the view currently shows; rows hidden by a row
    ''' filter keep their value. Before any group is loaded the cast gives Nothing, so reading Count
    ''' throws and the message is shown.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        Try
            Dim dv As DataView = CType(grdViewTruongHienThi.DataSource, DataView)
            For i As Integer = 0 To dv.Count - 1
                dv.Item(i)("Chon") = chkAll.Checked
            Next

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Same as chkAll for the search grid. While the catalog filter is on, only rows whose FieldID
    ''' starts with ID_ are ticked or cleared.
    ''' </summary>
    Private Sub chkAll1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll1.CheckedChanged
        Try
            Dim dv As DataView = CType(grdViewTruongTimKiem.DataSource, DataView)
            For i As Integer = 0 To dv.Count - 1
                dv.Item(i)("Chon") = chkAll1.Checked
            Next

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub chkTruongDanhMuc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTruongDanhMuc.CheckedChanged
        Try
            Dim dv As DataView = CType(grdViewTruongTimKiem.DataSource, DataView)
            ' In a RowFilter LIKE, only * and % are wildcards, so the underscore is literal:
            ' ID_Nhom stays visible and GhiChu is hidden. Save, Delete and chkAll1 walk this same
            ' view, so while the filter is on they touch only the visible rows.
            If chkTruongDanhMuc.Checked Then
                dv.RowFilter = "FieldID LIKE 'ID_%'"
            Else
                ' An empty filter shows every row again.
                dv.RowFilter = ""
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdSaveField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveField.Click
        Try
            ' The tool strip's buttons take no focus, so a cell still being edited is ended first
            ' and its value reaches the bound row read below.
            If TabControl1.SelectedIndex = 0 Then grdViewTruongHienThi.EndEdit() Else grdViewTruongTimKiem.EndEdit()
            ' On the display tab, each visible row with a field name is written, keyed by FieldID
            ' and FieldGroup. Each row whose name is blank is deleted, so clearing a name in the
            ' grid removes that field on save.
            If TabControl1.SelectedIndex = 0 Then
                Dim clsTruong As New HienThiTruong_BLL
                Dim dv As DataView = CType(grdViewTruongHienThi.DataSource, DataView)
                For i As Integer = 0 To dv.Count - 1
                    ' DBNull.ToString gives an empty string, so a null FieldName counts as blank
                    ' and that row takes the delete branch.
                    If dv.Item(i)("FieldName").ToString <> "" Then
                        Dim objT As New HienThiTruong
                        objT.FieldID = dv.Item(i)("FieldID").ToString
                        ' Values are converted row by row. A row that fails conversion throws out
                        ' of the loop, so rows before it are already written and later ones are
                        ' not, and only the error message appears.
                        objT.FieldGroup = CInt(dv.Item(i)("FieldGroup").ToString)
                        objT.FieldName = dv.Item(i)("FieldName").ToString
                        objT.FieldSize = CDbl(dv.Item(i)("FieldSize"))
                        objT.FieldType = CInt(dv.Item(i)("FieldType").ToString)
                        objT.DTable = CStr(dv.Item(i)("DTable"))
                        objT.STT = CInt(dv.Item(i)("STT"))
                        objT.Align = CInt(dv.Item(i)("Align"))
                        ' The existence check on the FieldID and FieldGroup pair chooses Update
                        ' for a known pair and Insert otherwise.
                        If clsTruong.CheckExist_htHienThiTruong(dv.Item(i)("FieldID").ToString, dv.Item(i)("FieldGroup").ToString) Then
                            clsTruong.Update_HienThiTruong(objT, dv.Item(i)("FieldID").ToString)
                        Else
                            clsTruong.Insert_HienThiTruong(objT)
                        End If
                    Else
                        clsTruong.Delete_HienThiTruong(dv.Item(i)("FieldID").ToString, dv.Item(i)("FieldGroup").ToString)
                    End If
                Next
            Else
                ' On the search tab, rows are addressed by their ID column rather than by FieldID,
                ' and there is no insert branch. Each named row is updated in place by ID and each
                ' blank-named row is deleted by ID.
                Dim clsTruong As New TimKiemTruong_BLL
                Dim dv As DataView = CType(grdViewTruongTimKiem.DataSource, DataView)
                For i As Integer = 0 To dv.Count - 1
                    If dv.Item(i)("FieldName").ToString <> "" Then
                        Dim objT As New TimKiemTruong
                        ' WTable is carried over from the loaded row, although the grid shows no
                        ' column for it.
                        objT.WTable = dv.Item(i)("WTable").ToString
                        objT.FieldID = dv.Item(i)("FieldID").ToString
                        objT.FieldGroup = CInt(dv.Item(i)("FieldGroup").ToString)
                        objT.FieldName = dv.Item(i)("FieldName").ToString
                        objT.FieldType = CInt(dv.Item(i)("FieldType").ToString)
                        objT.DTable = dv.Item(i)("DTable").ToString
                        objT.DFieldID = dv.Item(i)("DFieldID").ToString
                        objT.DFieldName = dv.Item(i)("DFieldName").ToString
                        objT.STT = CInt(dv.Item(i)("STT").ToString)
                        clsTruong.Update_TimKiemTruong(objT, CInt(dv.Item(i)("ID").ToString))
                    Else
                        clsTruong.Delete_TimKiemTruong(CInt(dv.Item(i)("ID").ToString))
                    End If
                Next
            End If
            ' Shown once after the loop finishes. An exception anywhere skips it and shows the
            ' error message instead.
            Thongbao("Đã cập nhật thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Takes ViewName and TableName from the selected group's row in the combo's DataView, picked
    ''' by SelectedIndex, so the view's row order must match the combo's items. With nothing
    ''' selected the index is -1, so the lookup throws and the message is shown.
    ''' </summary>
    Private Sub cmdAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddField.Click
        Try
            Dim clsTruong As New HienThiTruong_BLL
            Dim clsTruongTimKiem As New TimKiemTruong_BLL
            Dim str_View As String = ""
            Dim str_Table As String = ""
            Dim dv_Group As DataView = CType(cmbID_nhom_truong.DataSource, DataView)
            Dim total As Integer = 0

            str_View = CStr(dv_Group.Item(cmbID_nhom_truong.SelectedIndex)("ViewName"))
            str_Table = CStr(dv_Group.Item(cmbID_nhom_truong.SelectedIndex)("TableName"))

            ' The active grid's view count is passed along. For example, a display grid showing 12
            ' rows passes 12 and an unbound grid passes 0. On the search tab, a row filter lowers
            ' this count to the visible rows.
            If TabControl1.SelectedIndex = 0 Then
                If grdViewTruongHienThi.DataSource IsNot Nothing Then
                    total = CType(grdViewTruongHienThi.DataSource, DataView).Count
                End If
                clsTruong.ThemTuDong_TimKiemTruong(str_View, CInt(cmbID_nhom_truong.SelectedValue), total)
            Else
                If grdViewTruongTimKiem.DataSource IsNot Nothing Then
                    total = CType(grdViewTruongTimKiem.DataSource, DataView).Count
                End If
                clsTruongTimKiem.ThemTuDong_TruongTimKiem(str_Table, str_View, CInt(cmbID_nhom_truong.SelectedValue), total)
            End If

            ' Reloads the group so the new fields appear; the handler reloads only the active tab.
            cmbID_nhom_truong_SelectedIndexChanged(Nothing, Nothing)
            Thongbao("Đã thêm trường mới thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdDeleteField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteField.Click
        Try
            ' As in Save, a tick still being edited is ended first.
            If TabControl1.SelectedIndex = 0 Then grdViewTruongHienThi.EndEdit() Else grdViewTruongTimKiem.EndEdit()
            ' After confirmation, only rows whose Chon is ticked, among rows the view shows, are
            ' deleted. Answering No changes nothing and shows no further message.
            If TabControl1.SelectedIndex = 0 Then
                If Thongbao("Chắc chắn bạn muốn xóa các trường đã chọn không?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                    Dim clsTruong As New HienThiTruong_BLL
                    Dim dv As DataView = CType(grdViewTruongHienThi.DataSource, DataView)
                    For i As Integer = 0 To dv.Count - 1
                        ' Chon holds 1 or 0 from the tick column, and CBool turns 1 into True.
                        ' Boolean values written by the tick-all boxes convert as they are.
                        If CBool(dv.Item(i)("Chon")) Then
                            clsTruong.Delete_HienThiTruong(dv.Item(i)("FieldID").ToString, dv.Item(i)("FieldGroup").ToString)
                        End If
                    Next
                    ' The loop works on the old view, which is replaced only here, so its indexes
                    ' stay valid while deletions go out. Reloading afterwards removes the deleted
                    ' rows from the grid.
                    cmbID_nhom_truong_SelectedIndexChanged(Nothing, Nothing)
                    Thongbao("Đã xóa trường thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            Else
                If Thongbao("Chắc chắn bạn muốn xóa các trường đã chọn không?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                    Dim clsTruong As New TimKiemTruong_BLL
                    Dim dv As DataView = CType(grdViewTruongTimKiem.DataSource, DataView)
                    For i As Integer = 0 To dv.Count - 1
                        If CBool(dv.Item(i)("Chon")) Then
                            ' Search fields are deleted by their ID, the same key Save uses for
                            ' them.
                            clsTruong.Delete_TimKiemTruong(CInt(dv.Item(i)("ID").ToString))
                        End If
                    Next
                    cmbID_nhom_truong_SelectedIndexChanged(Nothing, Nothing)
                    Thongbao("Đã xóa trường thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
#End Region

End Class
