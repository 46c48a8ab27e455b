' Stores, fetches and deletes Word report templates, uploaded files and HoSoAnh files as byte
' arrays in SQL Server, and lists template and field metadata. The list methods build SQL text for
' UDB.SelectTable and rethrow any failure. The store, download and delete methods pass
' SqlParameter arrays to named stored procedures and hand failures to Thongbao instead of
' throwing. A template travels as bytes: Load_Report downloads it into a rich-edit Document
' through a temporary file, View_Report then fills its bracketed placeholders from a DataRow, and
' Update_Report saves the Document back through another temporary file.
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO
Imports GarviLin.Machine

Public Class Reports
    Public clsClient As New GarviLin.Client.EvreNiaClient
    Public Function Load_Report_List() As DataTable
        Try
            ' The LEFT JOIN keeps templates whose ReportGroup matches no htNhomTruong.FieldGroup,
            ' and their group columns come back as DBNull.
            Return UDB.SelectTable("SELECT * FROM htBaoCaoFileWord a LEFT JOIN htNhomTruong b ON a.ReportGroup=b.FieldGroup")
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    Public Function Load_ReportGroup_List() As DataTable
        Try
            Return UDB.SelectTable("SELECT * FROM htNhomTruong")
        Catch ex As System.Exception
            Throw ex
        End Try

    End Function
    Public Function Load_TruongHienThi_List(FieldGroup As Integer) As DataTable
        Try
            ' Chon is a constant 0 column placed before the table's own columns on every row, and
            ' the rows follow STT order.
            Return UDB.SelectTable("SELECT 0 AS Chon, * FROM htHienThiTruong WHERE FieldGroup=" & FieldGroup.ToString & " ORDER BY STT")
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    Public Function Load_TruongTimKiem_List(FieldGroup As Integer) As DataTable
        Try
            ' Same shape as Load_TruongHienThi_List, read from htTimKiemTruong instead.
            Return UDB.SelectTable("SELECT 0 AS Chon, * FROM htTimKiemTruong WHERE FieldGroup=" & FieldGroup.ToString & " ORDER BY STT")
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    Public Function Load_File_List(TableName As String, RowID As Integer, ID_can_bo As Integer) As DataTable
        Try
            ' Quotes in TableName are doubled so it stays one SQL literal; for example, O'Hara
            ' becomes 'O''Hara'. FileSize is whole kilobytes by integer division, so a 3000-byte
            ' file shows 2 and anything under 1024 bytes shows 0. FilePath is the SQL Server
            ' FILESTREAM PathName() of FileData.
            Return UDB.SelectTable("SELECT *, DATALENGTH(FileData)/1024  AS FileSize, FileData.PathName()  AS FilePath FROM htFileUpload WHERE TableName='" & Replace(TableName, "'", "''") & "' AND RowID=" & RowID.ToString & " AND ID_can_bo=" & ID_can_bo.ToString)
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    Public Function Load_File_List_CanBo(ID_can_bo As Integer) As DataTable
        Try
            ' Same columns as Load_File_List, covering every upload of one ID_can_bo whatever its
            ' TableName and RowID.
            Return UDB.SelectTable("SELECT *, DATALENGTH(FileData)/1024  AS FileSize, FileData.PathName()  AS FilePath FROM htFileUpload WHERE ID_can_bo=" & ID_can_bo.ToString)
        Catch ex As System.Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Each column name in square brackets is a placeholder, and every occurrence is replaced with
    ''' the row's value for that column. Matching is case sensitive, so [HoTen] leaves [hoten]
    ''' untouched, and a DBNull value becomes empty text. Columns are handled in table order, so a
    ''' value that itself contains a later column's placeholder is replaced again when that column
    ''' comes up.
    ''' </summary>
    Public Sub View_Report(dr As DataRow, ReportDoc As DevExpress.XtraRichEdit.API.Native.Document)
        Dim n As Integer = dr.Table.Columns.Count - 1
        For i As Integer = 0 To n
            ReportDoc.ReplaceAll("[" & dr.Table.Columns(i).ColumnName & "]", dr(i).ToString, SearchOptions.CaseSensitive)
        Next
    End Sub
    ''' <summary>
    ''' ReportID must be Guid text, and the template's stored file name and bytes come back through
    ''' the ByRef arguments of DownloadFile_BaoCaoFileWord.
    ''' </summary>
    Public Sub Load_Report(ReportID As String, ReportDoc As DevExpress.XtraRichEdit.API.Native.Document)

        Dim name As String = ""
        Dim data() As Byte
        DownloadFile_BaoCaoFileWord(ReportID, name, data)

        ' LoadDocument reads from a path, so the bytes are first written to the working directory
        ' under the stored file name, replacing any file already there with that name.
        File.WriteAllBytes(Directory.GetCurrentDirectory & "\" & name, data)
        Try
            ' The content decides the format, so a .docx template loads as well as a .doc one.
            ReportDoc.LoadDocument(Directory.GetCurrentDirectory & "\" & name)
        Finally
            ' Deleting right after loading, or failing to load, leaves no copy of the template in
            ' the working directory.
            File.Delete(Directory.GetCurrentDirectory & "\" & name)
        End Try

    End Sub
    ''' <summary>
    ''' False when the template could not be stored; the reason has been shown.
    ''' </summary>
    Public Function Insert_Report(ReportName As String, ReportFileName As String, ReportGroup As Integer) As Boolean
        Return StoreFile_BaoCaoFileWord(ReportName, ReportFileName, ReportGroup)
    End Function
    ''' <summary>
    ''' Stores ReportDoc as the new content of template ReportID; its id, name and file name stay.
    ''' </summary>
    Public Sub Update_Report(ReportID As String, ReportDoc As DevExpress.XtraRichEdit.API.Native.Document)
        Try
            ' A fresh Guid name keeps this temporary file from clashing with another save or with
            ' a template that has the same name.
            Dim fileBaoCao As String = Directory.GetCurrentDirectory & "\" & Guid.NewGuid().ToString() & ".doc"
            ' The document is always written in the binary Doc format, while the stored
            ' ReportFileName keeps its old extension.
            ReportDoc.SaveDocument(fileBaoCao, DevExpress.XtraRichEdit.DocumentFormat.Doc)
            Dim p(1) As SqlParameter
            ' New Guid throws FormatException on text that is not a Guid, and the catch below
            ' passes its message to Thongbao.
            p(0) = New SqlParameter("@ReportID", New Guid(ReportID))
            p(1) = New SqlParameter("@ReportData", File.ReadAllBytes(fileBaoCao))
            ' The bytes are already held in the parameter, so the file can be removed before the
            ' procedure runs.
            File.Delete(fileBaoCao)
            UDB.ExecuteSP("sp_htBaoCaoFileWord_Update", p)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub


    Private Function StoreFile_BaoCaoFileWord(ReportName As String, ReportFileName As String, ReportGroup As Integer) As Boolean
        Try
            Dim p(4) As SqlParameter
            ' Each call makes a new ReportID, so storing the same file twice gives two templates.
            p(0) = New SqlParameter("@ReportID", System.Guid.NewGuid)
            p(1) = New SqlParameter("@ReportName", ReportName)
            ' Only the part after the last backslash is kept, so C:\Temp\a.doc gives a.doc. A name
            ' without a backslash is kept whole, because LastIndexOf gives -1 and -1 + 1 = 0.
            p(2) = New SqlParameter("@ReportFileName", ReportFileName.Substring(ReportFileName.LastIndexOf("\"c) + 1))
            p(3) = New SqlParameter("@ReportGroup", ReportGroup)
            ' The file is read from the full path given, so it must exist and be readable at call
            ' time; otherwise the message is shown and the function ends with False.
            p(4) = New SqlParameter("@ReportData", IO.File.ReadAllBytes(ReportFileName))
            Return UDB.ExecuteSP("sp_htBaoCaoFileWord_Insert", p)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the procedure gives back a row. No row, or an exception, leaves name
    ''' and data as they were and ends with the Boolean default False.
    ''' </summary>
    Private Function DownloadFile_BaoCaoFileWord(ReportID As String, ByRef name As String, ByRef data() As Byte) As Boolean
        Try
            Dim p(0) As SqlParameter
            Dim dt As DataTable
            p(0) = New SqlParameter("@ReportID", New Guid(ReportID))
            dt = UDB.SelectTableSP("sp_htBaoCaoFileWord_Load", p)
            If dt.Rows.Count > 0 Then
                ' Only the first row is read.
                name = dt.Rows(0)("ReportFileName")
                ' DirectCast needs the column to hold a Byte array; a DBNull there throws
                ' InvalidCastException, which the catch shows.
                data = DirectCast(dt.Rows(0)("ReportData"), Byte())
                Return True
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function
    ''' <summary>
    ''' Returns what UDB.ExecuteSP gives, or 0 after an exception has been shown.
    ''' </summary>
    Public Function Delete_BaoCaoFileWord(ReportID As String) As Integer
        Try
            Dim p(0) As SqlParameter
            p(0) = New SqlParameter("@ReportID", ReportID)
            Return UDB.ExecuteSP("sp_htBaoCaoFileWord_Delete", p)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function

    Public Function StoreFile_FileUpload(FileName As String, FileNameFull As String, RowID As Integer, TableName As String, ID_can_bo As Integer, FileSource As String, FileType As String, UserName As String) As Boolean
        Try
            Dim p(9) As SqlParameter
            p(0) = New SqlParameter("@FileID", System.Guid.NewGuid)
            ' FileName is the local path: its last segment is stored as @FileName and its bytes as
            ' @FileData, while FileNameFull is sent unchanged.
            p(1) = New SqlParameter("@FileName", FileName.Substring(FileName.LastIndexOf("\"c) + 1))
            p(2) = New SqlParameter("@FileNameFull", FileNameFull)
            p(3) = New SqlParameter("@RowID", RowID)
            p(4) = New SqlParameter("@TableName", TableName)
            p(5) = New SqlParameter("@ID_can_bo", ID_can_bo)
            p(6) = New SqlParameter("@FileSource", FileSource)
            p(7) = New SqlParameter("@FileType", FileType)
            p(8) = New SqlParameter("@UserName", UserName)
            p(9) = New SqlParameter("@FileData", System.IO.File.ReadAllBytes(FileName))
            Return UDB.ExecuteSP("sp_htFileUpload_Insert", p)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function
    Public Function DownloadFile_FileUpload(FileID As String, ByRef FileName As String, ByRef data() As Byte) As Boolean
        Try
            Dim p(0) As SqlParameter
            Dim dt As DataTable
            p(0) = New SqlParameter("@FileID", New Guid(FileID))
            dt = UDB.SelectTableSP("sp_htFileUpload_Load", p)
            If dt.Rows.Count > 0 Then
                FileName = dt.Rows(0)("FileName")
                ' Assigned without a cast, so the column value is converted to Byte() at run time.
                data = dt.Rows(0)("FileData")
                Return True
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function
    Public Function Delete_FileUpload(FileID As String) As Integer
        Try
            Dim p(0) As SqlParameter
            p(0) = New SqlParameter("@FileID", FileID)
            Return UDB.ExecuteSP("sp_htFileUpload_Delete", p)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function


    Public Function StoreFile_HoSoAnh(FileName As String, ID_can_bo As Integer, UserName As String) As Boolean
        Try
            Dim p(4) As SqlParameter
            p(0) = New SqlParameter("@FileID", System.Guid.NewGuid)
            p(1) = New SqlParameter("@FileName", FileName.Substring(FileName.LastIndexOf("\"c) + 1))
            p(2) = New SqlParameter("@FileData", System.IO.File.ReadAllBytes(FileName))
            p(3) = New SqlParameter("@ID_can_bo", ID_can_bo)
            p(4) = New SqlParameter("@CreateUserName", UserName)
            Return UDB.ExecuteSP("sp_hrHoSoAnh_Insert", p)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function
    ''' <summary>
    ''' Looks up by ID_can_bo rather than by a file id, and only the first returned row is read.
    ''' </summary>
    Public Function DownloadFile_HoSoAnh(ID_can_bo As Integer, ByRef FileName As String, ByRef data() As Byte) As Boolean
        Try
            Dim p(0) As SqlParameter
            Dim dt As DataTable
            p(0) = New SqlParameter("@ID_can_bo", ID_can_bo)
            dt = UDB.SelectTableSP("sp_hrHoSoAnh_Load", p)
            If dt.Rows.Count > 0 Then
                FileName = dt.Rows(0)("FileName")
                data = dt.Rows(0)("FileData")
                Return True
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function
    Private Function Delete_HoSoAnh(ID_can_bo As Integer) As Integer
        Try
            Dim p(0) As SqlParameter
            p(0) = New SqlParameter("@ID_can_bo", ID_can_bo)
            Return UDB.ExecuteSP("sp_hrHoSoAnh_Delete", p)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function
End Class
