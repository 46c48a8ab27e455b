Imports System.IO.Compression
Imports DevExpress.XtraRichEdit

Public Class TemplateTests
    Inherits TestDb

    ''' <summary>
    ''' Each screen tested here names its editor richEditControl, so one lookup serves the create,
    ''' list and view forms.
    ''' </summary>
    Private Shared Function Editor(ByVal frm As Form) As RichEditControl
        Return Ui.Find(Of RichEditControl)(frm, "richEditControl")
    End Function

    ''' <summary>
    ''' A template stored as frmReportWordCreate stores one.
    ''' </summary>
    Private Sub MakeTemplate(ByVal name As String, ByVal group As Integer, ByVal text As String)
        ' The stored file name is the template name plus .doc, which the Update_Report test reads
        ' back as Lý lịch.doc.
        Dim file As String = Folder & "\" & name & ".doc"
        Using doc As New RichEditControl With {.Text = text}
            doc.SaveDocument(file, DocumentFormat.Doc)
        End Using
        Call New Reports().Insert_Report(name, file, group)
    End Sub

    ''' <summary>
    ''' A .docx as Word writes one: the text of a paragraph may be split into runs.
    ''' </summary>
    Private Function WordFile(ByVal ParamArray paragraphs()() As String) As String
        ' The name is fixed and ZipArchiveMode.Create will not open an existing file, so a test
        ' can call this only once.
        Dim file As String = Path.Combine(Folder, "gioi_thieu.docx")
        ' Only word/document.xml is written, so the loaders here must get the text from that entry
        ' alone.
        Using zip As ZipArchive = ZipFile.Open(file, ZipArchiveMode.Create), w As New StreamWriter(zip.CreateEntry("word/document.xml").Open())
            ' Each string becomes a bold run with xml:space preserve, so trailing spaces such as
            ' the one in "Giới thiệu " survive and one paragraph's text can span several runs.
            w.Write("<w:document xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><w:body>" &
                    String.Concat(paragraphs.Select(Function(p) "<w:p><w:pPr/>" & String.Concat(p.Select(Function(r) "<w:r><w:rPr><w:b/></w:rPr><w:t xml:space=""preserve"">" & r & "</w:t></w:r>")) & "</w:p>")) &
                    "<w:sectPr/></w:body></w:document>")
        End Using
        Return file
    End Function

    <Fact>
    Public Sub A_template_made_from_a_Word_file_with_two_fields_is_listed_and_shown()
        ' The second paragraph's text is split into two runs, and both insert points fall in the
        ' second run.
        Dim word As String = WordFile({"GIẤY GIỚI THIỆU"}, {"Giới thiệu ", "ông/bà , số hiệu ."})
        Dim list As New frmReportWordList
        Dim screen As New Ui, fields As String = "", shown As String = ""
        screen.OnForm(Of frmReportWordCreate)(
            Sub(f)
                ' Group 1 fills the field list, which shows header texts.
                Ui.Find(Of ComboBox)(f, "cmbID_nhom_truong").SelectedValue = 1
                Dim lv As ListView = Ui.Find(Of ListView)(f, "lvFieldList")
                fields = String.Join(",", lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                Ui.Find(Of TextBox)(f, "txtTen_bao_cao").Text = "Giấy giới thiệu"
                Ui.Find(Of ComboBox)(f, "cmbID_nhom_bao_cao").SelectedValue = 1
                ' Loads the Word file picked through ChooseFiles into the editor.
                Ui.Click(f, "cmdFileReport")
                ' The caret goes at the comma, so Ho_ten lands as "ông/bà [Ho_ten],"; the next one
                ' goes one before the end, ahead of the final full stop, giving "[So_hieu].".
                Editor(f).SelectionStart = Editor(f).Text.IndexOf(",")
                ' Items are looked up by key, the field id, while their text is the header listed
                ' above.
                lv.FocusedItem = lv.Items("Ho_ten")
                Ui.Click(f, "cmdAddField")
                Editor(f).SelectionStart = Editor(f).Text.Length - 1
                lv.FocusedItem = lv.Items("So_hieu")
                Ui.Click(f, "cmdAddField")
                Ui.Click(f, "cmdSaveReport")
                Ui.Click(f, "cmdClose")
            End Sub)
        screen.ChooseFiles(word)
        ' Two Ok answers cover the field inserts and one covers the save.
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub()
                   list.Show()
                   Ui.Click(list, "cmdAddReport")
                   ' Clicking the new row loads it into the list's own editor.
                   Ui.ClickRow(Ui.Find(Of DataGridView)(list, "grdViewBaoCao"), 0)
                   shown = Editor(list).Text
               End Sub)
        Assert.Equal("Số hiệu,Họ và tên,Ngày sinh,Giới tính,Nơi sinh,Tuổi", fields)
        Assert.Equal({"Đã thêm trường thành công !", "Đã thêm trường thành công !", "Đã bổ sung thêm mẫu báo cáo mới thành công !"}, screen.Messages)
        Assert.Equal("1", Ui.Find(Of Label)(list, "lblSo_bao_cao").Text)
        ' Paragraphs come back joined by CRLF, with both fields in brackets.
        Assert.Equal("GIẤY GIỚI THIỆU" & vbCrLf & "Giới thiệu ông/bà [Ho_ten], số hiệu [So_hieu].", shown)
        list.Close()
    End Sub

    <Fact>
    Public Sub The_list_filters_by_group_and_name_start_and_offers_groups_under_200()
        MakeTemplate("Lý lịch", 1, "a")
        MakeTemplate("Lương", 1, "b")
        MakeTemplate("Danh sách phòng", 2, "c")
        ' RETURNING gives Scalar a value; group 250 is inserted so the combo's limit can be seen.
        Scalar("INSERT INTO htNhomTruong VALUES (250, 'Hệ thống', '', '') RETURNING FieldGroup")
        Dim list As New frmReportWordList
        list.Show()
        Dim group As ComboBox = Ui.Find(Of ComboBox)(list, "cmbID_nhom_bao_cao"), count As Label = Ui.Find(Of Label)(list, "lblSo_bao_cao")
        ' Only the groups under 200 are offered, so 250 is left out.
        Assert.Equal(2, group.Items.Count)
        ' The filters combine: 3 templates in all, 2 in group 1, 1 whose name starts with Lư
        ' (Lương, not Lý lịch), and 0 in group 2 under that name.
        Assert.Equal("3", count.Text)
        group.SelectedValue = 1
        Assert.Equal("2", count.Text)
        Ui.Find(Of TextBox)(list, "txtTen_bao_cao").Text = "Lư"
        Assert.Equal("1", count.Text)
        group.SelectedValue = 2
        Assert.Equal("0", count.Text)
        list.Close()
    End Sub

    <Fact>
    Public Sub Edit_replaces_the_template_and_Delete_removes_it_after_a_Yes()
        MakeTemplate("Lý lịch", 1, "Họ tên: [Ho_ten]")
        Dim list As New frmReportWordList
        Dim screen As New Ui, loaded As String = ""
        screen.OnForm(Of frmReportWordCreate)(
            Sub(f)
                loaded = Ui.Find(Of TextBox)(f, "txtTen_bao_cao").Text & "|" & Editor(f).Text
                Editor(f).Text = "Họ và tên: [Ho_ten]"
                Ui.Click(f, "cmdSaveReport")
                Ui.Click(f, "cmdClose")
            End Sub)
        ' Ok follows the edit, No then Yes answer the two delete prompts, and Ok answers the
        ' deleted message.
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.No)
        screen.Answer(MsgBoxResult.Yes)
        screen.Answer(MsgBoxResult.Ok)
        Dim grid As DataGridView = Ui.Find(Of DataGridView)(list, "grdViewBaoCao")
        Dim afterEdit As String = "", afterNo As Integer
        screen.Run(Sub()
                   list.Show()
                   grid.CurrentCell = grid(0, 0)
                   Ui.Click(list, "cmdEditReport")
                   ' Clicking the row reloads the editor from what was stored, and the edit keeps
                   ' the row count at 1.
                   Ui.ClickRow(grid, 0)
                   afterEdit = grid.Rows.Count & "|" & Editor(list).Text
                   Ui.Click(list, "cmdDeleteReport")
                   ' A No leaves the template in place.
                   afterNo = grid.Rows.Count
                   Ui.Click(list, "cmdDeleteReport")
               End Sub)
        Assert.Equal("Lý lịch|Họ tên: [Ho_ten]", loaded)
        Assert.Equal("1|Họ và tên: [Ho_ten]", afterEdit)
        Assert.Equal(1, afterNo)
        Assert.Equal({"Đã cập nhật mẫu báo cáo mới thành công !", "Chắc chắn bạn muốn xóa báo cáo này không ?", "Chắc chắn bạn muốn xóa báo cáo này không ?", "Đã xóa báo cáo thành công !"}, screen.Messages)
        Assert.Equal(0, grid.Rows.Count)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM htBaoCaoFileWord"))
        list.Close()
    End Sub

    <Fact>
    Public Sub An_edit_that_cannot_be_stored_keeps_the_old_template()
        MakeTemplate("Lý lịch", 1, "Họ tên: [Ho_ten]")
        ' Renaming the insert procedure's entry makes storing the edit fail; RETURNING gives
        ' Scalar a value.
        Scalar("UPDATE sysProcedures SET Name = 'off' WHERE Name = 'sp_htBaoCaoFileWord_Insert' RETURNING Name")
        Dim list As New frmReportWordList
        Dim screen As New Ui
        screen.OnForm(Of frmReportWordCreate)(
            Sub(f)
                Editor(f).Text = "Họ và tên: [Ho_ten]"
                Ui.Click(f, "cmdSaveReport")
                Ui.Click(f, "cmdClose")
            End Sub)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub()
                   list.Show()
                   Dim grid As DataGridView = Ui.Find(Of DataGridView)(list, "grdViewBaoCao")
                   grid.CurrentCell = grid(0, 0)
                   Ui.Click(list, "cmdEditReport")
               End Sub)
        ' The failure text is the only message, with no success box.
        Assert.Equal({"Could not find stored procedure 'sp_htBaoCaoFileWord_Insert'."}, screen.Messages)
        ' The previous row is still there after the failed store.
        Assert.Equal("Lý lịch", Scalar("SELECT ReportName FROM htBaoCaoFileWord"))
        list.Close()
    End Sub

    <Fact>
    Public Sub A_template_stored_from_a_docx_file_loads()
        ' Joined with "\" as the template screen does, so the stored name is gioi_thieu.docx.
        Dim docx As String = Folder & "\gioi_thieu.docx"
        File.Move(WordFile({"GIẤY GIỚI THIỆU"}, {"Ông/bà ", "[Ho_ten]"}), docx)
        Dim rp As New Reports
        rp.Insert_Report("Giới thiệu", docx, 1)
        Using doc As New RichEditControl
            ' The id comes from the first listed row, and the runs of the second paragraph are
            ' read back joined.
            rp.Load_Report(rp.Load_Report_List().Rows(0)("ReportID").ToString, doc.Document)
            Assert.Equal("GIẤY GIỚI THIỆU" & vbCrLf & "Ông/bà [Ho_ten]", doc.Text)
        End Using
    End Sub

    <Fact>
    Public Sub A_template_without_a_name_or_group_is_refused()
        Dim create As New frmReportWordCreate
        Dim screen As New Ui
        screen.OnForm(Of frmReportWordCreate)(
            Sub(f)
                Editor(f).Text = "Nội dung"
                ' With group 1 but no name the save is refused; then the name is set and the group
                ' cleared, and the save is refused again with the same text.
                Ui.Find(Of ComboBox)(f, "cmbID_nhom_bao_cao").SelectedValue = 1
                Ui.Click(f, "cmdSaveReport")
                Ui.Find(Of TextBox)(f, "txtTen_bao_cao").Text = "Mẫu"
                Ui.Find(Of ComboBox)(f, "cmbID_nhom_bao_cao").SelectedIndex = -1
                Ui.Click(f, "cmdSaveReport")
                Ui.Click(f, "cmdClose")
            End Sub)
        screen.Answer(MsgBoxResult.Ok)
        screen.Answer(MsgBoxResult.Ok)
        screen.Run(Sub() create.ShowDialog())
        Assert.Equal(2, screen.Messages.Where(Function(m) m = "Bạn phải nhập tên báo cáo và chọn nhóm báo cáo !").Count())
        ' Neither refusal sets the dialog's Tag or stores a row.
        Assert.Null(create.Tag)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM htBaoCaoFileWord"))
    End Sub

    <Fact>
    Public Sub The_view_fills_a_template_with_a_staff_member_and_exports_prints_and_stores_it()
        MakeTemplate("Giấy xác nhận", 1, "Xác nhận [Ho_ten], sinh tại [Noi_sinh].")
        Dim doc As String = Path.Combine(Folder, "xacnhan.doc"), docx As String = Path.Combine(Folder, "xacnhan.docx")
        Dim screen As New Ui, shown As String = "", refilled As String = "", listed As Integer
        screen.OnForm(Of frmReportWordView)(
            Sub(f)
                ' Selecting the template fills its fields from staff row 2.
                Ui.ClickRow(Ui.Find(Of DataGridView)(f, "grdViewBaoCao"), 0)
                shown = Editor(f).Text
                ' Each export asks for a path, the .doc queued first and then the .docx; both are
                ' reopened below.
                Ui.Click(f, "cmdExportWordReport")
                Ui.Click(f, "cmdExportWordReport")
                ' Two copies give two files in the print folder.
                Ui.Find(Of TextBox)(f, "txtSo_ban_in").Text = "2"
                Ui.Click(f, "cmdPrintReport")
                ' Stores the filled document as a PDF among the staff member's files, then opens
                ' the file dialog that lists it.
                Ui.Click(f, "cmdStoreReportAdd")
                Ui.Click(f, "cmdStoreReportView")
                ' New text with another field; cmdViewData refills it for the same staff member.
                Editor(f).Text = "Số hiệu: [So_hieu]"
                Ui.Click(f, "cmdViewData")
                refilled = Editor(f).Text
                Ui.Click(f, "cmdClose")
            End Sub)
        screen.ChooseFiles(doc)
        screen.ChooseFiles(docx)
        screen.Answer(MsgBoxResult.Ok)
        screen.OnForm(Of frmFileUploadDocument)(
            Sub(f)
                listed = Ui.Find(Of DataGridView)(f, "grdViewFileUpload").Rows.Count
                f.Close()
            End Sub)
        screen.Run(Sub() Call New frmReportWordView().ShowDialog(0, StaffRow(2), 0, "tester"))

        Assert.Equal("Xác nhận Trần Thị Bình, sinh tại Hải Phòng.", shown)
        Assert.Equal("Số hiệu: CB002", refilled)
        Using reopened As New RichEditControl
            reopened.LoadDocument(doc)
            Assert.Equal(shown, reopened.Text)
        End Using
        ' The .docx is opened as a zip so its document part can be read directly.
        Using zip As ZipArchive = ZipFile.OpenRead(docx), reader As New StreamReader(zip.GetEntry("word/document.xml").Open())
            Assert.Contains("Xác nhận Trần Thị Bình, sinh tại Hải Phòng.", reader.ReadToEnd())
        End Using
        Assert.Equal(2, Directory.GetFiles(Path.Combine(Folder, "print")).Length)
        Dim stored As DataTable = New Reports().Load_File_List_CanBo(2)
        Assert.Equal("Giấy xác nhận|hrHoSoChinh|Software|Report|tester", String.Join("|", {"FileNameFull", "TableName", "FileSource", "FileType", "CreateUserName"}.Select(Function(c) stored.Rows(0)(c))))
        ' %PDF is the PDF signature in a file's first four bytes.
        Assert.StartsWith("%PDF", Text.Encoding.ASCII.GetString(CType(stored.Rows(0)("FileData"), Byte()), 0, 4))
        Assert.Equal(1, listed)
    End Sub

    <Fact>
    Public Sub Update_Report_stores_new_content_under_the_same_id_and_name()
        MakeTemplate("Lý lịch", 1, "cũ")
        Dim id As String = Scalar("SELECT ReportID FROM htBaoCaoFileWord").ToString
        Dim rp As New Reports
        Using doc As New RichEditControl
            rp.Load_Report(id, doc.Document)
            ' The loaded text plus an addition is saved back under the same id.
            doc.Text &= " và mới"
            rp.Update_Report(id, doc.Document)
        End Using
        Using doc As New RichEditControl
            rp.Load_Report(id, doc.Document)
            Assert.Equal("cũ và mới", doc.Text)
        End Using
        ' Columns 1 and 2 of the list row hold the name and the stored file name, and both stay
        ' unchanged.
        Assert.Equal("Lý lịch|Lý lịch.doc", String.Join("|", rp.Load_Report_List().Rows(0).ItemArray.Skip(1).Take(2)))
    End Sub

    <Fact>
    Public Sub Thongbao_shows_the_buttons_icon_and_alignment_of_its_style_and_returns_the_button_pressed()
        Dim screen As New Ui, buttons As String = "", layout As String = "", result As MsgBoxResult
        ' The check waits for a topmost form captioned Hỏi; the action records its button texts,
        ' label alignment, accept button and picture count, then clicks No.
        screen.Add("box", Function() Ui.Top(Of Form)() IsNot Nothing AndAlso Ui.Top(Of Form)().Text = "Hỏi",
               Sub()
                   Dim box As Form = Ui.Top(Of Form)()
                   buttons = String.Join(",", box.Controls.OfType(Of Button).Select(Function(b) b.Text))
                   layout = box.Controls.OfType(Of Label).First().TextAlign.ToString & "|" & CType(box.AcceptButton, Button).Name & "|" & box.Controls.OfType(Of PictureBox).Count()
                   CType(box.Controls("No"), Button).PerformClick()
               End Sub)
        ' YesNo gives two buttons, Question gives one picture, DefaultButton2 makes No the accept
        ' button, and TopLeft sets the label's alignment.
        screen.Run(Sub() result = Thongbao("Xóa?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Hỏi", ContentAlignment.TopLeft))
        Assert.Equal("Có,Không", buttons)
        Assert.Equal("TopLeft|No|1", layout)
        Assert.Equal(MsgBoxResult.No, result)
    End Sub
End Class
