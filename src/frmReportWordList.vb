' Lists stored reports in a grid, narrows them by report group and by the start of the report
' name, and loads the clicked report into the rich-edit control. Load fills the group combo, binds
' the grid to a DataView of the full report list and then runs the filter handler once. Adding,
' editing and deleting each rebind the grid to a freshly loaded list, whose view starts
' unfiltered, so each of them re-runs the same filter handler afterwards. The filter and click
' handlers read rows through whatever DataView the grid currently holds.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit
Public Class frmReportWordList
    Private Sub frmReportWordList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim objList As New Reports
            Dim rd As DataTable = objList.Load_ReportGroup_List()
            Dim dv As DataView = rd.DefaultView
            ' Only groups with FieldGroup below '200' are offered in the combo; the grid's own
            ' list is not limited this way.
            dv.RowFilter = "FieldGroup < '200'"
            Call FillCombo(Me.cmbID_nhom_bao_cao, dv, "FieldGroup", "GroupName")

            'Thiết lập DataGridView
            Call SetUpDataGridView(Me.grdViewBaoCao)
            Me.grdViewBaoCao.DataSource = objList.Load_Report_List().DefaultView
            ' Called directly with Nothing arguments, which the handler never reads, so the
            ' initial filter and the count label match the combo's starting selection.
            cmbID_nhom_bao_cao_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub frmReportWordList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' An angle of 90 degrees makes the gradient run from top to bottom between the two shared
        ' background colours; Using disposes the brush after each paint.
        Using aBrush As Brush = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
            e.Graphics.FillRectangle(aBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub
    Private Sub frmReportWordList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then
            Call HandleCombo_Delkey(Me)
        End If
    End Sub
    ''' <summary>
    ''' Both the combo and the name box lead here, and the whole filter is rebuilt each time, so the
    ''' two conditions always apply together.
    ''' </summary>
    Private Sub cmbID_nhom_bao_cao_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbID_nhom_bao_cao.SelectedIndexChanged, txtTen_bao_cao.TextChanged
        Try
            ' The combo can raise this event while Load is still filling it, before the grid has a
            ' DataSource.
            If Not Me.grdViewBaoCao.DataSource Is Nothing Then
                Dim dv As DataView = Me.grdViewBaoCao.DataSource
                ' The always-true seed lets each condition be appended with a leading AND. For
                ' example, group 5 and name a'b give "1=1 AND ReportGroup=5 AND ReportName LIKE
                ' 'a''b%'".
                Dim rowFilter As String = "1=1"
                ' A selected value of zero or below adds no group condition, so every group is
                ' shown.
                If cmbID_nhom_bao_cao.SelectedValue > 0 Then rowFilter &= " AND ReportGroup=" & cmbID_nhom_bao_cao.SelectedValue.ToString
                ' Single quotes are doubled and *, %, [ and ] bracketed so a name containing them
                ' still forms a valid filter expression. The match is on the start of the name.
                If txtTen_bao_cao.Text <> "" Then rowFilter &= " AND ReportName LIKE '" & Replace(System.Text.RegularExpressions.Regex.Replace(txtTen_bao_cao.Text, "[\[\]*%]", "[$0]"), "'", "''") & "%'"
                dv.RowFilter = rowFilter
                ' The label shows how many rows pass the current filter.
                Me.lblSo_bao_cao.Text = dv.Count
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub grdViewBaoCao_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdViewBaoCao.CellClick
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim objList As New Reports
            ' The ID is read from the row bound to the current grid row, so it follows the
            ' filtered view rather than the underlying table order.
            Dim ReportID As String = Me.grdViewBaoCao.CurrentRow.DataBoundItem("ReportID").ToString()
            ' Load_Report writes the report's content straight into the rich-edit control's
            ' document.
            objList.Load_Report(ReportID, Me.richEditControl.Document)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The cursor is reset here as well, so a failed load does not leave the wait cursor
            ' showing.
            Me.Cursor = Cursors.Default
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        Try
            Dim objTemp As New frmReportWordCreate
            objTemp.ShowDialog()
            ' The create dialog sets Tag to "1" when something has changed; otherwise the grid is
            ' not reloaded.
            If objTemp.Tag = "1" Then
                Dim objList As New Reports
                Me.grdViewBaoCao.DataSource = objList.Load_Report_List().DefaultView
                cmbID_nhom_bao_cao_SelectedIndexChanged(Nothing, Nothing)
            End If
            objTemp.Dispose()
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdEditReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditReport.Click
        Try
            Dim objTemp As New frmReportWordCreate
            If Not grdViewBaoCao.CurrentRow Is Nothing Then
                ' The group value goes through a string and is converted to an Integer for the
                ' dialog's edit overload.
                Dim ReportGroup As Integer = grdViewBaoCao.CurrentRow.DataBoundItem("ReportGroup").ToString()
                Dim ReportID As String = grdViewBaoCao.CurrentRow.DataBoundItem("ReportID").ToString()
                Dim ReportName As String = grdViewBaoCao.CurrentRow.DataBoundItem("ReportName").ToString()
                ' This ShowDialog overload opens the dialog on the selected report's group, name
                ' and ID.
                objTemp.ShowDialog(ReportGroup, ReportName, ReportID)
                If objTemp.Tag = "1" Then
                    Dim objList As New Reports
                    Me.grdViewBaoCao.DataSource = objList.Load_Report_List().DefaultView
                    cmbID_nhom_bao_cao_SelectedIndexChanged(Nothing, Nothing)
                End If
            Else
                Thongbao("Không có báo cáo nào để sửa !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
            ' The dialog is disposed on both paths, including when no row is selected.
            objTemp.Dispose()
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub cmdDeleteReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteReport.Click
        Try
            If Not grdViewBaoCao.CurrentRow Is Nothing Then
                ' The report is deleted only when the user answers Yes.
                If Thongbao("Chắc chắn bạn muốn xóa báo cáo này không ?", vbCritical + vbYesNo, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                    Dim ReportID As String = grdViewBaoCao.CurrentRow.DataBoundItem("ReportID").ToString()
                    Dim objReport As New Reports
                    objReport.Delete_BaoCaoFileWord(ReportID)
                    Me.grdViewBaoCao.DataSource = objReport.Load_Report_List().DefaultView
                    cmbID_nhom_bao_cao_SelectedIndexChanged(Nothing, Nothing)
                    Thongbao("Đã xóa báo cáo thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            Else
                Thongbao("Không có báo cáo nào để xóa !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
