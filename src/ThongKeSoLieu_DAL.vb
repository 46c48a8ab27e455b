Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports GarviLin.Machine


Public Class ThongKeSoLieu_DAL


    Public Function Load_Table(ByVal TableName As String) As DataTable
        Dim dt As New DataTable
        dt = UDB.SelectTable("SELECT 0 AS STT, * FROM " & TableName)
        Return dt
    End Function

    Public Function Load_Data(ByVal strSQL As String, Optional ByVal Params() As SqlParameter = Nothing) As DataTable
        Dim dt As New DataTable
        dt = UDB.SelectTable(strSQL, Params)
        Return dt
    End Function

End Class
