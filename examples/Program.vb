' The library's example: it does the host program's part and no more. It opens example.db in the
' current folder, hands its connection string to UDB and to the library, then opens the screen or
' makes the call that its first argument names.
Imports GarviLin.hrUniLibrary
Imports GarviLin.Machine
Imports Mono.Data.Sqlite

Module Program
    Sub Main(ByVal args() As String)
        If Not IO.File.Exists("example.db") Then
            Console.Error.WriteLine("example.db is not in the current folder: make it as the README says.")
            Environment.Exit(2)
        End If
        Dim ConnString As String = "Data Source=" & IO.Path.GetFullPath("example.db") & ";BinaryGUID=False"
        UDB.SetConnectionString(ConnString)
        gsConnString = ConnString
        Select Case If(args.Length > 0, args(0), "")
            Case "templates" : Application.Run(New frmReportWordList)
            Case "view" : Call New frmReportWordView().ShowDialog(0, StaffRow(ConnString, CInt(args(1))), 0, "example")
            Case "fields" : Application.Run(New frmFieldManager)
            Case "fieldtree"
                Dim frm As New Form With {.Text = "TruongHienThi", .ClientSize = New Size(310, 640)}
                frm.Controls.Add(New TruongHienThi)
                Application.Run(frm)
            Case "files" : Call New frmFileUploadDocument().ShowDialog("hrHoSoChinh", CInt(args(1)), "Upload", "QĐ", "example")
            Case "statforms" : Application.Run(New frmBieuMauThongkeList)
            Case "stats"
                Dim dt As DataTable = Statistic(args).ThongKeSoLieu("")
                Console.WriteLine(String.Join(vbTab, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                For Each dr As DataRow In dt.Rows
                    Console.WriteLine(String.Join(vbTab, dr.ItemArray))
                Next
            Case "excel" : ExportStatistic(Statistic(args))
            Case Else
                Console.Error.WriteLine("usage: Example.exe templates | view ID_can_bo | fields | fieldtree | files ID_can_bo | statforms | stats ID [FieldID Operator Value [Value2]] | excel ID")
                Environment.Exit(2)
        End Select
    End Sub

    ''' <summary>
    ''' The staff member's row of v_hrHoSoChinh, whose values fill the templates.
    ''' </summary>
    Private Function StaffRow(ByVal ConnString As String, ByVal ID_can_bo As Integer) As DataRow
        Dim dt As New DataTable
        Using da As New SqliteDataAdapter("SELECT * FROM v_hrHoSoChinh WHERE ID_can_bo = @ID_can_bo", ConnString)
            da.SelectCommand.Parameters.AddWithValue("@ID_can_bo", ID_can_bo)
            da.Fill(dt)
        End Using
        Return dt.Rows(0)
    End Function

    ''' <summary>
    ''' stats ID [search field ID, operator, value [second value]]: the form and its groupings, with
    ''' one condition (the second value is BETWEEN's upper bound).
    ''' </summary>
    Private Function Statistic(ByVal args() As String) As ThongKeSoLieu_BLL
        Dim tk As New ThongKeSoLieu_BLL(CInt(args(1)))
        If args.Length >= 5 Then tk.AddFieldSearch(CInt(args(2)), args(3), "", args(4), If(args.Length >= 6, args(5), ""))
        Return tk
    End Function

    ''' <summary>
    ''' Puts the statistic into a C1FlexGrid (its title merged over row 0, the headers in row 1) and a
    ''' DataGridView, and exports it the three ways.
    ''' </summary>
    Private Sub ExportStatistic(ByVal tk As ThongKeSoLieu_BLL)
        Dim dt As DataTable = tk.ThongKeSoLieu("")
        Dim Headers As New Dictionary(Of String, String) From {{tk.CategoryFieldName, tk.CategoryLabel}}
        For i As Integer = 0 To tk.Groups.Count - 1
            For Each dr As DataRow In tk.Groups(i).dtGroupTable.Rows
                Headers("Group" & tk.Groups(i).GroupFieldID & "_" & dr(tk.Groups(i).GroupFieldID).ToString) = dr(tk.Groups(i).GroupFieldName).ToString
            Next
        Next
        Dim fg As New C1.Win.C1FlexGrid.C1FlexGrid
        fg.Rows.Count = dt.Rows.Count + 2
        fg.Cols.Count = dt.Columns.Count
        fg(0, 0) = tk.Tieu_de_bieu_mau
        fg.MergedRanges.Add(fg.GetCellRange(0, 0, 0, dt.Columns.Count - 1))
        For c As Integer = 0 To dt.Columns.Count - 1
            Dim name As String = dt.Columns(c).ColumnName
            fg.Cols(c).Name = name
            fg(1, c) = If(Headers.ContainsKey(name), Headers(name), name)
            For r As Integer = 0 To dt.Rows.Count - 1
                If Not IsDBNull(dt.Rows(r)(c)) Then fg(r + 2, c) = dt.Rows(r)(c)
            Next
        Next
        Dim titles As New ArrayList From {New Xls_title("A1", ChrW(64 + dt.Columns.Count) & "1", tk.Ten_thong_ke_bieu_mau, New Font("Times New Roman", 14, FontStyle.Bold), Color.Black)}
        Dim export As New ExportToExcel

        export.ExportFromC1flexgridToExcel(fg, titles, 2, 1)

        Dim xlsApp As New Excel.ApplicationClass
        export.ExportFromC1flexgridToExcel_WorkSheet(xlsApp.Workbooks.Add().Worksheets(1), fg, titles, 2, 1)
        xlsApp.Visible = True

        Dim grdView As New DataGridView With {.BindingContext = New BindingContext, .AllowUserToAddRows = False, .DataSource = dt}
        For Each col As DataGridViewColumn In grdView.Columns
            If Headers.ContainsKey(col.Name) Then col.HeaderText = Headers(col.Name)
        Next
        export.ExportFromDataGridViewToExcel(grdView, titles, 2, 1)
    End Sub
End Module
