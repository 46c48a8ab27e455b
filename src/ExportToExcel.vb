' Exports a C1FlexGrid or a DataGridView into an Excel worksheet through COM automation, writing
' each cell or merged block as a wrapped, bordered range. Title blocks come first: an ArrayList of
' Xls_title entries is written by Write_title or Write_title_special, which merge each block and
' set its font, color and alignment. The export loops then turn grid coordinates into A1 addresses
' with Tinh_toado, offset by start_row and start_col, and the C1FlexGrid loops record the cells of
' each merged block in a Boolean matrix so the block is written once. OfficeXP decides whether
' CRLF breaks become LF, and Hien_thi_tien_trinh decides whether the progress form gets per-cell
' updates. The two methods that start their own Excel instance make it visible at the end or on
' failure and leave it open.
Imports GarviLin.Data
Imports GarviLin.Winform.Security
Imports GarviLin.Client
Imports GarviLin.Machine

''' <summary>
''' Class dùng để xuất lưới data grid view ra file excel, class này sẽ đảm bảo các dòng có chữ được tự động giãn xuống(xuống dòng),
''' còn các dòng số thì được phép chiều rộng theo độ dài của số đó.
''' Class này có thể mở rộng dùng cho nhiều loại lưới.
''' </summary>
Public Class ExportToExcel
    ''' <summary>
    ''' Scale from grid row height to Excel RowHeight; at 1.0 a 20-pixel row gets a height of 20.
    ''' </summary>
    Public Const hei_rate As Single = 1.0
    ''' <summary>
    ''' Scale from grid column pixels to Excel ColumnWidth, which counts characters: a 100-pixel
    ''' column becomes 15 and a 200-pixel column becomes 30.
    ''' </summary>
    Public Const wid_rate As Single = 0.15
    ''' <summary>
    ''' When True, every export updates the progress form for each cell and closes it on success;
    ''' the error paths close it either way.
    ''' </summary>
    Private _hien_thi_tien_trinh As Boolean = True
    ''' <summary>
    ''' When False, CRLF pairs in title text and in string cells become a single LF before they are
    ''' written.
    ''' </summary>
    Private _officeXP As Boolean = True

    Public Property Hien_thi_tien_trinh() As Boolean
        Get
            Return _hien_thi_tien_trinh
        End Get
        Set(ByVal value As Boolean)
            _hien_thi_tien_trinh = value
        End Set
    End Property
    Public Property OfficeXP() As Boolean
        Get
            Return _officeXP
        End Get
        Set(ByVal value As Boolean)
            _officeXP = value
        End Set
    End Property
#Region "Write data to excel file"
    ''' <summary>
    ''' Counts the items of an enumerator by resetting it and stepping through to the end, so the
    ''' enumerator sits past its last item afterwards.
    ''' </summary>
    Private Function Get_len(ByVal ie As IEnumerator) As Integer
        Dim Result As Integer = 0
        ie.Reset()
        While ie.MoveNext()
            Result += 1
        End While
        Return Result
    End Function
    ''' <summary>
    ''' Turns a 1-based column number into its letter by offsetting from ASCII 65: 1 gives "A", 3
    ''' gives "C", 26 gives "Z".
    ''' </summary>
    Private Function Tim_chu(ByVal col As Integer) As Char
        Return Chr(col + 65 - 1)
    End Function
    ''' <summary>
    ''' Builds an A1-style address from a 1-based row and column, using one letter up to column 26
    ''' and two letters above it; row 5, column 3 gives "C5".
    ''' </summary>
    Private Function Tinh_toado(ByVal row As Integer, ByVal col As Integer) As String
        Dim cot_truoc As String = ""
        If col <= 26 Then
            cot_truoc = Tim_chu(col)
        Else
            ' The remainder gives the last letter, and a remainder of 0 stands for "Z": column 52
            ' gives a = 26 and b = 1, so "AZ", while column 28 gives a = 2 and b = 1, so "AB".
            Dim a As Integer = col Mod 26
            If a = 0 Then a = 26
            ' col - a is always a multiple of 26, so the division is exact before it is stored as
            ' an Integer.
            Dim b As Integer = (col - a) / 26
            cot_truoc = Tim_chu(b)
            cot_truoc &= Tim_chu(a)
        End If
        Return cot_truoc & row.ToString
    End Function
    ''' <summary>
    ''' Writes each Xls_title block in list order: the range from First to Last is merged and
    ''' styled, then it gets either text or a Bitmap. Nothing is written when titles is Nothing.
    ''' </summary>
    Private Sub Write_title(ByRef ws As Excel._Worksheet, ByVal titles As ArrayList)
        Dim rgVBA As Excel.Range
        If titles IsNot Nothing Then
            Dim n As Integer = titles.Count - 1
            For i As Integer = 0 To n
                Dim title As Xls_title = titles(i)
                rgVBA = ws.Range(title.First, title.Last)
                rgVBA.Font.Name = title.font.Name
                rgVBA.Font.Size = title.font.Size
                rgVBA.Font.FontStyle = title.font.Style
                rgVBA.Font.Color = title.color.ToArgb
                rgVBA.Merge()

                ' The type is compared by full name, so only a Bitmap takes the second branch; any
                ' other value is converted to a String here.
                If title.Value.GetType.FullName <> GetType(System.Drawing.Bitmap).FullName Then
                    Dim gtri As String = title.Value
                    If OfficeXP = False Then gtri = gtri.Replace(vbCrLf, vbLf)
                    ' Only these exact label strings, and any text containing "Lớp", are
                    ' left-aligned; all other text is centered both ways. Matching is exact, so a
                    ' label whose dots or spaces change falls into the centered branch.
                    If gtri = "Hình thức thi:...................." Or gtri = "Địa điểm thi:........................................" Or gtri = "Ngày thi:............................" _
                    OrElse gtri.Contains("Lớp") OrElse gtri = "BAN KT&QLCL" OrElse gtri = "Số sinh viên đủ điều kiện dự thi........................................................" Or gtri = "Giáo viên giảng dạy......................................................................................." _
                    OrElse gtri = "Số SV không đủ điều kiện dự thi........................................................" OrElse gtri = "(Ký ghi rõ họ tên)                   " _
                    OrElse gtri = "Số vắng thi:Có đơn hoãn thi........................................................" OrElse gtri = "                Không có đơn hoãn thi........................................................" _
                    OrElse gtri = "Họ,tên và chữ ký CB coi thi 1:..................................................................." _
                    OrElse gtri = "Tổng số bài thi............................................................................" _
                    OrElse gtri = "Họ,tên và chữ ký CB coi thi 2:..................................................................." _
                    OrElse gtri = "Tổng số tờ giấy thi........................................................................" _
                    OrElse gtri = "Họ,tên và chữ ký CB coi thi 3:..................................................................." _
                    OrElse gtri = "Số biên bản vi phạm quy chế........................................................" _
                    OrElse gtri = "Họ,tên và chữ ký CB coi thi 4:..................................................................." _
                    OrElse gtri = "Tổng số điểm sửa................................................................." _
                    OrElse gtri = "Ghi chú:-Điểm kiểm tra,điểm thi và điểm đánh giá học phần được làm tròn đến 1 chữ số thập phân" _
                    OrElse gtri = "              -Điểm đánh giá học phần(10)=(8)x(0.3)+(9)x(0.7)" Then
                        rgVBA.HorizontalAlignment = Excel.Constants.xlLeft
                    Else
                        rgVBA.VerticalAlignment = Excel.Constants.xlCenter
                        rgVBA.HorizontalAlignment = Excel.Constants.xlCenter
                    End If
                    ' Text goes through Value2, so Excel parses it the way it parses typed input.
                    rgVBA.Value2 = gtri
                Else
                    ' A Bitmap value goes to the range's Value unchanged, and no alignment is set
                    ' for it.
                    rgVBA.Value(, ) = title.Value
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Does the same as Write_title, with a slightly different set of left-aligned labels, and also
    ''' bolds a set of headings plus the two titles supplied by the caller, underlining one heading.
    ''' </summary>
    Private Sub Write_title_special(ByRef ws As Excel._Worksheet, ByVal titles As ArrayList,
                                    ByVal Tieu_de_chuc_danh1 As String, ByVal Tieu_de_chuc_danh2 As String)
        Dim rgVBA As Excel.Range
        If titles IsNot Nothing Then
            Dim n As Integer = titles.Count - 1
            For i As Integer = 0 To n
                Dim title As Xls_title = titles(i)
                rgVBA = ws.Range(title.First, title.Last)
                rgVBA.Font.Name = title.font.Name
                rgVBA.Font.Size = title.font.Size
                rgVBA.Font.FontStyle = title.font.Style
                rgVBA.Font.Color = title.color.ToArgb
                rgVBA.Merge()

                If title.Value.GetType.FullName <> GetType(System.Drawing.Bitmap).FullName Then
                    Dim gtri As String = title.Value
                    If OfficeXP = False Then gtri = gtri.Replace(vbCrLf, vbLf)
                    If gtri = "Hình thức thi:...................." Or gtri = "Địa điểm thi:........................................" Or gtri = "Ngày thi:............................" _
                    OrElse gtri.Contains("Lớp") OrElse gtri = "BAN KHẢO THÍ & QLCL" OrElse gtri = "Số sinh viên đủ điều kiện dự thi........................................................" Or gtri = "Giáo viên giảng dạy......................................................................................." _
                    OrElse gtri = "Số SV không đủ điều kiện dự thi........................................................" OrElse gtri = "(Ký ghi rõ họ tên)                   " _
                    OrElse gtri = "Số vắng thi:Có đơn hoãn thi........................................................" OrElse gtri = "                   Không có đơn hoãn thi........................................................" _
                    OrElse gtri = "Họ,tên và chữ ký CB coi thi 1:..................................................................." _
                    OrElse gtri = "Tổng số bài thi............................................................................" _
                    OrElse gtri = "Họ,tên và chữ ký CB coi thi 2:..................................................................." _
                    OrElse gtri = "Tổng số tờ giấy thi........................................................................" _
                    OrElse gtri = "Họ,tên và chữ ký CB coi thi 3:..................................................................." _
                    OrElse gtri = "Số biên bản vi phạm quy chế........................................................" _
                    OrElse gtri = "Họ,tên và chữ ký CB coi thi 4:..................................................................." _
                    OrElse gtri = "Tổng số điểm sửa................................................................." _
                    OrElse gtri = "Ghi chú:-Điểm kiểm tra,điểm thi và điểm đánh giá học phần được làm tròn đến 1 chữ số thập phân" _
                    OrElse gtri = "              -Điểm đánh giá học phần(10)=(8)x(0.3)+(9)x(0.7)" Then
                        rgVBA.HorizontalAlignment = Excel.Constants.xlLeft
                    Else
                        rgVBA.VerticalAlignment = Excel.Constants.xlCenter
                        rgVBA.HorizontalAlignment = Excel.Constants.xlCenter
                    End If
                    ' Bold is decided separately from alignment, so a heading may be both centered
                    ' and bold. Contains is used for the report heading and for "Lớp:", so longer
                    ' texts that include them are bolded too.
                    If gtri = "BAN KHẢO THÍ & QLCL" Or gtri.Contains("BẢNG ĐIỂM ĐÁNH GIÁ") Or gtri.Contains("Lớp:") Or gtri = "Giáo viên giảng dạy......................................................................................." Or
                        gtri = "Họ,tên và chữ ký CB coi thi 1:..................................................................." Or
                        gtri = "Họ,tên và chữ ký CB coi thi 2:..................................................................." Or
                        gtri = "Họ,tên và chữ ký CB coi thi 3:..................................................................." Or
                        gtri = "Họ,tên và chữ ký CB coi thi 4:..................................................................." Or
                        gtri = Tieu_de_chuc_danh1 Or gtri = Tieu_de_chuc_danh2 Then
                        rgVBA.Font.Bold = True
                    End If

                    If gtri = "BAN KHẢO THÍ & QLCL" Then rgVBA.Font.Underline = True

                    rgVBA.Value2 = gtri
                Else
                    rgVBA.Value(, ) = title.Value
                End If
            Next
        End If
    End Sub
#End Region
#Region "Export to Excel From C1FlexGrid"
    ''' <summary>
    ''' Starts a hidden Excel instance, adds a worksheet, writes the titles with Write_title_special
    ''' and copies the grid column by column, keeping merged blocks. The grid's row 0 and column 0
    ''' land on start_row and start_col. Excel is shown at the end and left open.
    ''' </summary>
    Public Sub ExportFromC1flexgridToExcel(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid,
                                           Optional ByVal titles As ArrayList = Nothing,
                                           Optional start_row As Integer = 1, Optional start_col As Integer = 1,
                                           Optional ByVal with_color As Boolean = False,
                                           Optional ByVal font_name As String = "Times New Roman",
                                           Optional ByVal font_size As Integer = 12,
                                           Optional ByVal Tieu_de_chuc_danh1 As String = "",
                                           Optional ByVal Tieu_de_chuc_danh2 As String = "")
        ' The progress form's two maxima are the grid's row and column counts, matching the r and
        ' c passed to Show in the loop.
        Dim frmTienTrinh As New frmTrangThai
        frmTienTrinh.Master_Max = fg.Rows.Count
        frmTienTrinh.Slave_Max = fg.Cols.Count
        ' Declared outside the Try so the Catch can still reach the instance and make it visible.
        Dim xlsApp As Excel.ApplicationClass = Nothing
        Try
            ' assign excel variable
            xlsApp = New Excel.ApplicationClass
            Dim xlsWB As Excel._Workbook
            xlsApp.Visible = False
            Dim rgVBA As Excel.Range

            ' open new workbook instand
            xlsWB = xlsApp.Workbooks.Add(Excel.XlWBATemplate.xlWBATWorksheet)
            ' Worksheets.Add puts the new sheet before the active one, so titles and data go to
            ' this added sheet, not to the one the workbook was created with.
            Dim xlsWS As Excel._Worksheet = xlsWB.Worksheets.Add()
            'Từ đây là nhóm lệnh được viết theo cách OleObject
            Write_title_special(xlsWS, titles, Tieu_de_chuc_danh1, Tieu_de_chuc_danh2)

            'Xác định ma trận word_table để đánh dấu vùng dữ liệu đã được xử lý. Không cho phép xử lý trùng nhau đối với
            'các vùng merge: word_table
            Dim word_table(fg.Rows.Count, fg.Cols.Count) As Boolean
            Dim vung_du_lieu As C1.Win.C1FlexGrid.CellRange

            Dim mang_tam_toa_do_dau As String
            Dim mang_tam_toa_do_cuoi As String

            ' Columns are the outer loop, so the progress form sees each column top to bottom. The
            ' word_table test skips every cell that a merged block written earlier has already
            ' covered.
            For c As Integer = 0 To fg.Cols.Count - 1
                For r As Integer = 0 To fg.Rows.Count - 1
                    If Not word_table(r, c) Then
                        Dim text As String = "" 'Cell text

                        ' Calculate merged range of Cell (r, c) of fgExcel
                        vung_du_lieu = fg.GetMergedRange(r, c)
                        'Tính được mảng tạm chứa toa độ hoặc là 1 ô, hoặc là 1 vùng được nhập liệu trên file Excel.
                        mang_tam_toa_do_dau = Tinh_toado(vung_du_lieu.TopRow + start_row, vung_du_lieu.LeftCol + start_col)
                        ' A merged block becomes one Excel range: grid rows 0–1 of column 2 with
                        ' start_row 5 and start_col 1 give "C5" to "C6". For an unmerged cell both
                        ' corners match.
                        mang_tam_toa_do_cuoi = Tinh_toado(vung_du_lieu.BottomRow + start_row, vung_du_lieu.RightCol + start_col)
                        rgVBA = xlsWS.Range(mang_tam_toa_do_dau, mang_tam_toa_do_cuoi)
                        ' Merging a range of one cell does nothing, so every cell can go through
                        ' the same path.
                        rgVBA.Merge()

                        ' An empty cell is written as an empty string and leaves text as "", which
                        ' the alignment rules below treat as ordinary text.
                        If fg(r, c) Is Nothing Then
                            rgVBA.Value2 = ""
                        Else
                            Dim tam As Object = fg(r, c)
                            Select Case tam.GetType.FullName
                                Case GetType(Int64).FullName
                                    ' Int64 values are narrowed to Int32; Convert.ToInt32 throws
                                    ' OverflowException beyond the Int32 range, and the outer
                                    ' Catch handles it.
                                    tam = Convert.ToInt32(tam)
                                Case GetType(String).FullName
                                    ' A string with exactly one "/", such as "12/2020", gets a
                                    ' leading apostrophe so Excel keeps it as text and does not
                                    ' read it as a date. "1/2/2020" splits into three parts and is
                                    ' left as it is.
                                    Dim phan_tu As String() = CStr(tam).Split("/"c)
                                    If phan_tu.Length = 2 Then tam = "'" + tam
                                    ' The same test for a single "-", run on the value after the
                                    ' slash step; "2019-2020" becomes "'2019-2020".
                                    Dim gach_ngang As String() = CStr(tam).Split("-"c)
                                    If gach_ngang.Length = 2 Then tam = "'" + tam
                                    If OfficeXP = False Then tam = CStr(tam).Replace(vbCrLf, vbLf)
                            End Select
                            ' Both branches write trimmed text in the "@" text format. They differ
                            ' only in text, which is upper-cased outside the Ma_sv column so the
                            ' "HỌ VÀ TÊN" comparisons below ignore case.
                            If fg.Cols(c).Name = "Ma_sv" Then
                                rgVBA.NumberFormat = "@"
                                rgVBA.Value2 = tam.ToString.Trim
                                text = tam.ToString.Trim
                            Else
                                rgVBA.NumberFormat = "@"
                                rgVBA.Value2 = tam.ToString.Trim
                                text = tam.ToString.Trim.ToUpper
                            End If
                        End If

                        rgVBA.WrapText = True
                        ' In the Ho_ten column, data is left-aligned, while the "HỌ VÀ TÊN" header
                        ' and the "(3)" label are centered. In every other column all cells are
                        ' centered.
                        If fg.Cols(c).Name <> "Ho_ten" And text IsNot Nothing AndAlso text <> "HỌ VÀ TÊN" Then
                            rgVBA.HorizontalAlignment = Excel.Constants.xlCenter ' center horizontal
                        ElseIf fg.Cols(c).Name = "Ho_ten" And text IsNot Nothing AndAlso text <> "HỌ VÀ TÊN" And text <> "(3)" Then
                            rgVBA.HorizontalAlignment = Excel.Constants.xlLeft
                        ElseIf fg.Cols(c).Name = "Ho_ten" And text IsNot Nothing AndAlso text = "HỌ VÀ TÊN" Then
                            rgVBA.HorizontalAlignment = Excel.Constants.xlCenter ' center horizontal
                        ElseIf fg.Cols(c).Name = "Ho_ten" And text IsNot Nothing AndAlso text = "(3)" Then
                            rgVBA.HorizontalAlignment = Excel.Constants.xlCenter ' center horizontal
                        End If
                        ' Grid rows 1 and 2 are bolded wherever they fall on the sheet; row 0 is
                        ' not.
                        If r = 1 Or r = 2 Then rgVBA.Font.Bold = True
                        rgVBA.VerticalAlignment = Excel.Constants.xlCenter ' Center vertical
                        ' The width is set again for each cell of the column, so the last one
                        ' written wins; for a merged range it applies to every column the range
                        ' spans.
                        rgVBA.ColumnWidth = CInt(fg.Cols(c).WidthDisplay * wid_rate)
                        ' The height comes from row r, the top row of the block, even when the
                        ' block spans several rows.
                        rgVBA.RowHeight = CInt(fg.Rows(r).HeightDisplay * hei_rate)
                        rgVBA.BorderAround(, Excel.XlBorderWeight.xlThin, Excel.XlColorIndex.xlColorIndexAutomatic)
                        ' is this range colored, then color cell in Excel
                        Dim cs As C1.Win.C1FlexGrid.CellStyle
                        ' Colors come from the displayed style, so they reflect any custom styles
                        ' applied to the cell.
                        If with_color Then
                            cs = fg.GetCellStyleDisplay(r, c)
                            If cs IsNot Nothing Then
                                rgVBA.Font.Color = cs.ForeColor.ToArgb()
                                rgVBA.Interior.Color = cs.BackColor.ToArgb()
                            End If
                        End If

                        ' mark merged range as processed (valued = true)
                        ' in word_table list
                        For mr As Integer = vung_du_lieu.TopRow To vung_du_lieu.BottomRow
                            For mc As Integer = vung_du_lieu.LeftCol To vung_du_lieu.RightCol
                                word_table(mr, mc) = True
                            Next
                        Next
                    End If
                    ' Runs for every (r, c), including cells skipped as part of a merged block, so
                    ' progress advances evenly.
                    If Hien_thi_tien_trinh Then frmTienTrinh.Show(r, c, "Tiến trình thực hiện")
                Next ' next r
            Next ' next c

            'Vẽ một khung bao quanh toàn bộ bảng dữ liệu 
            mang_tam_toa_do_dau = Tinh_toado(start_row, start_col)
            ' The medium border covers every grid row and column, e.g. a 10×4 grid from A1 spans
            ' A1:D10, drawn around the thin per-cell borders.
            mang_tam_toa_do_cuoi = Tinh_toado(start_row + fg.Rows.Count - 1, start_col + fg.Cols.Count - 1)
            rgVBA = xlsWS.Range(mang_tam_toa_do_dau, mang_tam_toa_do_cuoi)
            rgVBA.BorderAround(, Excel.XlBorderWeight.xlMedium, Excel.XlColorIndex.xlColorIndexAutomatic)
            'Hết toàn bộ đoạn viết theo cách OleObject

            rgVBA.Font.Name = font_name
            ' Font name and size are set on the whole table range after the cells are written, so
            ' they replace any per-cell font settings made above.
            rgVBA.Font.Size = font_size

            If Hien_thi_tien_trinh Then frmTienTrinh.Close()
            ' Excel is shown before the page setup, and the margins are still applied while it is
            ' visible; the values are points.
            xlsApp.Visible = True

            xlsWS.PageSetup.TopMargin = 28.0
            xlsWS.PageSetup.BottomMargin = 30.0
            xlsWS.PageSetup.LeftMargin = 35.0
            xlsWS.PageSetup.RightMargin = 35.0
            ' Dropping the references leaves the workbook open in the visible Excel instance for
            ' the user.
            xlsWB = Nothing
            xlsWS = Nothing
            xlsApp = Nothing

        Catch ex As Exception
            ' The progress window is closed on any failure, even when Hien_thi_tien_trinh is
            ' off, Excel is shown with what was written, and the error is rethrown to the caller.
            frmTienTrinh.Close()
            ' When the failure happens before the instance is created, there is nothing to show.
            If xlsApp IsNot Nothing Then xlsApp.Visible = True
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Writes the grid into a worksheet the caller supplies, so no Excel instance is created, shown
    ''' or set up here. Differences from ExportFromC1flexgridToExcel: titles go through Write_title,
    ''' rows are the outer loop, the "@" format is used only for Ma_sv, every cell is centered and
    ''' no rows are bolded.
    ''' </summary>
    Public Sub ExportFromC1flexgridToExcel_WorkSheet(ByVal ws As Excel._Worksheet, ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid,
                                          Optional ByVal titles As ArrayList = Nothing,
                                          Optional start_row As Integer = 1, Optional start_col As Integer = 1,
                                          Optional ByVal with_color As Boolean = False,
                                          Optional ByVal font_name As String = "Times New Roman",
                                          Optional ByVal font_size As Integer = 12)
        Dim frmTienTrinh As New frmTrangThai
        frmTienTrinh.Master_Max = fg.Rows.Count
        frmTienTrinh.Slave_Max = fg.Cols.Count
        Try
            Write_title(ws, titles)

            'Xác định ma trận word_table để đánh dấu vùng dữ liệu đã được xử lý. Không cho phép xử lý trùng nhau đối với
            'các vùng merge: word_table
            Dim word_table(fg.Rows.Count, fg.Cols.Count) As Boolean
            Dim vung_du_lieu As C1.Win.C1FlexGrid.CellRange

            Dim mang_tam_toa_do_dau As String
            Dim mang_tam_toa_do_cuoi As String
            Dim rgVBA As Excel.Range
            ' Row-major here, so merged blocks are found from their top-left cell while reading
            ' across each row.
            For r As Integer = 0 To fg.Rows.Count - 1
                For c As Integer = 0 To fg.Cols.Count - 1
                    If Not word_table(r, c) Then
                        ' Calculate merged range of Cell (r, c) of fgExcel
                        vung_du_lieu = fg.GetMergedRange(r, c)
                        'Tính được mảng tạm chứa toa độ hoặc là 1 ô, hoặc là 1 vùng được nhập liệu trên file Excel.
                        mang_tam_toa_do_dau = Tinh_toado(vung_du_lieu.TopRow + start_row, vung_du_lieu.LeftCol + start_col)
                        mang_tam_toa_do_cuoi = Tinh_toado(vung_du_lieu.BottomRow + start_row, vung_du_lieu.RightCol + start_col)
                        rgVBA = ws.Range(mang_tam_toa_do_dau, mang_tam_toa_do_cuoi)
                        rgVBA.Merge()

                        If fg(r, c) Is Nothing Then
                            rgVBA.Value2 = ""
                        Else
                            Dim tam As Object = fg(r, c)
                            Select Case tam.GetType.FullName
                                Case GetType(Int64).FullName
                                    tam = Convert.ToInt32(tam)
                                Case GetType(String).FullName
                                    Dim phan_tu As String() = CStr(tam).Split("/"c)
                                    If phan_tu.Length = 2 Then tam = "'" + tam
                                    Dim gach_ngang As String() = CStr(tam).Split("-"c)
                                    If gach_ngang.Length = 2 Then tam = "'" + tam
                                    If OfficeXP = False Then tam = CStr(tam).Replace(vbCrLf, vbLf)
                            End Select
                            If fg.Cols(c).Name = "Ma_sv" Then
                                rgVBA.NumberFormat = "@"
                                rgVBA.Value2 = tam.ToString.Trim
                            Else
                                ' Without a NumberFormat, Excel parses this text; slash and hyphen
                                ' strings carry the apostrophe added above.
                                rgVBA.Value2 = tam.ToString.Trim
                            End If
                        End If
                        rgVBA.WrapText = True
                        rgVBA.VerticalAlignment = Excel.Constants.xlCenter ' Center vertical
                        rgVBA.HorizontalAlignment = Excel.Constants.xlCenter ' center horizontal
                        ' Unlike the first C1FlexGrid export, the width is not rounded with CInt,
                        ' so fractional widths such as 17.25 reach Excel.
                        rgVBA.ColumnWidth = fg.Cols(c).WidthDisplay * wid_rate
                        rgVBA.RowHeight = fg.Rows(r).HeightDisplay * hei_rate
                        rgVBA.BorderAround(, Excel.XlBorderWeight.xlThin, Excel.XlColorIndex.xlColorIndexAutomatic)
                        ' is this range colored, then color cell in Excel
                        Dim cs As C1.Win.C1FlexGrid.CellStyle
                        If with_color Then
                            cs = fg.GetCellStyleDisplay(r, c)
                            If cs IsNot Nothing Then
                                rgVBA.Font.Color = cs.ForeColor.ToArgb()
                                rgVBA.Interior.Color = cs.BackColor.ToArgb()
                            End If
                        End If

                        ' mark merged range as processed (valued = true)
                        ' in word_table list
                        For mr As Integer = vung_du_lieu.TopRow To vung_du_lieu.BottomRow
                            For mc As Integer = vung_du_lieu.LeftCol To vung_du_lieu.RightCol
                                word_table(mr, mc) = True
                            Next
                        Next
                    End If
                    If Hien_thi_tien_trinh Then frmTienTrinh.Show(r, c, "Tiến trình thực hiện")
                Next ' next c
            Next ' next r

            'Vẽ một khung bao quanh toàn bộ bảng dữ liệu 
            mang_tam_toa_do_dau = Tinh_toado(start_row, start_col)
            mang_tam_toa_do_cuoi = Tinh_toado(start_row + fg.Rows.Count - 1, start_col + fg.Cols.Count - 1)
            rgVBA = ws.Range(mang_tam_toa_do_dau, mang_tam_toa_do_cuoi)
            rgVBA.BorderAround(, Excel.XlBorderWeight.xlMedium, Excel.XlColorIndex.xlColorIndexAutomatic)
            'Hết toàn bộ đoạn viết theo cách OleObject
            rgVBA.Font.Name = font_name
            rgVBA.Font.Size = font_size

            ' The sheet stays with the caller, and no font, visibility or reference is released
            ' here.
            If Hien_thi_tien_trinh Then frmTienTrinh.Close()
        Catch ex As Exception
            frmTienTrinh.Close()
            Throw ex
        End Try
    End Sub
#End Region
#Region "Export to Excel From DataGridView"
    ''' <summary>
    ''' Exports a DataGridView through late-bound Excel: a header row of column captions at
    ''' start_row, then one row per grid row beneath it. Image and checkbox columns and hidden
    ''' columns are left out, and the columns that remain are packed side by side.
    ''' </summary>
    Public Sub ExportFromDataGridViewToExcel(ByVal grdVieew As DataGridView,
                                             Optional ByVal titles As ArrayList = Nothing,
                                             Optional start_row As Integer = 1, Optional start_col As Integer = 1,
                                             Optional ByVal font_name As String = "Times New Roman",
                                             Optional ByVal font_size As Integer = 12)
        ' CreateObject binds to Excel at run time, so calls on these Object variables are resolved
        ' late.
        Dim xlsApplication As Object = CreateObject("Excel.Application")
        Dim xlsWorkBook As Object = xlsApplication.WorkBooks.Add
        ' Writes go to the first sheet of the new workbook.
        Dim xlsWorkSheet As Object = xlsWorkBook.WorkSheets(1)

        Dim frmTienTrinh As New frmTrangThai
        frmTienTrinh.Master_Max = grdVieew.Rows.Count
        frmTienTrinh.Slave_Max = grdVieew.Columns.Count
        Try
            Dim mang_toa_do_dau, mang_toa_do_cuoi As String
            Dim rngVBA As Excel.Range
            With xlsWorkSheet
                ' The late-bound sheet is cast to _Worksheet so it can be passed to Write_title,
                ' which takes its argument ByRef, and the result is stored back.
                Dim ws As Excel._Worksheet = xlsWorkSheet
                Write_title(ws, titles)
                xlsWorkSheet = ws

                'Xác định ma trận word_table để đánh dấu vùng dữ liệu đã được xử lý. Không cho phép xử lý trùng nhau đối với
                'các vùng merge: word_table
                Dim word_table(grdVieew.Rows.Count, grdVieew.Columns.Count) As Boolean
                ' so_cot_da_ghi counts written columns, so skipped columns leave no gap. Example: a
                ' visible, an image and a visible column with start_col 1 go to sheet columns
                ' 1 and 2.
                Dim so_cot_da_ghi As Integer = 0

                For c As Integer = 0 To grdVieew.Columns.Count - 1
                    'Điều đầu tiên là phải phân loại bỏ những cột mà không được hiển thị
                    If grdVieew.Columns(c).GetType.ToString <> "System.Windows.Forms.DataGridViewImageColumn" And grdVieew.Columns(c).GetType.ToString <> "System.Windows.Forms.DataGridViewCheckBoxColumn" Then
                        If grdVieew.Columns(c).Visible Then
                            ' Calculate merged range of Cell (r, c) 
                            mang_toa_do_dau = Tinh_toado(start_row, so_cot_da_ghi + start_col)
                            mang_toa_do_cuoi = Tinh_toado(start_row, so_cot_da_ghi + start_col)
                            rngVBA = .Range(mang_toa_do_dau, mang_toa_do_cuoi)
                            rngVBA.Value2 = grdVieew.Columns(c).HeaderText
                            rngVBA.WrapText = True
                            rngVBA.HorizontalAlignment = Excel.Constants.xlCenter
                            rngVBA.VerticalAlignment = Excel.Constants.xlCenter
                            rngVBA.ColumnWidth = grdVieew.Columns(c).Width * wid_rate
                            ' The header row gets a fixed height of 25 points.
                            rngVBA.RowHeight = 25
                            rngVBA.BorderAround(, Excel.XlBorderWeight.xlThin, Excel.XlColorIndex.xlColorIndexAutomatic)
                            so_cot_da_ghi = so_cot_da_ghi + 1
                        End If
                    End If
                Next
                ' The counter is reset so the data pass places each column in the same sheet
                ' column as its header.
                so_cot_da_ghi = 0
                ' The data starts one row below the header; start_row is put back after the loop
                ' for the outer border.
                start_row = start_row + 1
                For c As Integer = 0 To grdVieew.Columns.Count - 1
                    'Điều đầu tiên là phải phân loại bỏ những cột mà không được hiển thị
                    If grdVieew.Columns(c).GetType.ToString <> "System.Windows.Forms.DataGridViewImageColumn" And grdVieew.Columns(c).GetType.ToString <> "System.Windows.Forms.DataGridViewCheckBoxColumn" Then
                        If grdVieew.Columns(c).Visible Then
                            For r As Integer = 0 To grdVieew.Rows.Count - 1
                                If Not word_table(r, c) Then
                                    ' Any exception for one cell is caught and dropped, so the
                                    ' rest of that cell's formatting is skipped and the export
                                    ' goes on. An example is a Nothing value in a text column,
                                    ' where ToString throws.
                                    Try
                                        ' Calculate merged range of Cell (r, c) 
                                        mang_toa_do_dau = Tinh_toado(r + start_row, so_cot_da_ghi + start_col)
                                        mang_toa_do_cuoi = Tinh_toado(r + start_row, so_cot_da_ghi + start_col)
                                        rngVBA = .Range(mang_toa_do_dau, mang_toa_do_cuoi)
                                        rngVBA.Merge()
                                        ' A DateTime value is written only when its text is not
                                        ' empty, and the format is applied after the value.
                                        If grdVieew.Columns(c).ValueType IsNot Nothing AndAlso grdVieew.Columns(c).ValueType.Name = "DateTime" Then
                                            If grdVieew.Rows(r).Cells(c).Value.ToString <> "" Then
                                                rngVBA.Value2 = grdVieew.Rows(r).Cells(c).Value
                                                rngVBA.NumberFormat = "dd/MM/yyyy"
                                            End If
                                        ElseIf grdVieew.Columns(c).ValueType IsNot Nothing Then
                                            ' Matching is by column Name or DataPropertyName, so a
                                            ' column bound to a Ma_sv or Ten_lop field keeps its
                                            ' text format even if it is named differently.
                                            If grdVieew.Columns(c).Name = "Ma_sv" Or grdVieew.Columns(c).DataPropertyName = "Ma_sv" Or
                                                grdVieew.Columns(c).Name = "Ma_sv1" Or grdVieew.Columns(c).DataPropertyName = "Ma_sv1" Or
                                                grdVieew.Columns(c).Name = "Ma_sv2" Or grdVieew.Columns(c).DataPropertyName = "Ma_sv2" Or
                                                grdVieew.Columns(c).Name = "Ma_sv3" Or grdVieew.Columns(c).DataPropertyName = "Ma_sv3" Or
                                                grdVieew.Columns(c).Name = "Ten_lop" Or grdVieew.Columns(c).DataPropertyName = "Ten_lop" Or
                                                grdVieew.Columns(c).Name = "Ten_lop1" Or grdVieew.Columns(c).DataPropertyName = "Ten_lop1" Or
                                                grdVieew.Columns(c).Name = "Ten_lop2" Or grdVieew.Columns(c).DataPropertyName = "Ten_lop2" Or
                                            grdVieew.Columns(c).Name = "Ten_lop3" Or grdVieew.Columns(c).DataPropertyName = "Ten_lop3" Then
                                                ' The "@" text format keeps codes in these columns
                                                ' from being read as numbers by Excel.
                                                rngVBA.NumberFormat = "@"
                                                rngVBA.Value2 = grdVieew.Rows(r).Cells(c).Value.ToString.Trim
                                            ElseIf (grdVieew.Columns(c).ValueType IsNot Nothing AndAlso grdVieew.Columns(c).Name = "TBCHT") Or (grdVieew.Columns(c).DataPropertyName = "TBCHT") Or
                                               (grdVieew.Columns(c).Name = "TBCHT1") Or (grdVieew.Columns(c).DataPropertyName = "TBCHT1") Then
                                                rngVBA.NumberFormat = "@"
                                                rngVBA.Value2 = grdVieew.Rows(r).Cells(c).Value.ToString.Trim
                                            ElseIf (grdVieew.Columns(c).ValueType IsNot Nothing AndAlso grdVieew.Columns(c).Name = "HB_HT") Or (grdVieew.Columns(c).DataPropertyName = "HB_HT") Then
                                                rngVBA.NumberFormat = "@"
                                                rngVBA.Value2 = grdVieew.Rows(r).Cells(c).Value.ToString.Trim
                                            ElseIf grdVieew.Columns(c).ValueType IsNot Nothing AndAlso grdVieew.Rows(r).Cells(c).Value IsNot Nothing Then
                                                rngVBA.Value2 = grdVieew.Rows(r).Cells(c).Value.ToString.Trim
                                            End If
                                        End If
                                        rngVBA.WrapText = True
                                        ' The alignment comes from the name of the column's
                                        ' default alignment: "MiddleRight" gives right and
                                        ' "TopCenter" gives center. "NotSet" matches none, so
                                        ' Excel's default stays.
                                        If InStr(grdVieew.Columns(c).DefaultCellStyle.Alignment.ToString, "Center") <> 0 Then
                                            rngVBA.HorizontalAlignment = Excel.Constants.xlCenter
                                        ElseIf InStr(grdVieew.Columns(c).DefaultCellStyle.Alignment.ToString, "Left") <> 0 Then
                                            rngVBA.HorizontalAlignment = Excel.Constants.xlLeft
                                        ElseIf InStr(grdVieew.Columns(c).DefaultCellStyle.Alignment.ToString, "Right") <> 0 Then
                                            rngVBA.HorizontalAlignment = Excel.Constants.xlRight
                                        End If
                                        rngVBA.VerticalAlignment = Excel.Constants.xlCenter
                                        rngVBA.ColumnWidth = grdVieew.Columns(c).Width * wid_rate
                                        ' The row height fits the wrapped text rather than the
                                        ' grid row height.
                                        rngVBA.Rows.AutoFit()
                                        rngVBA.BorderAround(, Excel.XlBorderWeight.xlThin, Excel.XlColorIndex.xlColorIndexAutomatic)
                                    Catch ex As Exception
                                    End Try
                                End If
                                ' Called only for columns that are exported, with c as the grid
                                ' column index, not the sheet column.
                                If Hien_thi_tien_trinh Then frmTienTrinh.Show(r, c, "Tiến trình thực hiện")
                            Next
                            so_cot_da_ghi = so_cot_da_ghi + 1
                        End If
                    End If
                Next
                ' Brings start_row back to the header line so the outer border includes the
                ' header.
                start_row = start_row - 1
                'Hết toàn bộ đoạn viết theo cách OleObject
                'Vẽ một khung bao quanh toàn bộ bảng dữ liệu 
                mang_toa_do_dau = Tinh_toado(start_row, start_col)
                ' The border spans the header row, Rows.Count data rows and the columns written.
                mang_toa_do_cuoi = Tinh_toado(start_row + grdVieew.Rows.Count, start_col + so_cot_da_ghi - 1)
                rngVBA = .Range(mang_toa_do_dau, mang_toa_do_cuoi)
                rngVBA.BorderAround(, Excel.XlBorderWeight.xlMedium, Excel.XlColorIndex.xlColorIndexAutomatic)
                ' Font name and size are applied once, to the whole bordered table range.
                rngVBA.Font.Name = font_name
                rngVBA.Font.Size = font_size
            End With
            If Hien_thi_tien_trinh Then frmTienTrinh.Close()
            ' The instance stays open for the user; clearing the variables only drops the
            ' references held here.
            xlsApplication.Visible = True
            xlsWorkSheet = Nothing
            xlsWorkBook = Nothing
            xlsApplication = Nothing

        Catch ex As Exception
            frmTienTrinh.Close()
            ' Excel is not left running hidden: it is shown with what was written.
            xlsApplication.Visible = True
            Throw ex
        End Try
    End Sub
#End Region
End Class
