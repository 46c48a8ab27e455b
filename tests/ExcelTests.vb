Imports C1.Win.C1FlexGrid

Public Class ExcelTests
    Inherits TestDb

    ''' <summary>
    ''' A grid as a host fills one: a title merged over row 0, headers in row 1, then the data.
    ''' </summary>
    Private Shared Function Grid(ByVal ParamArray rows()() As Object) As C1FlexGrid
        Dim fg As New C1FlexGrid
        fg.Rows.Count = rows.Length + 2
        fg.Cols.Count = 3
        fg(0, 0) = "BẢNG ĐIỂM ĐÁNH GIÁ"
        ' The exports carry this merge over: with start row 2 and column 1 it becomes the sheet's
        ' A2:C2, listed once after the cells.
        fg.MergedRanges.Add(fg.GetCellRange(0, 0, 0, 2))
        Dim names() As String = {"Ma_sv", "Ho_ten", "Ghi_chu"}
        For c As Integer = 0 To 2
            fg.Cols(c).Name = names(c)
            fg(1, c) = {"Mã SV", "Họ và tên", "Ghi chú"}(c)
            For r As Integer = 0 To rows.Length - 1
                fg(r + 2, c) = rows(r)(c)
            Next
        Next
        ' The second test reads these back from sheet cell B4, where this column shows a width of
        ' 24 and data row 2 keeps its height of 30.
        fg.Cols(1).Width = 160
        fg.Rows(2).Height = 30
        Return fg
    End Function

    Private Shared Function Title(ByVal value As String, ByVal last As String) As Xls_title
        ' The arguments run first cell, last cell, text, font and colour, as the single-cell C1
        ' title in the second test also shows; this one is bold 13-point Times New Roman in navy.
        Return New Xls_title("A1", last, value, New Font("Times New Roman", 13, FontStyle.Bold), Color.Navy)
    End Function

    ''' <summary>
    ''' Runs an export that shows Excel and gives the text of each sheet it printed.
    ''' </summary>
    Private Shared Function Shown(ByVal export As Action) As String()
        ' Each line the export writes to the console is taken as the path of a file holding one
        ' sheet's text, so the console is redirected while the export runs.
        Dim printed As New StringWriter, console As TextWriter = System.Console.Out
        System.Console.SetOut(printed)
        Try
            export()
        Finally
            ' Restored in Finally so that a failing export does not leave later output captured in
            ' this writer.
            System.Console.SetOut(console)
        End Try
        ' Splitting on both LF and CR with empties dropped handles CRLF endings; each remaining
        ' line is read as a file, so sheets(i) is the text of the i-th printed sheet.
        Return printed.ToString().Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    <Fact>
    Public Sub A_grid_goes_into_a_new_workbook_below_its_titles_with_merges_once_and_the_progress_shown()
        ' Enough rows for the progress window to be seen while it works.
        Dim rows As New List(Of Object()) From {New Object() {"00123", "Nguyễn Văn An", 7L}, New Object() {"12/5", "Trần Thị Bình", Nothing}}
        ' Adds codes 00003 to 00152, zero-padded by D5, each with an empty note; with the two rows
        ' above that makes 152 data rows and 154 grid rows.
        rows.AddRange(Enumerable.Range(3, 150).Select(Function(i) New Object() {i.ToString("D5"), "Cán bộ " & i, ""}))
        Dim fg As C1FlexGrid = Grid(rows.ToArray())
        Dim screen As New Ui, progress As String = "", sheets() As String = Nothing
        ' The check records the caption of the topmost frmTrangThai whenever one is open and holds
        ' once any caption has been seen; the action appends nothing.
        screen.Add("progress window", Function()
                                          If Ui.Top(Of frmTrangThai)() IsNot Nothing Then progress = Ui.Top(Of frmTrangThai)().Text
                                          Return progress <> ""
                                      End Function, Sub() progress &= "")
        ' Start row 2 and column 1 put grid cell (0, 0) at A2, under the caller's title in A1.
        screen.Run(Sub() sheets = Shown(Sub() Call New ExportToExcel().ExportFromC1flexgridToExcel(fg, New ArrayList From {Title("BAN KHẢO THÍ & QLCL", "C1")}, 2, 1)))
        Assert.Equal("Tiến trình", progress)
        ' The sheet that Worksheets.Add put before the template's empty one holds the export.
        Dim lines() As String = sheets(0).Split(ChrW(10))
        ' The Long 7 prints as 7, Nothing prints as an empty last field, and 00123 and 12/5 keep
        ' their text.
        Assert.Equal({"BAN KHẢO THÍ & QLCL" & vbTab & vbTab, "BẢNG ĐIỂM ĐÁNH GIÁ" & vbTab & vbTab, "Mã SV" & vbTab & "Họ và tên" & vbTab & "Ghi chú",
                      "00123" & vbTab & "Nguyễn Văn An" & vbTab & "7", "12/5" & vbTab & "Trần Thị Bình" & vbTab}, lines.Take(5))
        Assert.Equal({"Merged A1:C1", "Merged A2:C2", ""}, lines.Skip(155))
        Assert.Equal("", sheets(1))
    End Sub

    <Fact>
    Public Sub A_grid_goes_into_the_callers_sheet_with_widths_heights_borders_font_and_text_formats()
        Dim fg As C1FlexGrid = Grid({"00123", "Nguyễn Văn An", "Ghi" & vbCrLf & "chú"})
        ' A workbook made here supplies the sheet, so the export writes into a sheet the caller
        ' owns instead of a new workbook.
        Dim xls As New Excel.ApplicationClass
        Dim ws As Excel._Worksheet = xls.Workbooks.Add().Worksheets(1)
        Dim export As New ExportToExcel With {.OfficeXP = False, .Hien_thi_tien_trinh = False}
        export.ExportFromC1flexgridToExcel_WorkSheet(ws, fg, New ArrayList From {Title("Lớp: 10A", "B1"), New Xls_title("C1", "C1", "Kỳ 1" & vbCrLf & "2026", New Font("Arial", 10), Color.Black)}, 2, 1)
        ' CRLF in both a title and a grid cell reads back as LF, and grid row 2 lands in sheet row
        ' 4.
        Assert.Equal({"Lớp: 10A", "Kỳ 1" & vbLf & "2026", "BẢNG ĐIỂM ĐÁNH GIÁ", "00123", "Ghi" & vbLf & "chú"}, {ws.Cell(1, 1), ws.Cell(1, 3), ws.Cell(2, 1), ws.Cell(4, 1), ws.Cell(4, 3)})
        ' The single-cell C1 title adds no merge.
        Assert.Equal({"A1:B1", "A2:C2"}, ws.MergedRanges.Select(Function(m) m.Address))
        Assert.Equal("xlLeft,xlCenter", String.Join(",", ws.Ranges.Take(2).Select(Function(r) r.HorizontalAlignment)))
        ' Leaves out the two title ranges and the last, table-wide range; each of the seven
        ' per-cell ranges between them must carry a thin border.
        Dim cells As List(Of Excel.Range) = ws.Ranges.Skip(2).Take(ws.Ranges.Count - 3).ToList()
        Assert.Equal(7, cells.Count)
        Assert.All(cells, Sub(r) Assert.Equal(Excel.XlBorderWeight.xlThin, r.BorderWeight))
        Dim name As Excel.Range = cells.First(Function(r) r.Address = "B4:B4"), code As Excel.Range = cells.First(Function(r) r.Address = "A4:A4")
        ' @ is Excel's text format, set on the code cell so that 00123 keeps its zeros; the name
        ' cell gets no format.
        Assert.Equal("24|30|@|", name.ColumnWidth & "|" & name.RowHeight & "|" & code.NumberFormat & "|" & name.NumberFormat)
        Dim table As Excel.Range = ws.Ranges.Last()
        ' The last range wraps the whole grid, A2:C4, in 12-point Times New Roman with a medium
        ' outline.
        Assert.Equal("A2:C4|Times New Roman|12", table.Address & "|" & table.Font.Name & "|" & table.Font.Size)
        Assert.Equal(Excel.XlBorderWeight.xlMedium, table.BorderWeight)
    End Sub

    <Fact>
    Public Sub A_DataGridViews_visible_text_columns_go_out_through_CreateObject_with_dates_as_day_month_year()
        ' With no new-row placeholder, only the two added rows are exported.
        Dim grdView As New DataGridView With {.AllowUserToAddRows = False}
        grdView.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Ho_ten", .HeaderText = "Họ và tên", .ValueType = GetType(String)})
        ' The image and check-box columns and the hidden ID column are left out, so only the two
        ' visible text columns appear.
        grdView.Columns.Add(New DataGridViewImageColumn With {.Name = "Anh", .HeaderText = "Ảnh"})
        grdView.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Ngay_sinh", .HeaderText = "Ngày sinh", .ValueType = GetType(DateTime)})
        grdView.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "Chon", .HeaderText = "Chọn"})
        grdView.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "ID_can_bo", .HeaderText = "ID", .ValueType = GetType(Integer), .Visible = False})
        grdView.Rows.Add("Nguyễn Văn An", Nothing, New DateTime(1990, 5, 1), True, 1)
        grdView.Rows.Add("Trần Thị Bình", Nothing, New DateTime(1985, 12, 24), False, 2)
        Dim sheets() As String = Shown(Sub() Call New ExportToExcel With {.Hien_thi_tien_trinh = False}.ExportFromDataGridViewToExcel(grdView, New ArrayList From {Title("DANH SÁCH", "B1")}, 2, 1))
        ' Dates print day/month/year, so 1 May 1990 becomes 01/05/1990; the B1 title over two
        ' columns gives one tab and the merge A1:B1.
        Assert.Equal(String.Join(vbLf, {"DANH SÁCH" & vbTab, "Họ và tên" & vbTab & "Ngày sinh", "Nguyễn Văn An" & vbTab & "01/05/1990", "Trần Thị Bình" & vbTab & "24/12/1985", "Merged A1:B1", ""}), sheets.Single())
    End Sub
End Class
