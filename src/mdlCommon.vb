' Collects shared helpers for the WinForms screens: session-wide values, styling and clearing of
' grids, group boxes and combo boxes, Enter and Delete key handling, digit-only key filtering,
' date reformatting, file copying and reading, ODBC queries and a message box with its own button
' captions. The combo fillers all unbind the list before clearing its items, and the plain fillers
' end with nothing selected, while the year and term fillers bind lists of cboData and choose a
' default from today's month. Amounts become words through ChuyenChu, which splits the digits into
' three-digit groups with SoNhom and TachNhom, spells the leading group with BaChuMot and each
' lower group with BaChuHai after XetSo classifies its digit pattern, and inserts the thousand,
' million and billion words from NT. MC and MC2 supply the digit words that every spelling step
' joins together.
Imports System.Data.Odbc
Imports DevExpress.Utils.Menu
Imports C1.Win.C1FlexGrid
Imports System.IO
Public Module mdlCommon
#Region "Constant varible"
    'gID_phong_ban_list = "0"' list phong ban dung de tim kiem nhan vien
    Public gID_phong_ban_list As String = "0"
	Public Const gUserName As String = "YOUR_DB_USER"
    Public Const gPassWord As String = "YOUR_DB_PASSWORD"
    Public gFunctionID As Integer = 0
    Public Const gID_ph As Byte = 4
    Public gID_he As Integer
    Public gID_khoa As Integer
    Public gKhoa_hoc As Integer
    Public gID_chuyen_nganh As Integer
    Public gID_lop As Integer = 0
    Public gHoc_ky As Integer
    Public gNam_hoc As String = ""
    ''' <summary>
    ''' Alpha 100 of 255 makes both colours partly see-through, so whatever is painted beneath them
    ''' shows through.
    ''' </summary>
    Public gBgColor1 As Color = Color.FromArgb(100, 0, 102, 204)
    Public gBgColor2 As Color = Color.FromArgb(100, 153, 204, 255)
    ''' <summary>
    ''' Empty until assigned elsewhere; LoadODBCData takes its connection as a parameter and does
    ''' not read this value.
    ''' </summary>
    Public gsConnString As String = ""
    Public gFunctionName As String
    Public gStrSQL As String = ""
    Public gMsgErr As String = ""
    Public gXoaFile As Boolean = True
#End Region
    ''' <summary>
    ''' Applies one look to a grid: fixed fonts and colours, single borders, editing as soon as a
    ''' cell gets focus, and one selectable row at a time. With AutoGenerateColumns off, binding a
    ''' data source adds no columns, so the caller must add the grid's columns itself.
    ''' </summary>
    Public Sub SetUpDataGridView(ByVal myDataGridView As DataGridView)
        With myDataGridView
            .AutoGenerateColumns = False
            .ColumnHeadersDefaultCellStyle.BackColor = Color.PowderBlue
            .RowHeadersDefaultCellStyle.BackColor = Color.PowderBlue
            .ColumnHeadersDefaultCellStyle.ForeColor = Color.Brown
            .ColumnHeadersDefaultCellStyle.Font = New Font("Times New Roman", 11, FontStyle.Regular)
            ' EditOnEnter puts a cell into edit mode as soon as it gets focus, so typing edits it
            ' without a click or F2.
            .EditMode = DataGridViewEditMode.EditOnEnter
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .Font = New Font("Times New Roman", 11, FontStyle.Regular)
            .GridColor = Color.SandyBrown
            ' RowHeaderSelect with MultiSelect off allows one row, picked by its header, or one
            ' cell at a time.
            .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            .MultiSelect = False
        End With
    End Sub
    ''' <summary>
    ''' Shows or moves the error icon of ErrPro beside Obj; an empty strMessage, the default,
    ''' removes the icon, so calling with only two arguments clears a previous error. BlinkStyle
    ''' belongs to the provider, so setting it here affects every control that ErrPro serves.
    ''' </summary>
    Public Sub SetErrPro(ByVal Obj As Object, ByVal ErrPro As ErrorProvider, Optional ByVal strMessage As String = "", Optional ByVal Align As ErrorIconAlignment = ErrorIconAlignment.MiddleLeft)
        ' Đặt vị trí hiển thị Icon
        ErrPro.SetIconAlignment(Obj, Align)
        ErrPro.BlinkStyle = ErrorBlinkStyle.NeverBlink
        ' Sét thông báo
        ErrPro.SetError(Obj, strMessage)
    End Sub
	 ''' <summary>
	 ''' Resets the entry controls that sit directly in GroupBox1: text blanked, check and radio
	 ''' boxes unticked, combo selection removed, date pickers unticked. Matching is by exact
	 ''' runtime type name, so derived control types and controls nested in inner panels or boxes
	 ''' are left untouched.
	 ''' </summary>
	 Public Sub Clear_value_control(ByVal GroupBox1 As GroupBox)
        Dim i As Integer
        For i = 0 To GroupBox1.Controls.Count - 1
            If GroupBox1.Controls(i).GetType.Name.ToString = "TextBox" Then
                CType(GroupBox1.Controls(i), TextBox).Text = ""
            End If
            If GroupBox1.Controls(i).GetType.Name.ToString = "CheckBox" Then
                CType(GroupBox1.Controls(i), CheckBox).Checked = False
            End If
            If GroupBox1.Controls(i).GetType.Name.ToString = "ComboBox" Then
                CType(GroupBox1.Controls(i), ComboBox).SelectedIndex = -1
            End If
            If GroupBox1.Controls(i).GetType.Name.ToString = "RadioButton" Then
                CType(GroupBox1.Controls(i), RadioButton).Checked = False
            End If
            If GroupBox1.Controls(i).GetType.Name.ToString = "DateTimePicker" Then
                ' Checked on a DateTimePicker only matters when its check box is shown; the date
                ' value itself is not reset.
                CType(GroupBox1.Controls(i), DateTimePicker).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Enables or disables the same five control types as Clear_value_control, with the same exact
    ''' type-name matching and the same limit to direct children of GroupBox1, so labels and buttons
    ''' keep their state.
    ''' </summary>
    Public Sub Enable_control(ByVal GroupBox1 As GroupBox, ByVal value As Boolean)
        Dim i As Integer
        For i = 0 To GroupBox1.Controls.Count - 1
            If GroupBox1.Controls(i).GetType.Name.ToString = "TextBox" Then
                CType(GroupBox1.Controls(i), TextBox).Enabled = value
            End If
            If GroupBox1.Controls(i).GetType.Name.ToString = "CheckBox" Then
                CType(GroupBox1.Controls(i), CheckBox).Enabled = value
            End If
            If GroupBox1.Controls(i).GetType.Name.ToString = "ComboBox" Then
                CType(GroupBox1.Controls(i), ComboBox).Enabled = value
            End If
            If GroupBox1.Controls(i).GetType.Name.ToString = "RadioButton" Then
                CType(GroupBox1.Controls(i), RadioButton).Enabled = value
            End If
            If GroupBox1.Controls(i).GetType.Name.ToString = "DateTimePicker" Then
                CType(GroupBox1.Controls(i), DateTimePicker).Enabled = value
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes strFileName when it names an existing file; a blank name or a missing file does
    ''' nothing. The name must not be Nothing, since Trim is called on it first.
    ''' </summary>
    Public Sub DeleteFile(ByVal strFileName As String)
        If strFileName.Trim.Length > 0 Then
            Dim fi As New FileInfo(strFileName)
            If fi.Exists Then fi.Delete()
        End If
    End Sub

    ''' <summary>
    ''' Copies path_old to path_new in chunks of up to 1 MB and returns 1, or returns 0 when either
    ''' file cannot be opened; the source file is left in place. FileMode.Create replaces any
    ''' existing target, and an error during reading or writing reaches the caller after both
    ''' streams are closed.
    ''' </summary>
    Public Function Rename_file(ByVal path_old As String, ByVal path_new As String) As Integer
        Dim Buffer0 As Integer = 1024 * 1024
        ' VB array bounds are upper indexes, so this buffer holds Buffer0 + 1 bytes, one more than
        ' each Read asks for.
        Dim byteout(Buffer0) As Byte
        ' Declared As Object, the streams are late bound, so Read, Write and Close are resolved at
        ' run time.
        Dim fsin As Object
        Dim fsout As Object
        Dim valBuffer As Integer
        Try

            fsin = New FileStream(path_old, FileMode.Open)
        Catch ex As Exception
            Return 0
        End Try
        Try
            fsout = New FileStream(path_new, FileMode.Create)
        Catch ex As Exception
            ' The source is already open here and has to be closed before giving up on the target.
            fsin.Close()
            Return 0
        End Try

        Try
            valBuffer = 0
            ' Read returns the count actually read, which can be smaller than Buffer0; only that
            ' count is written, and a count of 0 marks the end of the file and stops the loop.
            valBuffer = fsin.Read(byteout, 0, Buffer0)
            Do While valBuffer <> 0
                fsout.Write(byteout, 0, valBuffer)
                valBuffer = fsin.Read(byteout, 0, Buffer0)
            Loop
        Finally
            ' A failed read or write still releases both files.
            fsin.Close()
            fsout.Close()
        End Try
        Return 1
    End Function
     ''' <summary>
     ''' Opens path and reads its first bytes, up to 1 MB, into buff from index 0, returning 1 once
     ''' the file opened and 0 if it could not be opened. buff must already hold at least 1,048,576
     ''' elements, because Read checks that offset plus count fits in the array and throws
     ''' otherwise; a longer file is read only up to that size.
     ''' </summary>
     Public Function Red_file_byte(ByVal path As String, ByRef buff() As Byte) As Integer
        Dim Buffer0 As Integer = 1024 * 1024
        Dim fs As Object
        Dim n As Integer
        Try

            fs = New FileStream(path, FileMode.Open)
        Catch ex As Exception
            Return 0
        End Try

        n = 0
        n = fs.Read(buff, 0, Buffer0)

        fs.Close()
        Return 1
    End Function
#Region "Fill Data To Combo"

    ''' <summary>
    ''' Binds dt to the combo: the first column supplies the value and the second, if present, the
    ''' displayed text, so a one-column table shows and returns the same field. A table with no
    ''' columns throws, and every error is rethrown to the caller.
    ''' </summary>
    Public Sub FillCombo(ByVal ComboboxName As ComboBox, ByVal dt As DataTable)
        Try
            'Clear dữ liệu
            ComboboxName.DataSource = Nothing
            ComboboxName.Items.Clear()
            If dt.Columns.Count > 1 Then
                ComboboxName.ValueMember = dt.Columns(0).ColumnName.ToString
                ComboboxName.DisplayMember = dt.Columns(1).ColumnName.ToString
            Else
                ComboboxName.ValueMember = dt.Columns(0).ColumnName.ToString
                ComboboxName.DisplayMember = dt.Columns(0).ColumnName.ToString
            End If
            ComboboxName.DataSource = dt 'Gán nguồn dữ liệu cho combobox
            ' Binding selects the first row; setting -1 afterwards leaves the combo empty until
            ' the user or caller picks an item.
            ComboboxName.SelectedIndex = -1
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same as the DataTable overload but binds the view, so the view's filter and sort decide
    ''' which rows are listed while the column choice still comes from the underlying table.
    ''' </summary>
    Public Sub FillCombo(ByVal ComboboxName As ComboBox, ByVal dv As DataView)
        Try
            'Clear dữ liệu
            ComboboxName.DataSource = Nothing
            ComboboxName.Items.Clear()
            If dv.Table.Columns.Count > 1 Then
                ComboboxName.ValueMember = dv.Table.Columns(0).ColumnName.ToString
                ComboboxName.DisplayMember = dv.Table.Columns(1).ColumnName.ToString
            Else
                ComboboxName.ValueMember = dv.Table.Columns(0).ColumnName.ToString
                ComboboxName.DisplayMember = dv.Table.Columns(0).ColumnName.ToString
            End If

            ComboboxName.DataSource = dv 'Gán nguồn dữ liệu cho combobox
            ComboboxName.SelectedIndex = -1
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Binds any list source with caller-named value and display fields; the names must match
    ''' columns or properties of dt, and the order stays unbind, clear, set members, bind, deselect.
    ''' </summary>
    Public Sub FillCombo(ByVal ComboboxName As ComboBox, ByVal dt As Object, ByVal ValueMemberField As String, ByVal DisplayMemberField As String)
        Try
            'Clear dữ liệu
            ComboboxName.DataSource = Nothing
            ComboboxName.Items.Clear()
            ComboboxName.ValueMember = ValueMemberField
            ComboboxName.DisplayMember = DisplayMemberField
            ComboboxName.DataSource = dt 'Gán nguồn dữ liệu cho combobox
            ComboboxName.SelectedIndex = -1
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' DataView form of the named-field overload; the view's row filter and sort apply to the
    ''' listed items.
    ''' </summary>
    Public Sub FillCombo(ByVal ComboboxName As ComboBox, ByVal dv As DataView, ByVal ValueMemberField As String, ByVal DisplayMemberField As String)
        Try
            'Clear dữ liệu
            ComboboxName.DataSource = Nothing
            ComboboxName.Items.Clear()
            ComboboxName.ValueMember = ValueMemberField
            ComboboxName.DisplayMember = DisplayMemberField
            ComboboxName.DataSource = dv 'Gán nguồn dữ liệu cho combobox
            ComboboxName.SelectedIndex = -1
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Handle TAB & ENTER key"
    ''' <summary>
    ''' Walks the controls of Obj and, for the focused text box, combo, check box, radio button or
    ''' date picker, sends a Tab keystroke so focus moves on as if Tab were pressed. Multiline text
    ''' boxes are skipped so the key can still break lines there. Panels and group boxes are
    ''' searched recursively, and of a tab control only its selected page; Obj must expose a
    ''' Controls collection, as it is late bound.
    ''' </summary>
    Public Sub HandleNextTAB(ByVal Obj As Object)
        Dim C As Object
        Try
            For Each C In Obj.Controls
                'Nếu là TextBox
                If TypeOf (C) Is TextBox And C.Focused Then
                    'Nếu không phải là Textbox chứ nhiều dòng
                    If Not (C.Multiline) Then
                        SendKeys.Send("{TAB}")
                    End If
                ElseIf TypeOf (C) Is ComboBox And C.Focused Then
                    SendKeys.Send("{TAB}")
                ElseIf TypeOf (C) Is CheckBox And C.Focused Then
                    SendKeys.Send("{TAB}")
                ElseIf TypeOf (C) Is RadioButton And C.Focused Then
                    SendKeys.Send("{TAB}")
                ElseIf TypeOf (C) Is DateTimePicker And C.Focused Then
                    SendKeys.Send("{TAB}")
                ElseIf TypeOf (C) Is Panel Then
                    HandleNextTAB(C)
                ElseIf TypeOf (C) Is TabControl Then
                    HandleNextTAB(C.TabPages(C.SelectedIndex))
                ElseIf TypeOf C Is GroupBox Then
                    HandleNextTAB(C)
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Clears the focused combo when its style is DropDownList, where the user cannot erase the
    ''' text by typing; other combo styles are left alone. The search descends into panels, group
    ''' boxes and the selected tab page the same way as HandleNextTAB.
    ''' </summary>
    Public Sub HandleCombo_Delkey(ByVal Obj As Object)
        Dim C As Object
        Try
            For Each C In Obj.Controls
                If TypeOf (C) Is ComboBox And C.Focused Then
                    'Nếu chỉ có thuộc tính đọc (DropDwonList) thì chuyển sang giá trị
                    '"Null" bằng cách chuyển chỉ số "Index" về "-1"
                    If C.DropDownStyle = ComboBoxStyle.DropDownList Then
                        C.SelectedIndex = -1
                        C.SelectedIndex = -1
                    End If
                ElseIf TypeOf (C) Is Panel Then
                    Call HandleCombo_Delkey(C)
                ElseIf TypeOf (C) Is TabControl Then
                    Call HandleCombo_Delkey(C.TabPages(C.SelectedIndex))
                ElseIf TypeOf (C) Is Groupbox Then
                    Call HandleCombo_Delkey(C)
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Validate Number/Custom Number key"
    'Kiem tra cac phim bao so hoac cac ky tu cho phep
    'Gia tri tra ve là TRUE neu gia tri nhap tu ban phin 'eKeyChar' khong phai la so
    Public Function HandleNumberKey(ByVal eKeyChar As Char, Optional ByVal Str As String = "") As Boolean
        ' True means the key should be rejected, which fits assigning KeyPressEventArgs.Handled.
        ' Backspace is always accepted, digits 0 to 9 (codes 48 to 57) are accepted, and so is any
        ' character listed in Str. For example '7' gives False, 'a' gives True, and '.' gives
        ' False only when Str contains it, as with Str = ".,".
        Try
            HandleNumberKey = False
            '8: Backspace key
            If Asc(eKeyChar) = Keys.Back Then
                HandleNumberKey = False
                Exit Function
            End If

            ' Without Str only digits pass; with Str its characters are checked first and digits
            ' still pass after that.
            If Str = "" Then
                If Asc(eKeyChar) < 48 Or Asc(eKeyChar) > 57 Then
                    HandleNumberKey = True
                End If
            Else
                If InStr(Str, eKeyChar) > 0 Then
                    HandleNumberKey = False
                    Exit Function
                Else
                    If Asc(eKeyChar) < 48 Or Asc(eKeyChar) > 57 Then
                        HandleNumberKey = True
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Check / Format date"

    ''' <summary>
    ''' Accepts a year alone, a month/year pair or a full date, filling the missing day and month
    ''' with 01, and returns a two-digit day, two-digit month and year string, or DBNull when
    ''' parsing fails. For example "2024" becomes "01/01/2024" before CDate reads it. CDate and
    ''' IsDate both follow the current culture, so the result is kept only when it also parses as a
    ''' date under that culture; otherwise DBNull is returned.
    ''' </summary>
    Public Function ConvertDate(ByVal sDate) As Object
        Try
            Dim mMonth As String
            Dim mDay As String
            Dim mYear As String
            Dim arrSplit() As String
            arrSplit = Split(sDate.ToString, "/")
            If arrSplit.Length = 1 Then
                sDate = "01/01/" & sDate.ToString
            ElseIf arrSplit.Length = 2 Then
                sDate = "01/" & sDate.ToString
            End If
            ' FormatNumber with no decimals yields the plain number, and Right("0" & x, 2) then
            ' pads it to two digits, so 3 becomes "03".
            mMonth = FormatNumber(CDate(sDate).Month, 0, TriState.True, TriState.UseDefault, TriState.UseDefault)
            mDay = FormatNumber(CDate(sDate).Day, 0, TriState.True, TriState.UseDefault, TriState.UseDefault)
            mYear = CDate(sDate).Year
            Dim dHanh_chinh_ngay = Right("0" & mDay, 2) + "/" & Right("0" & mMonth, 2) & "/" & mYear
            If IsDate(dHanh_chinh_ngay) Then
                Return dHanh_chinh_ngay
            Else
                Return DBNull.Value
            End If

        Catch ex As Exception
            Return DBNull.Value
        End Try

    End Function
    ''' <summary>
    ''' Handles input the same way as ConvertDate but returns month first, then day and year, so 5
    ''' March 2024 becomes "03/05/2024". It does not reparse the result, so DBNull comes back only
    ''' when the input itself fails to convert.
    ''' </summary>
    Public Function FomartDate(ByVal sDate) As Object
        Try
            Dim mMonth As String
            Dim mDay As String
            Dim mYear As String
            Dim arrSplit() As String
            arrSplit = Split(sDate.ToString, "/")
            If arrSplit.Length = 1 Then
                sDate = "01/01/" & sDate.ToString
            ElseIf arrSplit.Length = 2 Then
                sDate = "01/" & sDate.ToString
            End If
            mMonth = FormatNumber(CDate(sDate).Month, 0, TriState.True, TriState.UseDefault, TriState.UseDefault)
            mDay = FormatNumber(CDate(sDate).Day, 0, TriState.True, TriState.UseDefault, TriState.UseDefault)
            mYear = CDate(sDate).Year
            Dim dHanh_chinh_ngay = Right("0" & mMonth, 2) + "/" & Right("0" & mDay, 2) & "/" & mYear
            Return dHanh_chinh_ngay
        Catch ex As Exception
            Return DBNull.Value
        End Try

    End Function

#End Region

#Region "Fill data to Combo"
    ''' <summary>
    ''' Fills the combo with terms 1 and 2, shown as "01" and "02", as cboData items bound through
    ''' their GetText and GetValue properties. From September through January term 1 is preselected,
    ''' otherwise term 2; in March, for example, the combo opens on "02".
    ''' </summary>
    Public Sub Add_Hocky(ByVal ComboBoxName As ComboBox)
        Dim k As Integer
        Dim tblData As New ArrayList
        Try
            'Clear du lieu
            ComboBoxName.DataSource = Nothing
            ComboBoxName.Items.Clear()
            For k = 1 To 2
                tblData.Add(New cboData(k, "0" & k))
            Next
            With ComboBoxName
                .DataSource = tblData 'Gan nguon du lieu cho comboBox
                .DisplayMember = "GetText"
                .ValueMember = "GetValue"
                If Today.Month >= 9 Or Today.Month <= 1 Then
                    .SelectedValue = 1
                Else
                    .SelectedValue = 2
                End If
            End With
        Catch ex As System.Exception
            Throw ex 'Lỗi
        End Try
    End Sub
    ''' <summary>
    ''' Lists 1 to 12 as both value and text; SelectedValue 0 matches none of these values.
    ''' </summary>
    Public Sub Add_Hocky10(ByVal ComboBoxName As ComboBox)
        Dim k As Byte
        Dim tblData As New ArrayList
        Try
            'Clear du lieu
            ComboBoxName.DataSource = Nothing
            ComboBoxName.Items.Clear()
            For k = 1 To 12
                tblData.Add(New cboData(k, k))
            Next
            With ComboBoxName
                .DataSource = tblData 'Gan nguon du lieu cho comboBox
                .DisplayMember = "GetText"
                .ValueMember = "GetValue"
                .SelectedValue = 0
            End With
        Catch ex As System.Exception
            Throw ex 'Lỗi
        End Try
    End Sub

    ''' <summary>
    ''' Lists school years from ten years before the current year to five years after, 16 items,
    ''' shown as "2020-2021" with the starting year as value. Before September the previous year is
    ''' selected: in May 2025 that is 2024, shown as "2024-2025". Unlike the other fillers, the
    ''' items are cleared only when a data source was bound.
    ''' </summary>
    Public Sub Add_Namhoc(ByVal ComboBoxName As ComboBox)
        Dim i As Integer
        Dim k As Integer = Today.Year ' Năm lớn nhất
        Dim tblData As New ArrayList
        Try
            'Clear du lieu
            If Not ComboBoxName.DataSource Is Nothing Then
                ComboBoxName.DataSource = Nothing
                ComboBoxName.Items.Clear()
            End If
            For i = k - 10 To k + 5
                tblData.Add(New cboData(i, i & "-" & i + 1))
            Next
            With ComboBoxName
                .DataSource = tblData 'Gan nguon du lieu cho comboBox
                .DisplayMember = "GetText"
                .ValueMember = "GetValue"
                If Today.Month >= 9 Then
                    .SelectedValue = k
                Else
                    .SelectedValue = k - 1
                End If
            End With
        Catch ex As System.Exception
            Throw ex 'Lỗi
        End Try
    End Sub
    ''' <summary>
    ''' Same range and default as Add_Namhoc, but each item shows just the year.
    ''' </summary>
    Public Sub Add_Nam(ByVal ComboBoxName As ComboBox)
        Dim i As Integer
        Dim k As Integer = Today.Year ' Năm lớn nhất
        Dim tblData As New ArrayList
        Try
            'Clear du lieu
            ComboBoxName.DataSource = Nothing
            ComboBoxName.Items.Clear()
            For i = k - 10 To k + 5
                tblData.Add(New cboData(i, i.ToString))
            Next
            With ComboBoxName
                .DataSource = tblData 'Gan nguon du lieu cho comboBox
                .DisplayMember = "GetText"
                .ValueMember = "GetValue"
                If Today.Month >= 9 Then
                    .SelectedValue = k
                Else
                    .SelectedValue = k - 1
                End If
            End With
        Catch ex As System.Exception
            Throw ex 'Lỗi
        End Try
    End Sub
    ''' <summary>
    ''' Like Add_Nam but reaches ten years ahead, 21 items in all, with the same September rule for
    ''' the default.
    ''' </summary>
    Public Sub Add_Nam_NienKhoa(ByVal ComboBoxName As ComboBox)
        Dim i As Integer
        Dim k As Integer = Today.Year ' Năm lớn nhất
        Dim tblData As New ArrayList
        Try
            'Clear du lieu
            ComboBoxName.DataSource = Nothing
            ComboBoxName.Items.Clear()
            For i = k - 10 To k + 10
                tblData.Add(New cboData(i, i.ToString))
            Next
            With ComboBoxName
                .DataSource = tblData 'Gan nguon du lieu cho comboBox
                .DisplayMember = "GetText"
                .ValueMember = "GetValue"
                If Today.Month >= 9 Then
                    .SelectedValue = k
                Else
                    .SelectedValue = k - 1
                End If
            End With
        Catch ex As System.Exception
            Throw ex 'Lỗi
        End Try
    End Sub

#End Region

#Region "Load DataSet"

    ''' <summary>
    ''' Runs strSQL on Cnn and returns a DataSet whose first table holds the result. The adapter
    ''' opens a closed connection for the query and closes it again, so Cnn may be passed closed. On
    ''' failure the error is shown in a message box titled with the SQL text and Nothing is
    ''' returned, so callers must check for Nothing.
    ''' </summary>
    Public Function LoadODBCData(ByVal strSQL As String, ByVal Cnn As OdbcConnection) As DataSet
        Dim Ds As DataSet
        Dim odbd As OdbcDataAdapter

        Try
            odbd = New OdbcDataAdapter(strSQL, Cnn)
            Ds = New DataSet
            odbd.Fill(Ds)
        Catch ex As Exception
            MsgBox(ex.Message, , strSQL)
            Return Nothing
        End Try
        Return Ds
    End Function

#End Region

#Region "Check Is Empty String"

    ''' <summary>
    ''' Returns True for empty or whitespace-only text. Str must not be Nothing, because Trim is
    ''' called on it.
    ''' </summary>
    Public Function IsEmptyStr(ByVal Str As String) As Boolean
        If IsDBNull(Str) Then
            IsEmptyStr = True
        ElseIf Str.Trim = "" Then
            IsEmptyStr = True
        Else
            IsEmptyStr = False
        End If
    End Function

#End Region

    ''' <summary>
    ''' A value and display-text pair bound into combo lists; the Add_ fillers name GetText and
    ''' GetValue as strings, so renaming either property breaks those bindings without a compile
    ''' error.
    ''' </summary>
    Public Structure cboData
        Private Display_member As Object
        Private Value_member As Object

        Public Sub New(ByVal vValue As Object, ByVal vText As Object)
            Value_member = vValue
            Display_member = vText
        End Sub
        Public ReadOnly Property GetValue() As Object
            Get
                Return Value_member
            End Get
        End Property
        Public ReadOnly Property GetText() As Object
            Get
                Return Display_member
            End Get
        End Property
    End Structure

#Region "Chuyen thanh chu"
    ''' <summary>
    ''' Returns the word for one digit, using Tien converted to an array index, so "7" gives "bảy ".
    ''' Each word ends with a space, so callers join words without adding separators. Tien must be a
    ''' single digit 0 to 9.
    ''' </summary>
    Public Function MC(ByVal Tien As String) As String
        Dim M() As String
        ReDim M(10)
        M(0) = "không "
        M(1) = "một "
        M(2) = "hai "
        M(3) = "ba "
        M(4) = "bốn "
        M(5) = "năm "
        M(6) = "sáu "
        M(7) = "bảy "
        M(8) = "tám "
        M(9) = "chín "
        MC = M(Tien)
    End Function
    ''' <summary>
    ''' Digit words for a units digit that follows a tens word: 1 and 5 take the forms "mốt " and
    ''' "lăm ", so 21 reads "hai mươi mốt " and 25 "hai mươi lăm ". The other digits match MC.
    ''' </summary>
    Public Function MC2(ByVal Tien As String) As String
        Dim M() As String
        ReDim M(10)
        M(0) = "không "
        M(1) = "mốt "
        M(2) = "hai "
        M(3) = "ba "
        M(4) = "bốn "
        M(5) = "lăm "
        M(6) = "sáu "
        M(7) = "bảy "
        M(8) = "tám "
        M(9) = "chín "
        MC2 = M(Tien)
    End Function

    ''' <summary>
    ''' Counts the three-digit groups in Tien by dividing its length by 3 and adding one for a
    ''' partial group. For "1234567", length 7 gives 7 \ 3 = 2 plus 1 for the remainder, so 3
    ''' groups.
    ''' </summary>
    Public Function SoNhom(ByVal Tien As String) As Byte
        Dim dw As Byte
        dw = Len(Tien.ToString) Mod 3
        If dw = 0 Then
            dw = 0
        Else
            dw = 1
        End If
        SoNhom = Len(Tien.ToString) \ 3 + dw
    End Function
    ''' <summary>
    ''' Returns group i of Tien counted from the right, group 1 being the last three digits; the top
    ''' group holds the 1 to 3 leftover digits. For "1234567", group 3 is "1", group 2 starts at
    ''' position 7 - 6 + 1 = 2 giving "234", and group 1 is "567".
    ''' </summary>
    Public Function TachNhom(ByVal Tien As String, ByVal i As Byte) As String
        If SoNhom(Tien) = i Then
            If Len(Tien.ToString) Mod 3 = 0 Then
                TachNhom = Microsoft.VisualBasic.Left(Tien.ToString, 3)
            Else
                TachNhom = Microsoft.VisualBasic.Left(Tien.ToString, Len(Tien.ToString) Mod 3)
            End If
        Else
            TachNhom = Mid(Tien.ToString, Len(Tien.ToString) - i * 3 + 1, 3)
        End If
    End Function
    ''' <summary>
    ''' Classifies a three-digit group by its hundreds digit T, tens digit C and units digit D into
    ''' the pattern code that BaChuHai spells. A group matching no pattern, such as "000", stays 0.
    ''' Characters convert to Byte implicitly, so Tien must consist of digits; for "305", T = 3, C =
    ''' 0 and D = 5 give code 9.
    ''' </summary>
    Public Function XetSo(ByVal Tien As String) As Byte
        Dim T, C, D As Byte
        T = Microsoft.VisualBasic.Left(Tien.ToString, 1)
        C = Microsoft.VisualBasic.Mid(Tien.ToString, 2, 1)
        D = Microsoft.VisualBasic.Right(Tien.ToString, 1)
        If Tien = 0 Then
            XetSo = 0
        End If
        ' Codes: 1 is 00D, 2 is 01D, 3 is 010, 4 is T10, 5 is T1D, 6 is TC0, 7 is TCD, 8 is T00, 9
        ' is T0D, 10 is 0C0 and 11 is 0CD, where T and D stand for non-zero digits and C for a
        ' tens digit above 1.
        If T = 0 And C = 0 And D > 0 Then
            XetSo = 1
        End If
        If T = 0 And C = 1 And D > 0 Then
            XetSo = 2
        End If
        If T = 0 And C = 1 And D = 0 Then
            XetSo = 3
        End If
        If T > 0 And C = 1 And D = 0 Then
            XetSo = 4
        End If
        If T > 0 And C = 1 And D > 0 Then
            XetSo = 5
        End If
        If T > 0 And C > 1 And D = 0 Then
            XetSo = 6
        End If
        If T > 0 And C > 1 And D > 0 Then
            XetSo = 7
        End If
        If T > 0 And C = 0 And D = 0 Then
            XetSo = 8
        End If
        If T > 0 And C = 0 And D > 0 Then
            XetSo = 9
        End If
        If T = 0 And C > 1 And D = 0 Then
            XetSo = 10
        End If
        If T = 0 And C > 1 And D > 0 Then
            XetSo = 11
        End If
    End Function
    ''' <summary>
    ''' Gives only the codes 4 to 9 of XetSo, the patterns with a non-zero hundreds digit, and 0
    ''' otherwise; BaChuMot uses it for a three-digit leading group, which never starts with 0.
    ''' </summary>
    Public Function XetSoMot(ByVal Tien As String) As Byte
        Dim T, C, D As Byte
        T = Microsoft.VisualBasic.Left(Tien.ToString, 1)
        C = Microsoft.VisualBasic.Mid(Tien.ToString, 2, 1)
        D = Microsoft.VisualBasic.Right(Tien.ToString, 1)
        If T > 0 And C = 1 And D = 0 Then
            XetSoMot = 4
        End If
        If T > 0 And C = 1 And D > 0 Then
            XetSoMot = 5
        End If
        If T > 0 And C > 1 And D = 0 Then
            XetSoMot = 6
        End If
        If T > 0 And C > 1 And D > 0 Then
            XetSoMot = 7
        End If
        If T > 0 And C = 0 And D = 0 Then
            XetSoMot = 8
        End If
        If T > 0 And C = 0 And D > 0 Then
            XetSoMot = 9
        End If

    End Function

    ''' <summary>
    ''' Spells the leading group, 1 to 3 digits without leading zeros, so no "không trăm" prefix
    ''' appears. One digit uses MC; two digits give "mười" for the teens and a tens word plus "mươi"
    ''' otherwise, so "15" becomes "mười lăm " and "21" "hai mươi mốt ". Three digits are spelled
    ''' from the XetSoMot code, e.g. "305" as "ba trăm linh năm ".
    ''' </summary>
    Public Function BaChuMot(ByVal Tien As String) As String
        Dim S As Byte
        Dim ChuMot As String
        ChuMot = ""
        S = Len(Tien.ToString)
        If Tien = 0 Then
            ChuMot = "Không"
        End If
        If S = 1 Then
            ChuMot = MC(Tien)
        Else
            If S = 2 Then
                If Microsoft.VisualBasic.Left(Tien.ToString, 1) = 1 Then
                    If Microsoft.VisualBasic.Right(Tien.ToString, 1) = 0 Then
                        ChuMot = "mười "
                    Else
                        If Microsoft.VisualBasic.Right(Tien.ToString, 1) = 1 Then

                            ChuMot = "mười " & MC(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                        Else
                            ChuMot = "mười " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                        End If
                    End If
                Else
                    If Microsoft.VisualBasic.Right(Tien.ToString, 1) = 0 Then
                        ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "mươi "
                    Else
                        ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "mươi " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                    End If
                End If
                If (Microsoft.VisualBasic.Left(Tien.ToString, 1) > 1) And (Microsoft.VisualBasic.Right(Tien.ToString, 1) > 0) Then
                    ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "mươi " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                End If

            Else
                ' These Ifs run one after another and later ones overwrite ChuMot, so for codes 6
                ' to 9 the wording comes from the block for that code, and for codes 4 and 5 from
                ' the "trăm mười" blocks: "210" gives "hai trăm mười " and "215" "hai trăm mười
                ' lăm ".
                Dim KieuSo As Byte = XetSoMot(Tien)
                If KieuSo = 4 Then
                    ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm mười "
                End If
                If KieuSo = 5 And Microsoft.VisualBasic.Right(Tien.ToString, 1) = 5 Then
                    ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm mười " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                ElseIf KieuSo <> 4 Then
                    ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm mười " & MC(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                End If
                If KieuSo = 6 Then
                    ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm " & MC(Microsoft.VisualBasic.Mid(Tien.ToString, 2, 1)) & "mươi "
                End If
                If KieuSo = 7 Then
                    ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm " & MC(Microsoft.VisualBasic.Mid(Tien.ToString, 2, 1)) & "mươi " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                End If
                If KieuSo = 8 Then
                    ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm "
                End If
                If KieuSo = 9 Then
                    ChuMot = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm linh " & MC(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                End If
            End If
        End If
        BaChuMot = ChuMot
    End Function


    ''' <summary>
    ''' Spells a lower group, which keeps its leading zeros, so a zero hundreds digit is read as
    ''' "không trăm". For example "045" is code 11 and becomes "không trăm bốn mươi lăm ", and "000"
    ''' is code 0 and adds nothing.
    ''' </summary>
    Public Function BaChuHai(ByVal Tien As String) As String
        Dim ChuHai As String
        ChuHai = ""
        Select Case XetSo(Tien)
            Case 0 'ok
                ChuHai = ""
            Case 1 'ok
                ChuHai = "không trăm linh " & MC(Microsoft.VisualBasic.Right(Tien.ToString, 1))
            Case 2 'ok
                ' After "mười", 1 keeps the MC form "một " while other units take MC2, so "015"
                ' becomes "không trăm mười lăm ".
                If Microsoft.VisualBasic.Right(Tien.ToString, 1) = 1 Then

                    ChuHai = "không trăm mười " & MC(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                Else
                    ChuHai = "không trăm mười " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                End If
            Case 3 'ok
                ChuHai = "không trăm mười "
            Case 4 'ok
                ChuHai = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm mười "
            Case 5 'ok
                If Microsoft.VisualBasic.Right(Tien.ToString, 1) = 1 Then

                    ChuHai = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm mười " & MC(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                Else
                    ChuHai = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm mười " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
                End If
            Case 6 'ok
                ChuHai = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm " & MC(Microsoft.VisualBasic.Mid(Tien.ToString, 2, 1)) & "mươi "
            Case 7 'ok
                ChuHai = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm " & MC(Microsoft.VisualBasic.Mid(Tien.ToString, 2, 1)) & "mươi " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
            Case 8 'ok
                ChuHai = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm "
            Case 9 'ok
                ChuHai = MC(Microsoft.VisualBasic.Left(Tien.ToString, 1)) & "trăm linh " & MC(Microsoft.VisualBasic.Right(Tien.ToString, 1))
            Case 10 'ok
                ChuHai = "không trăm " & MC(Microsoft.VisualBasic.Mid(Tien.ToString, 2, 1)) & "mươi "
            Case 11 'ok
                ChuHai = "không trăm " & MC(Microsoft.VisualBasic.Mid(Tien.ToString, 2, 1)) & "mươi " & MC2(Microsoft.VisualBasic.Right(Tien.ToString, 1))
        End Select
        BaChuHai = ChuHai

    End Function
    ''' <summary>
    ''' Returns the scale word for group j: 2 thousand, 3 million, 4 billion, and nothing for group
    ''' 1. A group whose value is 0, like "000", gets no scale word, so 1000000 reads "Một triệu "
    ''' with no thousand word.
    ''' </summary>
    Public Function NT(ByVal Tien As String, ByVal j As Byte) As String
        Dim DonVi As String
        DonVi = ""
        If Tien = 0 Then
            DonVi = ""
        Else
            Select Case j
                Case 2
                    DonVi = "nghìn "
                Case 3
                    DonVi = "triệu "
                Case 4
                    DonVi = "tỷ "
            End Select
        End If
        NT = DonVi
    End Function

    'Main function

    Public Function ChuyenChu(ByVal Tien As String) As String
        ' Spells Tien as words with the sign dropped and the first letter upper-cased. Up to four
        ' groups, 999,999,999,999 at most, are spelled; a longer number yields a fixed message
        ' instead. For 1005000 the groups are "1", "005" and "000", giving "Một triệu không trăm
        ' linh năm nghìn ".
        Dim Chu As String
        Chu = ""
        ' Empty input is treated as 0, which is spelled "Không ".
        If Tien = "" Then
            Tien = Tien & "0"

        End If
        ' CLng rounds any fraction to a whole number and Math.Abs drops the sign; storing the
        ' result back in the String parameter leaves plain digits without leading zeros, which
        ' SoNhom and TachNhom rely on. Input beyond the Long range throws here.
        Tien = Math.Abs(CLng(Tien))
        Select Case SoNhom(Tien)
            Case 1
                Chu = BaChuMot(Tien)

            Case 2
                ' Only the leading group goes through BaChuMot, after Int turns its text into a
                ' number; the lower groups keep their leading zeros for BaChuHai.
                Chu = BaChuMot(Int(TachNhom(Tien, 2))) & NT(TachNhom(Tien, 2), 2) & BaChuHai(TachNhom(Tien, 1))
            Case 3
                Chu = BaChuMot(Int(TachNhom(Tien, 3))) & NT(TachNhom(Tien, 3), 3) & BaChuHai(TachNhom(Tien, 2)) & NT(TachNhom(Tien, 2), 2) & BaChuHai(TachNhom(Tien, 1))
            Case 4
                Chu = BaChuMot(Int(TachNhom(Tien, 4))) & NT(TachNhom(Tien, 4), 4) & BaChuHai(TachNhom(Tien, 3)) & NT(TachNhom(Tien, 3), 3) & BaChuHai(TachNhom(Tien, 2)) & NT(TachNhom(Tien, 2), 2) & BaChuHai(TachNhom(Tien, 1))
            Case Is > 4
                Chu = "không chuyển được vì số đã có vựơt quá phạm vi cho phép"
        End Select
        ' Upper-cases only the first character; blank results are left as they are, so Substring
        ' never works on an empty string.
        If Microsoft.VisualBasic.Trim(Chu) <> "" Then Chu = Chu.Substring(0, 1).ToUpper & Chu.Substring(1, Chu.Length - 1)

        ChuyenChu = Chu
    End Function
    ''' <summary>
    ''' Spells the first two digits after the decimal separator of Tien with BaChuMot, or "không "
    ''' when there is no fraction. For "12.50", S is 2 and Mid from position 4 gives "50", read as
    ''' "năm mươi "; for "12.05" the digits "05" become 5, read as "năm ". Int parses Tien under the
    ''' current culture.
    ''' </summary>
    Public Function SoTp(ByVal Tien As String) As String
        Dim S As Byte

        ' S is the length of the whole part, so the fraction's two digits follow one separator.
        S = Len(Int(Tien).ToString)
        If S = Len(Tien.ToString) Then
            Tien = 0
        Else
            Tien = CLng(Mid(Tien.ToString, S + 2, 2))
        End If
        SoTp = BaChuMot(Tien)

    End Function
    ''' <summary>
    ''' Case-insensitive: "usd" or "USD" gives "đô la", and every other code gives "đồng".
    ''' </summary>
    Public Function DVNgoai_te(ByVal strNgoai_te As String) As String
        Dim chuoi As String
        chuoi = strNgoai_te.ToUpper
        Select Case chuoi
            Case "USD"
                Return "đô la"
            Case Else
                Return "đồng"
        End Select

    End Function

#End Region

    ''' <summary>
    ''' The project's message box: modal, titled, with the buttons, icon and default button of Style
    ''' and its text aligned as Align says. Returns the button pressed; closing the box gives Cancel.
    ''' </summary>
    Public Function Thongbao(ByVal Message As String, ByVal Style As MsgBoxStyle, ByVal Title As String, ByVal Align As ContentAlignment) As MsgBoxResult
        Dim Buttons() As MsgBoxResult
        ' The low three bits of MsgBoxStyle select the button set; masking with 7 ignores the icon
        ' and default-button bits, so OkOnly and any unlisted value fall to a single OK button.
        Select Case Style And 7
            Case MsgBoxStyle.OkCancel : Buttons = {MsgBoxResult.Ok, MsgBoxResult.Cancel}
            Case MsgBoxStyle.AbortRetryIgnore : Buttons = {MsgBoxResult.Abort, MsgBoxResult.Retry, MsgBoxResult.Ignore}
            Case MsgBoxStyle.YesNoCancel : Buttons = {MsgBoxResult.Yes, MsgBoxResult.No, MsgBoxResult.Cancel}
            Case MsgBoxStyle.YesNo : Buttons = {MsgBoxResult.Yes, MsgBoxResult.No}
            Case MsgBoxStyle.RetryCancel : Buttons = {MsgBoxResult.Retry, MsgBoxResult.Cancel}
            Case Else : Buttons = {MsgBoxResult.Ok}
        End Select
        ' Captions are keyed by result, so each button's text is looked up from the result it
        ' returns.
        Dim Captions As New Dictionary(Of MsgBoxResult, String) From {{MsgBoxResult.Ok, "Đồng ý"}, {MsgBoxResult.Cancel, "Hủy"}, {MsgBoxResult.Abort, "Dừng"},
            {MsgBoxResult.Retry, "Thử lại"}, {MsgBoxResult.Ignore, "Bỏ qua"}, {MsgBoxResult.Yes, "Có"}, {MsgBoxResult.No, "Không"}}
        ' Keys are the icon bit values of MsgBoxStyle, compared after masking Style with &H70; a
        ' style with no icon bit gets no picture.
        Dim Icons As New Dictionary(Of Integer, Icon) From {{MsgBoxStyle.Critical, SystemIcons.Hand}, {MsgBoxStyle.Question, SystemIcons.Question},
            {MsgBoxStyle.Exclamation, SystemIcons.Exclamation}, {MsgBoxStyle.Information, SystemIcons.Information}}
        Using frm As New Form
            frm.Text = Title
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.MinimizeBox = False
            frm.MaximizeBox = False
            frm.ShowInTaskbar = False
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Font = New Font("Arial", 10)
            ' The text is measured with the dialog's font and wrapped at 400 pixels, so long
            ' messages grow downwards rather than sideways.
            Dim TextSize As Size = TextRenderer.MeasureText(Message, frm.Font, New Size(400, 0), TextFormatFlags.WordBreak)
            ' The label starts 60 pixels in to leave room for the 32-pixel icon at 15; its size is
            ' at least 260 by 32, plus a 10-pixel margin.
            Dim lblMessage As New Label With {.Text = Message, .TextAlign = Align, .Location = New Point(60, 15),
                .Size = New Size(Math.Max(TextSize.Width, 260) + 10, Math.Max(TextSize.Height, 32) + 10)}
            ' The form is 15 pixels wider than the label's right edge and 55 pixels taller than
            ' its bottom, leaving room for the button row.
            frm.ClientSize = New Size(lblMessage.Right + 15, lblMessage.Bottom + 55)
            frm.Controls.Add(lblMessage)
            If Icons.ContainsKey(Style And &H70) Then frm.Controls.Add(New PictureBox With {.Image = Icons(Style And &H70).ToBitmap, .Location = New Point(15, 15), .Size = New Size(32, 32)})
            For i As Integer = 0 To Buttons.Length - 1
                Dim cmd As New Button With {.Name = Buttons(i).ToString, .Text = Captions(Buttons(i)), .DialogResult = Buttons(i), .Size = New Size(85, 28)}
                ' Buttons are right-aligned on a 95-pixel pitch, each 85 wide: with three buttons
                ' and client width W they start at W - 285, W - 190 and W - 95, with their top 40
                ' pixels above the bottom.
                cmd.Location = New Point(frm.ClientSize.Width - (Buttons.Length - i) * 95, frm.ClientSize.Height - 40)
                frm.Controls.Add(cmd)
                ' The default-button bits divided by &H100 give the button index: DefaultButton2
                ' (&H100) makes the second button the Accept button, so YesNoCancel with
                ' DefaultButton2 defaults to No.
                If i = (Style And &H300) \ &H100 Then frm.AcceptButton = cmd
                ' Escape returns the last Cancel or No in the list; for YesNoCancel that is
                ' Cancel.
                If Buttons(i) = MsgBoxResult.Cancel Or Buttons(i) = MsgBoxResult.No Then frm.CancelButton = cmd
            Next
            ' When the default index is beyond the button count, such as DefaultButton3 with two
            ' buttons, the first button becomes the default, found by the name set from its
            ' result.
            If frm.AcceptButton Is Nothing Then frm.AcceptButton = frm.Controls(Buttons(0).ToString)
            ' ShowDialog returns a DialogResult whose values match MsgBoxResult's, so the pressed
            ' button's result comes back directly; Using disposes the form after it closes.
            Return frm.ShowDialog()
        End Using
    End Function

End Module
