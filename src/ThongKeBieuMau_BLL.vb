' Passes each ThongKeBieuMau operation straight to a new ThongKeBieuMau_DAL, creating one per
' call, and returns the result unchanged, holding no state between calls. Load_ThongKeBieuMau_List
' has two overloads, one without arguments and one taking an id, and each forwards to the DAL
' method of the same shape. As in the groups layer, update takes the row id separately from the
' object that carries the new values.
Imports System.Data.SqlClient
Public Class ThongKeBieuMau_BLL
    Dim arrThongKeBieuMau As ArrayList

    Public Sub New()
        Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function Load_ThongKeBieuMau_List() As DataTable
        Try
            Dim dal As New ThongKeBieuMau_DAL
            Return dal.Load_ThongKeBieuMau_List
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Forwards the id to the DAL overload of the same name, which decides which rows come back.
    ''' </summary>
    Public Function Load_ThongKeBieuMau_List(ID_thong_ke_bieu_mau As Integer) As DataTable
        Try
            Dim dal As New ThongKeBieuMau_DAL
            Return dal.Load_ThongKeBieuMau_List(ID_thong_ke_bieu_mau)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function Insert_ThongKeBieuMau(objThongKeBieuMau As ThongKeBieuMau) As Integer
        Try
            Dim dal As New ThongKeBieuMau_DAL
            Return dal.Insert_ThongKeBieuMau(objThongKeBieuMau)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' The id given here, not the object's ID_thong_ke_bieu_mau, is what is passed to pick the row.
    ''' </summary>
    Public Function Update_ThongKeBieuMau(objThongKeBieuMau As ThongKeBieuMau, ID_thong_ke_bieu_mau As Integer) As Integer
        Try
            Dim dal As New ThongKeBieuMau_DAL
            Return dal.Update_ThongKeBieuMau(objThongKeBieuMau, ID_thong_ke_bieu_mau)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function Delete_ThongKeBieuMau(ID_thong_ke_bieu_mau As Integer) As Integer
        Try
            Dim dal As New ThongKeBieuMau_DAL
            Return dal.Delete_ThongKeBieuMau(ID_thong_ke_bieu_mau)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function CheckExist_htThongKeBieuMau(ID_thong_ke_bieu_mau As Integer) As Boolean
        Try
            Dim dal As New ThongKeBieuMau_DAL
            Return dal.CheckExist_ThongKeBieuMau(ID_thong_ke_bieu_mau)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
