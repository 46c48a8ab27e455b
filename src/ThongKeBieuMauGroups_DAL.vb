' Maps each ThongKeBieuMauGroups operation onto one stored procedure through UDB, building a
' SqlParameter array whose names must match those the procedure expects. Errors are rethrown
' rather than shown, leaving the handling to the caller. Insert takes every value from the object,
' while update, delete and the existence check locate the row by the pair ID_thong_ke_bieu_mau and
' GroupTable passed as arguments.
Imports System.Data.SqlClient
Imports GarviLin.Machine
Public Class ThongKeBieuMauGroups_DAL
    Public Function Load_ThongKeBieuMauGroups_List(ID_thong_ke_bieu_mau As Integer) As DataTable
        Try
            Dim p(0) As SqlParameter
            ' Every group belonging to one ThongKeBieuMau id is loaded in a single call.
            p(0) = New SqlParameter("@ID_thong_ke_bieu_mau", ID_thong_ke_bieu_mau)
            Return UDB.SelectTableSP("sp_htThongKeBieuMauGroups_Load_List", p)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Only these six values reach the procedure. The object's GroupFieldStatistic is not sent.
    ''' </summary>
    Public Function Insert_ThongKeBieuMauGroups(obj As ThongKeBieuMauGroups) As Integer
        Try
            Dim p(5) As SqlParameter
            p(0) = New SqlParameter("@GroupTable", obj.GroupTable)
            p(1) = New SqlParameter("@GroupFieldID", obj.GroupFieldID)
            p(2) = New SqlParameter("@GroupFieldName", obj.GroupFieldName)
            p(3) = New SqlParameter("@GroupFieldWidth", obj.GroupFieldWidth)
            p(4) = New SqlParameter("@GroupName", obj.GroupName)
            p(5) = New SqlParameter("@ID_thong_ke_bieu_mau", obj.ID_thong_ke_bieu_mau)
            Return UDB.ExecuteSP("sp_htThongKeBieuMauGroups_Insert", p)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The first two parameters come from the arguments rather than from obj, and
    ''' GroupFieldStatistic and GroupViewName are not sent.
    ''' </summary>
    Public Function Update_ThongKeBieuMauGroups(obj As ThongKeBieuMauGroups, ID_thong_ke_bieu_mau As Integer, GroupTable As String) As Integer

        Try
            Dim p(5) As SqlParameter
            p(0) = New SqlParameter("@ID_thong_ke_bieu_mau", ID_thong_ke_bieu_mau)
            p(1) = New SqlParameter("@GroupTable", GroupTable)
            p(2) = New SqlParameter("@GroupFieldID", obj.GroupFieldID)
            p(3) = New SqlParameter("@GroupFieldName", obj.GroupFieldName)
            p(4) = New SqlParameter("@GroupFieldWidth", obj.GroupFieldWidth)
            p(5) = New SqlParameter("@GroupName", obj.GroupName)
            Return UDB.ExecuteSP("sp_htThongKeBieuMauGroups_Update", p)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Public Function Delete_ThongKeBieuMauGroups(ID_thong_ke_bieu_mau As Integer, GroupTable As String) As Integer
        Try
            Dim p(1) As SqlParameter
            p(0) = New SqlParameter("@ID_thong_ke_bieu_mau", ID_thong_ke_bieu_mau)
            p(1) = New SqlParameter("@GroupTable", GroupTable)
            Return UDB.ExecuteSP("sp_htThongKeBieuMauGroups_Delete", p)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function CheckExist_ThongKeBieuMauGroups(ID_thong_ke_bieu_mau As Integer, GroupTable As String) As Boolean
        Try
            Dim p(1) As SqlParameter
            p(0) = New SqlParameter("@ID_thong_ke_bieu_mau", ID_thong_ke_bieu_mau)
            p(1) = New SqlParameter("@GroupTable", GroupTable)
            ' The result of UDB.ExecuteScalar is turned into a Boolean by VB's implicit
            ' conversion, so a numeric 0 reads as False and any other number as True.
            Return UDB.ExecuteScalar("sp_htThongKeBieuMauGroups_CheckExist", p)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
