Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports GarviLin.Machine
Imports GarviLin.Client


''' <summary>
''' Wraps each read and write of the htThongKeBieuMau table in one call to UDB, passing values as
''' SqlParameter objects; every method rethrows any exception to its caller.
''' </summary>
Public Class ThongKeBieuMau_DAL
    Public Function Load_ThongKeBieuMau_List() As DataTable
        Try
            ' Reads every row and column with no filter; the overload below narrows the result to
            ' one ID through a stored procedure.
            Return UDB.SelectTable("SELECT * FROM htThongKeBieuMau")
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function Load_ThongKeBieuMau_List(ByVal ID_thong_ke_bieu_mau As Integer) As DataTable
        Try
            ' VB array bounds are inclusive, so ParamArr(0) holds exactly one parameter.
            Dim ParamArr(0) As SqlParameter

            ' The parameter name has to match the one the stored procedure declares.
            ParamArr(0) = New SqlParameter("@ID_thong_ke_bieu_mau", ID_thong_ke_bieu_mau)
            Return UDB.SelectTableSP("sp_htThongKeBieuMau_Load_List", ParamArr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function Insert_ThongKeBieuMau(ByVal obj As ThongKeBieuMau) As Integer
        Try
            ' Five slots, 0 to 4: only the name, category table, ID field, name field and title
            ' are sent, and no ID is passed, so the procedure has to produce it.
            Dim ParamArr(4) As SqlParameter

            ParamArr(0) = New SqlParameter("@Ten_thong_ke_bieu_mau", obj.Ten_thong_ke_bieu_mau)
            ParamArr(1) = New SqlParameter("@CategoryTable", obj.CategoryTable)
            ParamArr(2) = New SqlParameter("@CategoryFieldID", obj.CategoryFieldID)
            ParamArr(3) = New SqlParameter("@CategoryFieldName", obj.CategoryFieldName)
            ParamArr(4) = New SqlParameter("@Tieu_de_bieu_mau", obj.Tieu_de_bieu_mau)

            Return UDB.ExecuteSP("sp_htThongKeBieuMau_Insert", ParamArr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function Update_ThongKeBieuMau(ByVal obj As ThongKeBieuMau, ByVal ID_thong_ke_bieu_mau As Integer) As Integer
        Try
            ' Six slots: the ID comes first, then the same five fields the insert sends.
            Dim ParamArr(5) As SqlParameter

            ParamArr(0) = New SqlParameter("@ID_thong_ke_bieu_mau", ID_thong_ke_bieu_mau)
            ParamArr(1) = New SqlParameter("@Ten_thong_ke_bieu_mau", obj.Ten_thong_ke_bieu_mau)
            ParamArr(2) = New SqlParameter("@CategoryTable", obj.CategoryTable)
            ParamArr(3) = New SqlParameter("@CategoryFieldID", obj.CategoryFieldID)
            ParamArr(4) = New SqlParameter("@CategoryFieldName", obj.CategoryFieldName)
            ParamArr(5) = New SqlParameter("@Tieu_de_bieu_mau", obj.Tieu_de_bieu_mau)

            Return UDB.ExecuteSP("sp_htThongKeBieuMau_Update", ParamArr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function Delete_ThongKeBieuMau(ByVal ID_thong_ke_bieu_mau As Integer) As Integer
        Try
            Dim ParamArr(0) As SqlParameter

            ParamArr(0) = New SqlParameter("@ID_thong_ke_bieu_mau", ID_thong_ke_bieu_mau)
            Return UDB.ExecuteSP("sp_htThongKeBieuMau_Delete", ParamArr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function CheckExist_ThongKeBieuMau(ByVal ID_thong_ke_bieu_mau As Integer) As Boolean
        Try
            Dim ParamArr(0) As SqlParameter

            ParamArr(0) = New SqlParameter("@ID_thong_ke_bieu_mau", ID_thong_ke_bieu_mau)
            ' VB's implicit conversion turns the scalar into a Boolean, so a numeric zero reads as
            ' False and any other number as True.
            Return UDB.ExecuteScalar("sp_htThongKeBieuMau_CheckExist", ParamArr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
