Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports GarviLin.Machine


Public Class ThongKeSoLieu_DAL


    ''' <summary>
    ''' Prepends a constant STT column of 0, which ThongKeSoLieu later numbers from 1.
    ''' </summary>
    Public Function Load_Table(ByVal TableName As String) As DataTable
        Return UDB.SelectTable("SELECT 0 AS STT, * FROM " & TableName)
    End Function

    ''' <summary>
    ''' Params may be Nothing when a query has no parameters.
    ''' </summary>
    Public Function Load_Data(ByVal strSQL As String, Optional ByVal Params() As SqlParameter = Nothing) As DataTable
        Return UDB.SelectTable(strSQL, Params)
    End Function

End Class
