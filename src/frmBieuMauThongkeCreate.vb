''' <summary>
''' Adds a statistical form, or edits the one whose ID ShowDialog is given.
''' </summary>
Public Class frmBieuMauThongkeCreate
    ''' <summary>
    ''' Both Load and cmdSave test this ID for &gt; 0, so 0 or a negative ID means add.
    ''' ShowDialog(5) fills the boxes from form 5 and Save updates it. ShowDialog(0) leaves the
    ''' boxes empty and Save inserts.
    ''' </summary>
    Dim mID_thong_ke_bieu_mau As Integer = 0

    ''' <summary>
    ''' The ID must be set before the form is shown, because the Load handler reads it.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal ID_thong_ke_bieu_mau As Integer)
        mID_thong_ke_bieu_mau = ID_thong_ke_bieu_mau
        MyBase.ShowDialog()
    End Sub

    Private Sub frmBieuMauThongkeCreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' If the lookup returns no rows, the boxes stay empty but the ID is still above zero.
            ' Save then updates that ID instead of inserting a new form.
            If mID_thong_ke_bieu_mau > 0 Then
                Dim objList As New ThongKeBieuMau_BLL
                Dim dt As DataTable = objList.Load_ThongKeBieuMau_List(mID_thong_ke_bieu_mau)
                If dt.Rows.Count > 0 Then
                    ' Columns are read by name, and ToString turns a DBNull value into an empty
                    ' string in the box.
                    txtTen_thong_ke_bieu_mau.Text = dt.Rows(0)("Ten_thong_ke_bieu_mau").ToString
                    txtCategoryTable.Text = dt.Rows(0)("CategoryTable").ToString
                    txtCategoryFieldID.Text = dt.Rows(0)("CategoryFieldID").ToString
                    txtCategoryFieldName.Text = dt.Rows(0)("CategoryFieldName").ToString
                    txtTieu_de_bieu_mau.Text = dt.Rows(0)("Tieu_de_bieu_mau").ToString
                End If
            End If
        Catch ex As Exception
            ' Load errors are only shown to the user, so the form still opens, holding whatever
            ' boxes were filled before the failure.
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Only the name is required. The other boxes may be empty and are saved as empty
            ' strings, and a name made only of spaces passes this check.
            If txtTen_thong_ke_bieu_mau.Text <> "" Then
                Dim obj As New ThongKeBieuMau
                obj.Ten_thong_ke_bieu_mau = txtTen_thong_ke_bieu_mau.Text
                obj.CategoryTable = txtCategoryTable.Text
                obj.CategoryFieldID = txtCategoryFieldID.Text
                obj.CategoryFieldName = txtCategoryFieldName.Text
                obj.Tieu_de_bieu_mau = txtTieu_de_bieu_mau.Text
                Dim objList As New ThongKeBieuMau_BLL
                ' After an insert the ID stays 0, so pressing Save again inserts a second form
                ' instead of updating the first.
                If mID_thong_ke_bieu_mau > 0 Then
                    objList.Update_ThongKeBieuMau(obj, mID_thong_ke_bieu_mau)
                    Thongbao("Đã cập nhật thống kê thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Else
                    objList.Insert_ThongKeBieuMau(obj)
                    Thongbao("Đã bổ sung thêm thống kê mới thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
                ' Tag is set to 1 only after a successful save.
                Me.Tag = 1
            Else
                Thongbao("Bạn phải nhập tên thống kê !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            ' A failed save leaves Tag as it was and keeps the form open for another try.
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Closing does not reset Tag, so after ShowDialog returns the caller sees 1 if any save in
    ''' this session succeeded, even when a later save failed.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
