' Passes each group operation straight to a new ThongKeBieuMauGroups_DAL, creating one per call,
' and returns its result unchanged, holding no state between calls. A group row is picked by the
' pair ID_thong_ke_bieu_mau and GroupTable, which update, delete and the existence check take as
' separate arguments.
Imports System.Data.SqlClient
Public Class ThongKeBieuMauGroups_BLL
    Dim arrThongKeBieuMauGroups As ArrayList

    Public Sub New()
        Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function Load_ThongKeBieuMauGroups_List(ID_thong_ke_bieu_mau As Integer) As DataTable
        Try
            Dim dal As New ThongKeBieuMauGroups_DAL
            Return dal.Load_ThongKeBieuMauGroups_List(ID_thong_ke_bieu_mau)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function Insert_ThongKeBieuMauGroups(objThongKeBieuMauGroups As ThongKeBieuMauGroups) As Integer
        Try
            Dim dal As New ThongKeBieuMauGroups_DAL
            Return dal.Insert_ThongKeBieuMauGroups(objThongKeBieuMauGroups)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' The row is found by the pair given here, not by the object's own ID_thong_ke_bieu_mau and
    ''' GroupTable, which are not read.
    ''' </summary>
    Public Function Update_ThongKeBieuMauGroups(objThongKeBieuMauGroups As ThongKeBieuMauGroups, ID_thong_ke_bieu_mau As Integer, GroupTable As String) As Integer
        Try
            Dim dal As New ThongKeBieuMauGroups_DAL
            Return dal.Update_ThongKeBieuMauGroups(objThongKeBieuMauGroups, ID_thong_ke_bieu_mau, GroupTable)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function Delete_ThongKeBieuMauGroups(ID_thong_ke_bieu_mau As Integer, GroupTable As String) As Integer
        Try
            Dim dal As New ThongKeBieuMauGroups_DAL
            Return dal.Delete_ThongKeBieuMauGroups(ID_thong_ke_bieu_mau, GroupTable)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function CheckExist_htThongKeBieuMauGroups(ID_thong_ke_bieu_mau As Integer, GroupTable As String) As Boolean
        Try
            Dim dal As New ThongKeBieuMauGroups_DAL
            Return dal.CheckExist_ThongKeBieuMauGroups(ID_thong_ke_bieu_mau, GroupTable)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
