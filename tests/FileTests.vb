''' <summary>
''' Checks the file control and the file dialog against the database. Uploads add rows for a staff
''' member's files, viewing writes a stored file to a chosen folder, and deleting removes it after a
''' Yes. MakeFile writes the inputs under Folder, a Ui queues the file and folder choices and the
''' message-box answers, and Run plays the steps.
''' </summary>
Public Class FileTests
    Inherits TestDb

    Private Function MakeFile(ByVal name As String, ByVal size As Integer) As String
        Dim file As String = Path.Combine(Folder, name)
        ' Bytes cycle from 0 to 252, so a file of size n holds exactly n bytes.
        IO.File.WriteAllBytes(file, Enumerable.Range(0, size).Select(Function(i) CByte(i Mod 253)).ToArray())
        Return file
    End Function

    <Fact>
    Public Sub The_control_uploads_downloads_and_deletes_a_records_files()
        ' Files of 2500 and 5200 bytes list with FileSize 2 and 5.
        Dim salary As String = MakeFile("bang_luong.pdf", 2500), contract As String = MakeFile("hop_dong.docx", 5200)
        Dim downloads As String = Path.Combine(Folder, "tai_ve")
        Directory.CreateDirectory(downloads)
        Dim host As New Form, files As New FileUploadDocument With {.Dock = DockStyle.Fill}
        host.Controls.Add(files)
        Dim grid As DataGridView = Ui.Find(Of DataGridView)(files, "grdViewFileUpload")
        Dim screen As New Ui, listed As String = "", afterDelete As Integer
        screen.ChooseFiles(salary, contract)
        screen.Answer(MsgBoxResult.Ok)
        screen.ChooseFolder(downloads)
        ' With no desktop to open the file, the error is shown once the file is written.
        If Not File.Exists("/usr/bin/xdg-open") Then screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Yes)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub()
                   host.Show()
                   files.Load_FileUpload("hrHoSoChinh", 3, 2, "Upload", "QĐ", "tester")
                   Ui.Click(files, "cmdUploadFile")
                   listed = String.Join(",", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) Path.GetFileName(r.Cells("FileName").Value.ToString) & ":" & r.Cells("FileSize").Value.ToString))
                   ' Row 0 is bang_luong.pdf; it is viewed into downloads and then deleted,
                   ' leaving the contract.
                   grid.CurrentCell = grid(0, 0)
                   Ui.Click(files, "cmdViewFile")
                   Ui.Click(files, "cmdDeleteFile")
                   afterDelete = grid.Rows.Count
               End Sub)
        Assert.Equal("bang_luong.pdf:2,hop_dong.docx:5", listed)
        ' The viewed file is a byte-for-byte copy of the upload.
        Assert.Equal(File.ReadAllBytes(salary), File.ReadAllBytes(downloads & "\bang_luong.pdf"))
        ' Only the upload, confirm and delete texts are compared, since an error from opening the
        ' file may appear between them.
        Assert.Equal({"Đã upload file thành công !", "Chắc chắn bạn muốn xóa file dữ liệu này không?", "Đã xóa file thành công !"}, screen.Messages.Where(Function(m) m.StartsWith("Đã") OrElse m.StartsWith("Chắc")))
        Assert.Equal(1, afterDelete)
        Assert.Equal("hop_dong.docx", Path.GetFileName(Scalar("SELECT FileName FROM htFileUpload WHERE ID_can_bo = 2").ToString))
        host.Close()
    End Sub

    <Fact>
    Public Sub The_dialog_lists_a_staff_members_files_and_stores_uploads_under_its_table_source_type_and_user()
        Dim rp As New Reports
        rp.StoreFile_FileUpload(MakeFile("ly_lich.pdf", 100), "Lý lịch", 0, "hrHoSoChinh", 4, "Software", "Report", "hr")
        rp.StoreFile_FileUpload(MakeFile("khen_thuong.pdf", 100), "Khen thưởng", 9, "hrKhenThuong", 4, "Upload", "QĐ", "hr")
        rp.StoreFile_FileUpload(MakeFile("khac.pdf", 100), "Khác", 0, "hrHoSoChinh", 5, "Upload", "QĐ", "hr")
        Dim upload As String = MakeFile("bang_cap.pdf", 300)
        Dim screen As New Ui, before As Integer, after As Integer
        screen.OnForm(Of frmFileUploadDocument)(
            Sub(f)
                Dim grid As DataGridView = Ui.Find(Of DataGridView)(f, "grdViewFileUpload")
                ' Two of the three stored files belong to staff 4, from two different tables, and
                ' the staff 5 file is not listed.
                before = grid.Rows.Count
                Ui.Click(f, "cmdUploadFile")
                after = grid.Rows.Count
                f.Close()
            End Sub)
        screen.ChooseFiles(upload)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub() Call New frmFileUploadDocument().ShowDialog("hrBangCap", 4, "Upload", "BC", "tester"))
        Assert.Equal(2, before)
        Assert.Equal(3, after)
        ' The upload is stored with RowID 0 under the table, staff id, source, type and user given
        ' to ShowDialog.
        Assert.Equal("hrBangCap|0|4|Upload|BC|tester", String.Join("|", Query("SELECT TableName, RowID, ID_can_bo, FileSource, FileType, CreateUserName FROM htFileUpload WHERE FileName LIKE '%bang_cap.pdf'").Rows(0).ItemArray))
    End Sub
End Class
