Imports System.IO

Public Class frmReportWordView
    Private mdrDataReport As DataRow
    Private mFieldGroup As Integer = 0
    Private mRowID As Integer = 0 'Biến xác định DA đã được ghi thông tin gì đó vào hay chưa hoặc nhân viên đã được ghi thông tin gì đó vào chưa để hỗ trợ lưu trữ đường dẫn file cho đúng (trường RowID) trường hợp thêm mới thì bằng 0.
    Private mTableName As String = "" 'Biến xác định tên bảng của sự kiện, dùng để hỗ trợ cho việc lưu trữ file đính kèm, khởi tạo sẽ là rỗng. TH kế thừa form cha thì khai báo. TH thêm mới PA mới thì khai báo rỗng. TH chiếu nhanh từ module khác chỉ lưu mẫu cho module đó thì khai báo luôn giá trị.
    Private mID_can_bo As Integer = 0 'Biến xác định mã nhân viên dùng cho báo cáo được lưu trữ trong dữ liệu (ví dụ quá trình công tác, xét nâng lương, lý lịch HCBV, Quyết định tăng ca, v.v...). Trường hợp báo cáo được lưu trữ trong bảng nhân viên (ví dụ lý lịch khai tại chỗ) và giá trị được gán khi chiếu nhanh bằng cách lấy mã cán bộ làm việc trong Hrm (kế thừa khi bắt sự kiện dòng đang chọn của form cha)
    Private mFileSource As String = "Software" 'Biến xác định cá biến để xét file đính kèm đến từ bảng User_Config là file từ Software hay từ đâu.
    Private mFileType As String = "Report" 'Biến xác định file đính kèm đến từ bảng User_Config là Report (dùng lưu trữ đường dẫn file đến thư mục lưu trữ file đính kèm).
    Private mUserName As String = ""

    ''' <summary>
    ''' Stores the caller's context in fields before the form opens, because the Load event and
    ''' later handlers read them.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal FieldGroup As Integer, ByVal drDataReport As DataRow, ByVal RowID As Integer, ByVal UserName As String)
        mdrDataReport = drDataReport
        mFieldGroup = FieldGroup
        mUserName = UserName
        mRowID = RowID
        If Not drDataReport Is Nothing Then
            ' Reads the employee id only when the row has an ID_can_bo column with a non-empty
            ' value; otherwise it stays 0.
            If drDataReport.Table.Columns.Contains("ID_can_bo") AndAlso drDataReport("ID_can_bo").ToString <> "" Then
                mID_can_bo = drDataReport("ID_can_bo")
            End If
        End If
        ' Must stay last, since the fields above have to be set before Load runs.
        MyBase.ShowDialog()
    End Sub

    Private Sub frmReportWordView_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim objReport As New Reports
            Dim tblList As DataTable = objReport.Load_ReportGroup_List     'Lấy thông tin nhóm Reports
            Call FillCombo(cmbID_nhom_bao_cao, tblList, "FieldGroup", "GroupName")

            Call SetUpDataGridView(grdViewBaoCao)
            ' The grid is bound to a DataView; the filter and archive handlers cast DataSource
            ' back to DataView.
            grdViewBaoCao.DataSource = objReport.Load_Report_List.DefaultView  'Lấy thông tin Report
            ' Must come after the DataSource is set: the filter handler does nothing while
            ' DataSource is Nothing.
            If mFieldGroup > 0 Then cmbID_nhom_bao_cao.SelectedValue = mFieldGroup
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmReportWordView_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim rect As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)
        Using brush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(rect, gBgColor1, gBgColor2, 90) 'design paint Managerment
            e.Graphics.FillRectangle(brush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    Private Sub frmReportWordView_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then Call HandleCombo_Delkey(Me)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole filter on every change to either the group or the name, so the two
    ''' conditions always combine.
    ''' </summary>
    Private Sub cmbID_nhom_bao_cao_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbID_nhom_bao_cao.SelectedIndexChanged, txtTen_bao_cao.TextChanged
        Try
            If Not grdViewBaoCao.DataSource Is Nothing Then
                Dim dtv As DataView = grdViewBaoCao.DataSource
                ' The "1=1" base lets each condition start with AND, e.g. group 2 and text "Ba"
                ' gives "1=1 AND ReportGroup=2 AND ReportName LIKE 'Ba%'".
                Dim str As String = "1=1"
                If cmbID_nhom_bao_cao.SelectedValue > 0 Then str &= " AND ReportGroup=" & cmbID_nhom_bao_cao.SelectedValue.ToString
                ' Doubling single quotes and bracketing *, %, [ and ] keeps a name containing them
                ' valid inside the RowFilter literal.
                If txtTen_bao_cao.Text <> "" Then str &= " AND ReportName LIKE '" & System.Text.RegularExpressions.Regex.Replace(txtTen_bao_cao.Text, "[\[\]*%]", "[$0]").Replace("'", "''") & "%'"
                dtv.RowFilter = str
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub grdViewBaoCao_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdViewBaoCao.CellClick
        Try
            Me.Cursor = Cursors.WaitCursor 'con trỏ chuột
            Dim ObjReport As New Reports
            Dim ReportID As String = grdViewBaoCao.CurrentRow.DataBoundItem("ReportID").ToString
            ' Remembered so that archiving and viewing archived files use the table of the last
            ' clicked template.
            mTableName = grdViewBaoCao.CurrentRow.DataBoundItem("TableName").ToString
            ObjReport.Load_Report(ReportID, Me.richEditControl.Document)
            If Not mdrDataReport Is Nothing Then 'Hiển thị dữ liệu vào đúng vị trí đã khai báo trong báo cáo
                ' Fills the employee's data into the template just loaded, so it must follow
                ' Load_Report.
                ObjReport.View_Report(mdrDataReport, Me.richEditControl.Document)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdExportWordReport_Click(sender As System.Object, e As System.EventArgs) Handles cmdExportWordReport.Click
        With SaveFileDialog
            .InitialDirectory = Application.StartupPath
            .Filter = "Tệp Word|*.doc|Tệp Word 2007|*.docx"
            .FilterIndex = 1
        End With
        Dim FileName As String
        If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            FileName = SaveFileDialog.FileName
            ' Only a .docx extension is saved as OpenXml; every other name is saved as Doc.
            If FileName.EndsWith(".docx", StringComparison.OrdinalIgnoreCase) Then
                richEditControl.SaveDocument(FileName, DevExpress.XtraRichEdit.DocumentFormat.OpenXml)
            Else
                richEditControl.SaveDocument(FileName, DevExpress.XtraRichEdit.DocumentFormat.Doc)
            End If
        End If
    End Sub

    Private Sub cmdPrintReport_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport.Click
        Try
            Dim So_ban_in As Integer = 1
            ' Non-numeric text keeps 1 copy; 0 or a negative number prints nothing.
            If IsNumeric(txtSo_ban_in.Text) Then So_ban_in = txtSo_ban_in.Text
            For i As Integer = 1 To So_ban_in
                ' Each call prints one copy.
                richEditControl.Print()
            Next
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdStoreReportAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdStoreReportAdd.Click
        'Lưu trữ
        Try
            Dim objReport As New Reports
            ' A GUID name keeps concurrent exports from overwriting each other; the file is
            ' deleted after upload.
            Dim PDFFile As String = Directory.GetCurrentDirectory & "\" & Guid.NewGuid.ToString() & ".pdf"
            Dim FileName As String = ""
            Dim DataView As DataView = grdViewBaoCao.DataSource
            If Not grdViewBaoCao.CurrentCell Is Nothing AndAlso DataView.Count > 0 Then
                ' The grid row index maps onto the DataView because the grid is bound to that
                ' view; with no current cell the name stays empty.
                FileName = DataView.Item(grdViewBaoCao.CurrentCell.RowIndex)("ReportName").ToString
            End If
            Dim stored As Boolean
            Try
                richEditControl.ExportToPdf(PDFFile)
                stored = objReport.StoreFile_FileUpload(PDFFile, FileName, mRowID, mTableName, mID_can_bo, mFileSource, mFileType, mUserName)
            Finally
                File.Delete(PDFFile)
            End Try
            ' A failed upload has shown its reason already.
            If stored Then Call Thongbao("Đã lưu trữ file thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdStoreReportView_Click(sender As System.Object, e As System.EventArgs) Handles cmdStoreReportView.Click
        'Xem trữ
        Try
            Dim frm As New frmFileUploadDocument
            ' Before any template is clicked, mTableName is still empty.
            frm.ShowDialog(mTableName, mID_can_bo, mFileSource, mFileType, mUserName)
            frm.Dispose()
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdEditReport_Click(sender As System.Object, e As System.EventArgs) Handles cmdEditReport.Click
        Dim frm As New frmReportWordCreate
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub cmdAddReport_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddReport.Click
        Dim frm As New frmReportWordCreate
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub cmdViewData_Click(sender As System.Object, e As System.EventArgs) Handles cmdViewData.Click
        Try
            If Not mdrDataReport Is Nothing Then
                Dim ObjReport As New Reports
                ObjReport.View_Report(mdrDataReport, Me.richEditControl.Document)
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
