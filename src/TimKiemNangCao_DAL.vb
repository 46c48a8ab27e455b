Imports System.Data.SqlClient
Imports GarviLin.Machine

Public Class TimKiemNangCao_DAL
    ''' <summary>
    ''' The ht_TimKiemTruong row of one search field, with the joins and columns a search needs.
    ''' </summary>
    Public Function Load_Field_Search(ByVal ID As Integer) As DataTable
        Try
            Dim p(0) As SqlParameter
            p(0) = New SqlParameter("@ID", ID)
            Return UDB.SelectTableSP("sp_htTimKiemTruong_Load", p)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
