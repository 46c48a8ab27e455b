''' <summary>
''' Grid column binds by DataPropertyName, so bound data needs a Ten_thong_ke_bieu_mau field.
''' </summary>
Public Class frmBieuMauThongkeList
    ''' <summary>
    ''' Rebinds the grid from a fresh ThongKeBieuMau_BLL query, and is the single refresh path used
    ''' after loading, adding, editing and deleting.
    ''' </summary>
    Private Sub Load_ThongKeBieuMau_List()
        Dim objList As New ThongKeBieuMau_BLL
        ' Edit and delete read ID_thong_ke_bieu_mau from the rows bound here, so the returned data
        ' must carry that column as well as the displayed one.
        Me.grdViewBaoCao.DataSource = objList.Load_ThongKeBieuMau_List().DefaultView
    End Sub

    Private Sub frmBieuMauThongkeList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The grid is set up before any rows are bound, and a failure in either step shows a
            ' message instead of stopping the form from opening.
            Call SetUpDataGridView(Me.grdViewBaoCao)
            Load_ThongKeBieuMau_List()
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        Try
            Dim objTemp As New frmBieuMauThongkeCreate
            ' ShowDialog blocks until the dialog closes, so Tag is only checked once the user has
            ' finished.
            objTemp.ShowDialog()
            ' A Tag of "1" is how the dialog reports a saved change.
            If objTemp.Tag = "1" Then Load_ThongKeBieuMau_List()
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdEditReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditReport.Click
        Try
            If Not grdViewBaoCao.CurrentRow Is Nothing Then
                Dim objTemp As New frmBieuMauThongkeCreate
                ' The current row's ID goes to the dialog's ShowDialog overload; a null ID makes
                ' CInt throw, which ends up in the Catch below.
                objTemp.ShowDialog(CInt(grdViewBaoCao.CurrentRow.DataBoundItem("ID_thong_ke_bieu_mau")))
                If objTemp.Tag = "1" Then Load_ThongKeBieuMau_List()
            Else
                Thongbao("Không có thống kê nào để sửa !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdDeleteReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteReport.Click
        Try
            If Not grdViewBaoCao.CurrentRow Is Nothing Then
                ' The flags combine into a Yes/No prompt with a critical icon, and only Yes goes
                ' on to delete.
                If Thongbao("Chắc chắn bạn muốn xóa thống kê này không ?", vbCritical + vbYesNo, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                    Dim objList As New ThongKeBieuMau_BLL
                    objList.Delete_ThongKeBieuMau(CInt(grdViewBaoCao.CurrentRow.DataBoundItem("ID_thong_ke_bieu_mau")))
                    ' The success message appears only after both the delete and the reload have
                    ' completed without throwing.
                    Load_ThongKeBieuMau_List()
                    Thongbao("Đã xóa thống kê thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            Else
                Thongbao("Không có thống kê nào để xóa !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
