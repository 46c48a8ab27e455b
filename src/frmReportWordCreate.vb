''' <summary>
''' Builds or edits a Word report template: the rich-edit document starts from a stored report or
''' from a .doc/.docx file, field placeholders are inserted at the caret, and the result is saved as
''' a report record. The overloaded ShowDialog must be used so that the name, group and ID are set
''' before Load reads them; an empty ID means a new template. Choosing a field group refills the
''' field list, whose item Names hold the field IDs inserted as bracketed tokens. Saving writes a
''' temporary .doc file, passes its path to Reports.Insert_Report, deletes the file, and sets Tag to
''' 1 once the record is stored.
''' </summary>
Public Class frmReportWordCreate
    Dim mReportGroup As Integer
    Dim mReportName As String
    Dim mReportID As String
    Public Overloads Sub ShowDialog(ByVal ReportGroup As Integer, ByVal ReportName As String, ByVal ReportID As String)
        ' These fields are set before MyBase.ShowDialog because the Load handler runs inside that
        ' call and reads them.
        mReportName = ReportName
        mReportGroup = ReportGroup
        mReportID = ReportID
        MyBase.ShowDialog()
    End Sub

    Private Sub Load_TruongHienThi_List(ByVal FieldGroup As Integer)
        Try
            Dim rptDB As New Reports
            Dim dtfield As DataTable = rptDB.Load_TruongHienThi_List(FieldGroup)
            lvFieldList.Items.Clear()
            For i As Integer = 0 To dtfield.DefaultView.Count - 1
                Dim ListItem As New ListViewItem()
                ' Text is the name the user sees. Name keeps the FieldID, which the insert
                ' handlers read to build the placeholder.
                ListItem.Text = dtfield.DefaultView(i).Item("FieldName").ToString
                ListItem.Name = dtfield.DefaultView(i).Item("FieldID").ToString
                lvFieldList.Items.Add(ListItem)
            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmReportWordCreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim rptDB As New Reports
        Dim dt_ID_Nhom As DataTable = rptDB.Load_ReportGroup_List()
        ' Each combo gets a DataView over its own copy of the table, so binding or selecting in
        ' one combo does not move the other.
        Dim dv_ID_Nhom As DataView = dt_ID_Nhom.Copy.DefaultView
        Dim dv_ID_Nhom_tr As DataView = dt_ID_Nhom.Copy.DefaultView
        dv_ID_Nhom.RowFilter = "FieldGroup < '200'"
        dv_ID_Nhom_tr.RowFilter = "FieldGroup < '200'"
        FillCombo(Me.cmbID_nhom_bao_cao, dv_ID_Nhom, "FieldGroup", "GroupName")
        FillCombo(Me.cmbID_nhom_truong, dv_ID_Nhom_tr, "FieldGroup", "GroupName")
        ' Setting the index raises SelectedIndexChanged, which fills lvFieldList. With fewer than
        ' two groups, no field list is loaded at start.
        If Me.cmbID_nhom_truong.Items.Count >= 2 Then
            Me.cmbID_nhom_truong.SelectedIndex = 1
        End If
        ' VB string comparison treats Nothing as "", so a form opened without an ID also takes the
        ' new-template path and keeps an empty editor.
        If mReportID <> "" Then
            txtTen_bao_cao.Text = mReportName
            cmbID_nhom_bao_cao.SelectedValue = mReportGroup
            rptDB.Load_Report(mReportID, richEditControl.Document)
        End If
    End Sub


    Private Sub frmReportWordCreate_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' A 90-degree angle makes the gradient run vertically, from gBgColor1 at the top to
        ' gBgColor2 at the bottom, across the whole form.
        Using LGB As Brush = New Drawing2D.LinearGradientBrush( _
            New Rectangle(0, 0, Me.Width, Me.Height), _
            gBgColor1, gBgColor2, 90.0F)
            e.Graphics.FillRectangle(LGB, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    Private Sub frmReportWordCreate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub


    Private Sub cmdFileReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileReport.Click
        Try
            With dlgOpenFile
                .InitialDirectory = Application.StartupPath
                .Filter = "Tệp Word|*.doc|Tệp Word 2007|*.docx"
                ' Index 1 preselects the .doc filter. LoadDocument replaces whatever the editor
                ' holds, including a template loaded at startup.
                .FilterIndex = 1
            End With
            If Me.dlgOpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                richEditControl.LoadDocument(Me.dlgOpenFile.FileName)
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub


    Private Sub cmbID_nhom_truong_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbID_nhom_truong.SelectedIndexChanged
        Try
            ' CInt fails if SelectedValue is not numeric. The catch then shows that message, and
            ' the list keeps its previous items.
            Load_TruongHienThi_List(CInt(cmbID_nhom_truong.SelectedValue))
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same insert as the Add Field button.
    ''' </summary>
    Private Sub lvFieldList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvFieldList.DoubleClick
        Try
            Dim position As DevExpress.XtraRichEdit.API.Native.DocumentPosition = Me.richEditControl.Document.CaretPosition

            ' A field whose ID is 12 is inserted as "[12]" at the caret. If no item is focused,
            ' FocusedItem is Nothing, and the exception message is shown instead.
            Dim stringText As String = "[" & lvFieldList.Items(lvFieldList.FocusedItem.Index).Name & "]"
            richEditControl.Document.InsertText(position, stringText)
            Thongbao("Đã thêm trường thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdAddField_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddField.Click
        Try
            Dim position As DevExpress.XtraRichEdit.API.Native.DocumentPosition = Me.richEditControl.Document.CaretPosition

            Dim stringText As String = "[" & lvFieldList.Items(lvFieldList.FocusedItem.Index).Name & "]"
            richEditControl.Document.InsertText(position, stringText)
            Thongbao("Đã thêm trường thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdSaveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveReport.Click
        Try
            ' The template is saved only when it has a name and a report group whose value is
            ' above zero. Otherwise the else branch asks for both.
            If txtTen_bao_cao.Text <> "" And cmbID_nhom_bao_cao.SelectedValue > 0 Then
                Cursor = Cursors.WaitCursor
                Dim rptDB As New Reports
                ' A GUID file name keeps separate saves in the current directory from colliding.
                ' The file exists only until Insert_Report has read it.
                Dim fileBaoCao As String = System.IO.Directory.GetCurrentDirectory() & "\" & Guid.NewGuid().ToString() & ".doc"
                Me.richEditControl.SaveDocument(fileBaoCao, DevExpress.XtraRichEdit.DocumentFormat.Doc)
                Dim stored As Boolean = rptDB.Insert_Report(txtTen_bao_cao.Text, fileBaoCao, CInt(cmbID_nhom_bao_cao.SelectedValue))
                System.IO.File.Delete(fileBaoCao)
                Cursor = Cursors.Default
                ' Insert_Report has shown why the template was not stored; an edited one keeps its
                ' old record.
                If Not stored Then Exit Sub
                If mReportID <> "" Then
                    ' Editing replaces the template by deleting the old record once the fresh one is
                    ' stored; there is no update in place.
                    rptDB.Delete_BaoCaoFileWord(mReportID)
                    Thongbao("Đã cập nhật mẫu báo cáo mới thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Else
                    Thongbao("Đã bổ sung thêm mẫu báo cáo mới thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
                ' Tag = 1 lets the caller see that a template was stored. The form stays open, so
                ' further saves add further records.
                Me.Tag = 1
            Else
                Thongbao("Bạn phải nhập tên báo cáo và chọn nhóm báo cáo !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing does not touch Tag, so a caller sees 1 only if a save succeeded earlier.
        Me.Close()
    End Sub
End Class
