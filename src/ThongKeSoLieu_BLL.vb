Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
''' <summary>
''' Builds a crosstab count report with one row per category record, one numeric column per value of
''' each group table, and a final totals row; the header fields it reads and sets come from the
''' inherited ThongKeBieuMau members.
''' </summary>
Public Class ThongKeSoLieu_BLL
    Inherits ThongKeBieuMau
    ''' <summary>
    ''' The report ID, set by the constructor and tested in ThongKeSoLieu to choose extra fixed
    ''' filters; it stays 0 when the parameterless constructor is used.
    ''' </summary>
    Private mID_thong_ke_bieu_mau As Integer = 0
    ''' <summary>
    ''' Groups are kept in the order they were loaded, and each carries its own lookup table that
    ''' becomes a block of report columns.
    ''' </summary>
    Private mGroups As New ThongKeBieuMauGroups
    ''' <summary>
    ''' Search conditions are kept in the order AddFieldSearch added them; GenSQLRelation and
    ''' GenSQLWhere both walk this list.
    ''' </summary>
    Private mFieldSearch As New TimKiemNangCaoTruongTimKiem
    ' The values of the search conditions that GenSQLWhere writes as parameters.
    Private mParams As New List(Of SqlParameter)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loads the report header and then its groups, fetching each lookup table once here rather
    ''' than on every report run.
    ''' </summary>
    Public Sub New(ByVal ID_thong_ke_bieu_mau As Integer)
        mID_thong_ke_bieu_mau = ID_thong_ke_bieu_mau
        Dim obj_ThongKeBieuMau As New ThongKeBieuMau_BLL
        Dim dt_ThongKeBieuMau As DataTable = obj_ThongKeBieuMau.Load_ThongKeBieuMau_List(ID_thong_ke_bieu_mau)
        If dt_ThongKeBieuMau.Rows.Count > 0 Then
            Ten_thong_ke_bieu_mau = dt_ThongKeBieuMau.Rows(0).Item("Ten_thong_ke_bieu_mau").ToString()
            CategoryTable = dt_ThongKeBieuMau.Rows(0).Item("CategoryTable").ToString()
            CategoryFieldID = dt_ThongKeBieuMau.Rows(0).Item("CategoryFieldID").ToString()
            CategoryFieldName = dt_ThongKeBieuMau.Rows(0).Item("CategoryFieldName").ToString()
            CategoryLabel = dt_ThongKeBieuMau.Rows(0).Item("CategoryLabel").ToString()
            ' The stored width is a multiplier of 40, and an empty cell counts as 1: a stored 3
            ' gives 120, and an empty value gives 40.
            If dt_ThongKeBieuMau.Rows(0).Item("CategoryFieldWidth").ToString() <> "" Then
                CategoryFieldWidth = dt_ThongKeBieuMau.Rows(0).Item("CategoryFieldWidth") * 40
            Else
                CategoryFieldWidth = 40
            End If
            Tieu_de_bieu_mau = dt_ThongKeBieuMau.Rows(0).Item("Tieu_de_bieu_mau").ToString()
            CategoryViewName = dt_ThongKeBieuMau.Rows(0).Item("CategoryViewName").ToString()
            ' The category table, with the STT column that Load_Table prepends, supplies the
            ' report's rows.
            dtCategoryTable = Load_Table(CategoryTable)
        End If
        Dim obj_Groups As New ThongKeBieuMauGroups_BLL
        Dim dt_Groups As DataTable = obj_Groups.Load_ThongKeBieuMauGroups_List(ID_thong_ke_bieu_mau)
        If dt_Groups.Rows.Count > 0 Then
            For i As Integer = 0 To dt_Groups.Rows.Count - 1
                Dim objGroup As New ThongKeBieuMauGroups
                objGroup.ID_thong_ke_bieu_mau = dt_Groups.Rows(i).Item("ID_thong_ke_bieu_mau").ToString
                objGroup.GroupTable = dt_Groups.Rows(i).Item("GroupTable").ToString
                objGroup.GroupFieldID = dt_Groups.Rows(i).Item("GroupFieldID").ToString
                objGroup.GroupFieldName = dt_Groups.Rows(i).Item("GroupFieldName").ToString
                objGroup.GroupFieldStatistic = dt_Groups.Rows(i).Item("GroupFieldStatistic").ToString
                If dt_Groups.Rows(i).Item("GroupFieldWidth").ToString <> "" Then
                    objGroup.GroupFieldWidth = dt_Groups.Rows(i).Item("GroupFieldWidth") * 40
                Else
                    objGroup.GroupFieldWidth = 40
                End If
                objGroup.GroupName = dt_Groups.Rows(i).Item("GroupName").ToString
                objGroup.GroupViewName = dt_Groups.Rows(i).Item("GroupViewName").ToString
                objGroup.dtGroupTable = Load_Table(objGroup.GroupTable)
                ' The column is added without a type; ThongKeSoLieu accumulates each group value's
                ' count over all categories into it.
                objGroup.dtGroupTable.Columns.Add("Du_lieu")
                mGroups.Add(objGroup)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs one grouped count query and spreads its results over a copy of the category table;
    ''' Dieu_kien is inserted as raw SQL and ANDed with the search conditions.
    ''' </summary>
    Public Function ThongKeSoLieu(ByVal Dieu_kien As String) As DataTable
        Dim dtThongKeSoLieu As DataTable
        ' Working on a copy leaves dtCategoryTable unchanged for the next call.
        dtThongKeSoLieu = dtCategoryTable.Copy()
        Dim SQLSelect As String = CategoryFieldID
        Dim SQLFrom As String = "v_hrHoSoChinh"
        Dim SQLWhere As String = "1=1"
        ' FROM starts at v_hrHoSoChinh and gets one LEFT JOIN per view named by the search
        ' conditions.
        SQLFrom = GenSQLRelation()
        ' GenSQLWhere clears and refills mParams, so it must run before Load_Data below or the
        ' @ValueN names in the query would have no values.
        SQLWhere = GenSQLWhere(DatabaseType.SQLServer)
        ' The category view is joined only if the search conditions have not already joined it.
        AddRelation(CategoryViewName, SQLFrom)

        ' The conditions are bracketed, so an OR among them does not escape the filters added below.
        If SQLWhere = "" Then SQLWhere = "1=1" Else SQLWhere = "(" & SQLWhere & ")"
        ' Dieu_kien is wrapped in its own brackets for the same reason.
        If Dieu_kien <> "" Then SQLWhere += " And (" & Dieu_kien & ")"

        ' Fixed filters are chosen by report ID: the IDs listed here add ID_trang_thai_lam_viec =
        ' 1, IDs 3 and 9 add it with one more flag each, and any other ID, such as 7, gets none.
        If mID_thong_ke_bieu_mau = 1 Or mID_thong_ke_bieu_mau = 2 Or mID_thong_ke_bieu_mau = 4 _
        Or mID_thong_ke_bieu_mau = 5 Or mID_thong_ke_bieu_mau = 6 Or mID_thong_ke_bieu_mau = 8 _
        Or mID_thong_ke_bieu_mau = 10 Or mID_thong_ke_bieu_mau = 11 Or mID_thong_ke_bieu_mau = 12 _
        Or mID_thong_ke_bieu_mau = 13 Or mID_thong_ke_bieu_mau = 14 Or mID_thong_ke_bieu_mau = 15 _
        Or mID_thong_ke_bieu_mau = 16 Or mID_thong_ke_bieu_mau = 17 Then
            SQLWhere += " And ID_trang_thai_lam_viec = 1"
        End If
        If mID_thong_ke_bieu_mau = 3 Then
            SQLWhere += " And ID_trang_thai_lam_viec = 1 And Trang_thai_hieu_luc = 1"
        End If
        If mID_thong_ke_bieu_mau = 9 Then
            SQLWhere += " And ID_trang_thai_lam_viec = 1 And Hieu_luc_hop_dong = 1"
        End If
        ' Each row of a group's table becomes one Double column named Group, then GroupFieldID,
        ' then "_" and that row's value; with GroupFieldID X and value 2 the column is GroupX_2,
        ' so values must be distinct within a group table or Columns.Add throws.
        For intGroupIDx As Integer = 0 To mGroups.Count - 1
            Dim Group As ThongKeBieuMauGroups = mGroups(intGroupIDx)
            Dim dtGroupTable As DataTable = Group.dtGroupTable
            For r As Integer = 0 To dtGroupTable.Rows.Count - 1
                dtThongKeSoLieu.Columns.Add("Group" & Group.GroupFieldID.ToString & "_" & dtGroupTable.Rows(r).Item(Group.GroupFieldID).ToString, GetType(Double))
            Next
            ' The hrDoTuoi group is counted by the Tuoi column, so rows can later be matched to
            ' age ranges instead of exact values.
            If Group.GroupTable = "hrDoTuoi" Then
                SQLSelect += ", Tuoi"
            Else
                SQLSelect += "," & Group.GroupFieldStatistic
            End If
            AddRelation(Group.GroupViewName, SQLFrom)
        Next
        ' Selecting and grouping by the same list gives one count per distinct combination of the
        ' category value and the group values.
        Dim strSQL As String = "SELECT " & SQLSelect & ", Count(*) AS Du_lieu FROM " & SQLFrom & " WHERE " & SQLWhere & " GROUP BY " & SQLSelect
        Dim dvCategoryGroup As DataView = Load_Data(strSQL, mParams.ToArray()).DefaultView
        Dim Tu_tuoi As Integer
        Dim Den_tuoi As Integer
        ' For each category row and each group value, the matching query rows are filtered out of
        ' the DataView and their counts summed, which totals over every value of the other groups.
        For i As Integer = 0 To dtThongKeSoLieu.Rows.Count - 1
            For intGroupIDx As Integer = 0 To mGroups.Count - 1
                Dim Group As ThongKeBieuMauGroups = mGroups(intGroupIDx)
                Dim dtGroupTable As DataTable = Group.dtGroupTable
                For r As Integer = 0 To dtGroupTable.Rows.Count - 1
                    Dim ColumnName As String = "Group" & Group.GroupFieldID.ToString & "_" & dtGroupTable.Rows(r).Item(Group.GroupFieldID).ToString
                    Dim Filter As String
                    If Group.GroupTable = "hrDoTuoi" Then
                        Tu_tuoi = dtGroupTable.Rows(r).Item("Tu_tuoi").ToString
                        Den_tuoi = dtGroupTable.Rows(r).Item("Den_tuoi").ToString
                        ' Age bands are inclusive at both ends: Tu_tuoi 30 and Den_tuoi 39 match
                        ' Tuoi 30 through 39.
                        Filter = CategoryFieldID & "=" & dtThongKeSoLieu.Rows(i).Item(CategoryFieldID).ToString & " AND Tuoi >=" & Tu_tuoi.ToString & " AND Tuoi <=" & Den_tuoi.ToString
                    Else
                        ' The category value goes in unquoted and the group value in single
                        ' quotes, in the DataView filter syntax.
                        Filter = CategoryFieldID & "=" & dtThongKeSoLieu.Rows(i).Item(CategoryFieldID).ToString & " AND " & Group.GroupFieldStatistic & "='" & dtGroupTable.Rows(r).Item(Group.GroupFieldID).ToString & "'"
                    End If
                    dvCategoryGroup.RowFilter = Filter
                    ' When no rows match, the cell stays empty (DBNull) rather than 0; the totals
                    ' loop below skips such cells.
                    If dvCategoryGroup.Count > 0 Then
                        Dim Du_lieu As Integer = 0
                        ' Counts are summed: two query rows with counts 4 and 6 for the same
                        ' category and group value give 10 in that cell.
                        For j As Integer = 0 To dvCategoryGroup.Count - 1
                            If dvCategoryGroup(j).Item("Du_lieu").ToString <> "" Then
                                Du_lieu += dvCategoryGroup(j).Item("Du_lieu")
                            End If
                        Next
                        dtThongKeSoLieu.Rows(i).Item(ColumnName) = Du_lieu
                        ' The group table's Du_lieu column keeps a running sum of this column over
                        ' all categories; it starts empty, so the first value is assigned rather
                        ' than added.
                        If dtGroupTable.Rows(r).Item("Du_lieu").ToString <> "" Then
                            dtGroupTable.Rows(r).Item("Du_lieu") += dtThongKeSoLieu.Rows(i).Item(ColumnName)
                        Else
                            dtGroupTable.Rows(r).Item("Du_lieu") = dtThongKeSoLieu.Rows(i).Item(ColumnName)
                        End If
                    End If
                Next
            Next
            ' Numbers the category rows from 1; the totals row added below gets no number.
            dtThongKeSoLieu.Rows(i).Item("STT") = i + 1
        Next

        Dim dr As DataRow
        ' The totals row is built after all cells are filled and added last, so it sits at the end
        ' of the table.
        dr = dtThongKeSoLieu.NewRow

        For intGroupIDx As Integer = 0 To mGroups.Count - 1
            Dim Group As ThongKeBieuMauGroups = mGroups(intGroupIDx)
            Dim dtGroupTable As DataTable = Group.dtGroupTable

            ' Sums each group column over the category rows, skipping empty cells, so a column
            ' with no data at all totals 0.
            For r As Integer = 0 To dtGroupTable.Rows.Count - 1
                Dim Du_lieu As Integer = 0
                Dim ColumnName As String = "Group" & Group.GroupFieldID.ToString & "_" & dtGroupTable.Rows(r).Item(Group.GroupFieldID).ToString
                For i As Integer = 0 To dtThongKeSoLieu.Rows.Count - 1
                    If dtThongKeSoLieu.Rows(i).Item(ColumnName).ToString <> "" Then
                        Du_lieu += dtThongKeSoLieu.Rows(i).Item(ColumnName)
                    End If
                Next
                dr(ColumnName) = Du_lieu
            Next
        Next
        ' Only the name column and the group columns are set; the ID and STT cells of this row
        ' stay empty.
        dr(CategoryFieldName) = "Tổng cộng"
        dtThongKeSoLieu.Rows.Add(dr)
        Return dtThongKeSoLieu
    End Function

    ''' <summary>
    ''' Joins the search conditions in order, putting each later condition's FieldOperatorB before
    ''' it, so the first condition's operator is never used: conditions A and then B marked OR give
    ''' " A OR B". With no conditions it returns "".
    ''' </summary>
    Private Function GenSQLWhere(ByVal DbType As Integer) As String
        Dim strWhere As String = ""
        ' Clearing here restarts the parameter names at @Value0 each time the where clause is
        ' rebuilt.
        mParams.Clear()
        For i As Integer = 0 To mFieldSearch.Count - 1
            Dim TKNC As TimKiemNangCaoTruongTimKiem = mFieldSearch(i)
            If strWhere.Trim() <> "" Then
                strWhere = strWhere & Microsoft.VisualBasic.Space(1) & TKNC.FieldOperatorB
            End If
            strWhere = strWhere & Microsoft.VisualBasic.Space(1) & AddValue(DbType, TKNC.WTable, TKNC.FieldID, TKNC.FieldType, TKNC.FieldOperator, TKNC.Value1, TKNC.Value2)
            TKNC = Nothing
        Next
        Return strWhere
    End Function

    ''' <summary>
    ''' Only the WTable of each condition is joined, and each one at most once, through AddRelation.
    ''' </summary>
    Private Function GenSQLRelation() As String
        Dim sqlRelation As String = "v_hrHoSoChinh"
        For i As Integer = 0 To mFieldSearch.Count - 1
            Dim TKNC As TimKiemNangCaoTruongTimKiem = mFieldSearch(i)
            AddRelation(TKNC.WTable, sqlRelation)
            TKNC = Nothing
        Next
        Return sqlRelation
    End Function

    ''' <summary>
    ''' Turns one search condition into SQL of the form table.field operator value, with the shape
    ''' of the value chosen by FieldType; unknown types give "".
    ''' </summary>
    Private Function AddValue(ByVal DbType As Integer, ByVal TableName As String, ByVal FieldID As String, ByVal FieldType As Byte, ByVal [Operator] As String, ByVal Value1 As String, ByVal Value2 As String) As String
        'Ten table
        Dim point As Byte = InStr(TableName, " AS ")
        ' An aliased table name keeps only the alias: for "hrX AS b", InStr gives 4 and Len gives
        ' 8, so Right takes 8 - 4 - 3 = 1 character and the prefix is "b.".
        If point <> 0 Then
            TableName = Microsoft.VisualBasic.Right(TableName, Microsoft.VisualBasic.Len(TableName) - point - 3) & "."
        Else
            If TableName.Trim() <> "" Then
                TableName += "."
            End If
        End If
        ' A field written as a function call gets the prefix inside its last "(": "YEAR(Ngay)"
        ' with prefix "b." becomes "YEAR(b.Ngay)", because InStrRev gives 5 and Insert at index 5
        ' lands just after the bracket.
        If InStr(FieldID, "(") > 0 And InStr(FieldID, ")") > 0 Then
            point = InStrRev(FieldID, "(")
            FieldID = FieldID.Insert(point, TableName.Trim)
        Else
            FieldID = TableName.Trim() & FieldID.Trim()
        End If
        Select Case FieldType
            Case 1  'Char
                ' A value of exactly "?)" is appended as it is, unquoted and unescaped.
                If Value1.Trim() = "?)" Then
                    Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & Microsoft.VisualBasic.Space(1) & Value1.Trim()
                Else
                    If [Operator].Trim() = "LIKE" Then
                        ' LIKE compares the upper-cased field with the upper-cased value wrapped
                        ' in % on both sides, so it matches anywhere in the text; single quotes
                        ' are doubled to stay inside the N'' literal.
                        Return "UPPER(" & FieldID.Trim() & ")" & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & Microsoft.VisualBasic.Space(1) & " N'%" & Replace(Value1.Trim().ToUpper(), "'", "''") & "%'"
                    Else
                        Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & Microsoft.VisualBasic.Space(1) & "N'" & Replace(Value1.Trim(), "'", "''") & "'"
                    End If

                End If
            Case 2  'Date
                ' A single value follows the operator; two values are written as "first AND
                ' second" after it. Text that parses as a date becomes a quoted literal, and other
                ' text is passed as a parameter.
                If Value2 = "" Then
                    If IsDate(Value1) Then
                        Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & SQLDate_DayMonYear(Value1.Trim(), DbType)
                    Else
                        Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & Microsoft.VisualBasic.Space(1) & AddParam(Value1.Trim())
                    End If
                Else
                    If IsDate(Value2) Then
                        Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & SQLDate_DayMonYear(Value1.Trim(), DbType) & " AND " & SQLDate_DayMonYear(Value2.Trim(), DbType)
                    Else
                        Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & Microsoft.VisualBasic.Space(1) & AddParam(Value1.Trim()) & " AND " & AddParam(Value2.Trim())
                    End If
                End If
            Case 3, 4
                ' Both numeric types are converted with CDbl and sent as a Double parameter, so
                ' text that is not a number throws here.
                Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & Microsoft.VisualBasic.Space(1) & AddParam(CDbl(Value1.Trim()))
            Case 5  'Yes/No
                If Value1.Trim() = "?)" Then
                    Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & Microsoft.VisualBasic.Space(1) & Value1.Trim()
                Else
                    ' Yes/No values are written like Char values: quoted, with single quotes
                    ' doubled.
                    Return FieldID.Trim() & Microsoft.VisualBasic.Space(1) & [Operator].Trim() & Microsoft.VisualBasic.Space(1) & "N'" & Replace(Value1.Trim(), "'", "''") & "'"
                End If
            Case Else
                Return ""
                'Lỗi dữ liệu
        End Select
    End Function

    ''' <summary>
    ''' Keeps a value typed into a search condition as a parameter and gives its name for the SQL.
    ''' </summary>
    Private Function AddParam(ByVal Value As Object) As String
        ' Each name uses the count taken before the add, so names run @Value0, @Value1 and so on
        ' in the order the conditions are written.
        mParams.Add(New SqlParameter("@Value" & mParams.Count, Value))
        Return mParams(mParams.Count - 1).ParameterName
    End Function

    ''' <summary>
    ''' Appends a LEFT JOIN from v_hrHoSoChinh, so its rows are kept even without a match in the
    ''' view. Empty names are skipped, and so is any name already found in the text, even inside a
    ''' longer name. v_hrDonViPhongBan joins on ID_phong_ban and every other view on ID_can_bo.
    ''' </summary>
    Private Sub AddRelation(ByVal ViewName As String, ByRef SQLRelation As String)
        If ViewName <> "" Then
            If Not SQLRelation.Contains(ViewName) Then
                If ViewName = "v_hrDonViPhongBan" Then
                    SQLRelation = SQLRelation & " LEFT JOIN " & ViewName & " ON v_hrHoSoChinh.ID_phong_ban=" & ViewName & ".ID_phong_ban"
                Else
                    SQLRelation = SQLRelation & " LEFT JOIN " & ViewName & " ON v_hrHoSoChinh.ID_can_bo=" & ViewName & ".ID_can_bo"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes day/month/year with a two-digit day and month, so day 5 and month 3 give "05/03/"
    ''' followed by the year; the Oracle form is wrapped in to_date and the others in single quotes.
    ''' </summary>
    Private Function SQLDate_DayMonYear(ByVal sDate As Object, ByVal DbType As Integer) As String
        sDate = CDate(sDate)
        Dim strMonth, strDay, strYear, strDate As String
        strMonth = IIf(FormatNumber(Month(sDate), 0, -1, Microsoft.VisualBasic.TriState.UseDefault, Microsoft.VisualBasic.TriState.UseDefault).ToString.Length = 1, "0" & Month(sDate), FormatNumber(Month(sDate), 0, -1, Microsoft.VisualBasic.TriState.UseDefault, Microsoft.VisualBasic.TriState.UseDefault))
        strDay = IIf(FormatNumber(DateAndTime.Day(sDate), 0, -1, Microsoft.VisualBasic.TriState.UseDefault, Microsoft.VisualBasic.TriState.UseDefault).ToString.Length = 1, "0" & FormatNumber(DateAndTime.Day(sDate), 0, -1, Microsoft.VisualBasic.TriState.UseDefault, Microsoft.VisualBasic.TriState.UseDefault), FormatNumber(DateAndTime.Day(sDate), 0, -1, Microsoft.VisualBasic.TriState.UseDefault, Microsoft.VisualBasic.TriState.UseDefault))
        strYear = Year(sDate)
        strDate = strDay & "/" & strMonth & "/" & strYear
        If DbType = DatabaseType.Oracle Then
            strDate = " to_date('" & strDate & "','mm/dd/yyyy')"
        Else
            strDate = "'" & strDate & "'"
        End If
        Return strDate
    End Function

    ''' <summary>
    ''' Each call creates a new DAL object, and nothing is kept between calls.
    ''' </summary>
    Private Function Load_Table(ByVal TableName As String) As DataTable
        Dim obj As New ThongKeSoLieu_DAL
        Return obj.Load_Table(TableName)
    End Function

    Private Function Load_Data(ByVal strSQL As String, ByVal Params() As SqlParameter) As DataTable
        Dim obj As New ThongKeSoLieu_DAL
        Return obj.Load_Data(strSQL, Params)
    End Function
    ''' <summary>
    ''' Returns the live group list, so callers see the Du_lieu totals that ThongKeSoLieu fills in.
    ''' </summary>
    Public ReadOnly Property Groups() As ThongKeBieuMauGroups
        Get
            Return mGroups
        End Get
    End Property

    ''' <summary>
    ''' Looks up the field definition by ID and queues it as a condition for the next ThongKeSoLieu
    ''' run; if no definition row exists, the condition is silently dropped.
    ''' </summary>
    Public Sub AddFieldSearch(ByVal FieldID As Integer, ByVal FieldOperator As String, ByVal OperatorBoolean As String, ByVal Value1 As Object, ByVal Value2 As Object)
        Dim obj As New TimKiemNangCao_DAL
        Dim dt As DataTable = obj.Load_Field_Search(FieldID)
        ' An empty value, "Và" and "AND" all mean AND, and any other text means OR.
        If OperatorBoolean = "" Or OperatorBoolean = "Và" Or OperatorBoolean = "AND" Then
            OperatorBoolean = "AND"
        Else
            OperatorBoolean = "OR"
        End If
        If dt.Rows.Count > 0 Then
            Dim FieldSearch As New TimKiemNangCaoTruongTimKiem
            ' Only the first definition row is read; the two values and both operators come from
            ' the caller.
            With dt.Rows(0)
                FieldSearch.ID = .Item("ID")
                FieldSearch.FieldGroup = .Item("FieldGroup")
                FieldSearch.STT = .Item("STT")
                FieldSearch.FieldName = .Item("FieldName")
                FieldSearch.FieldStatistic = .Item("FieldStatistic")
                FieldSearch.FieldID = .Item("FieldID")
                FieldSearch.FieldType = .Item("FieldType")
                FieldSearch.DTable = .Item("DTable")
                FieldSearch.DFieldID = .Item("DFieldID")
                FieldSearch.DFieldName = .Item("DFieldName")
                FieldSearch.WTable = .Item("WTable")
                FieldSearch.LTable = .Item("LTable")
                FieldSearch.MTable = .Item("MTable")
                FieldSearch.RTable = .Item("RTable")
                FieldSearch.LField = .Item("LField")
                FieldSearch.MField = .Item("MField")
                FieldSearch.M1Field = .Item("M1Field")
                FieldSearch.RField = .Item("RField")
                FieldSearch.FieldSelect = .Item("FieldSelect")
                FieldSearch.Value1 = Value1
                FieldSearch.Value2 = Value2
                FieldSearch.FieldOperator = FieldOperator
                FieldSearch.FieldOperatorB = OperatorBoolean
            End With
            mFieldSearch.Add(FieldSearch)
        End If
    End Sub
End Class
