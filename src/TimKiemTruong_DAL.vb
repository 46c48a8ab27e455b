' Runs the sp_htTimKiemTruong stored procedures for insert, update, delete and existence checks
' through the shared UDB helper. It builds SqlParameter arrays from a TimKiemTruong object. It
' also reads the column layout of any table with a direct query. Every method wraps its work in
' Try and rethrows the exception to the business layer.
Imports System.Data.SqlClient
Imports GarviLin.Machine

Public Class TimKiemTruong_DAL

    Public Function Load_Table_TimKiemTruong(ByVal TableName As String) As DataTable
        Try

            ' WHERE 1=2 is never true, so no rows come back, but the DataTable still carries every
            ' column, and those columns are what the business layer iterates. TableName is placed
            ' into the SQL text as is, so it has to be a name the database can resolve.
            Return UDB.SelectTable("SELECT * FROM " & TableName & " WHERE 1=2")
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Public Function Insert_TimKiemTruong(ByVal obj As TimKiemTruong) As Integer
        Try
            Const sp As String = "sp_htTimKiemTruong_Insert"
            ' args(10) declares eleven elements, indices 0 to 10, one per parameter. The parameter
            ' names must match the ones the stored procedure declares.
            Dim args(10) As SqlParameter
            args(0) = New SqlParameter("@FieldGroup", obj.FieldGroup)
            args(1) = New SqlParameter("@STT", obj.STT)
            args(2) = New SqlParameter("@FieldName", obj.FieldName)
            args(3) = New SqlParameter("@FieldStatistic", obj.FieldStatistic)
            args(4) = New SqlParameter("@FieldID", obj.FieldID)
            args(5) = New SqlParameter("@FieldType", obj.FieldType)
            args(6) = New SqlParameter("@DTable", obj.DTable)
            args(7) = New SqlParameter("@DFieldID", obj.DFieldID)
            args(8) = New SqlParameter("@DFieldName", obj.DFieldName)
            args(9) = New SqlParameter("@WTable", obj.WTable)
            args(10) = New SqlParameter("@FieldSelect", obj.FieldSelect)

            Return UDB.ExecuteSP(sp, args)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Public Function Update_TimKiemTruong(ByVal obj As TimKiemTruong, ByVal ID As Integer) As Integer
        Try
            Const sp As String = "sp_htTimKiemTruong_Update"
            ' Twelve slots: @ID first, then the same eleven fields in the same order as the
            ' insert.
            Dim args(11) As SqlParameter
            args(0) = New SqlParameter("@ID", ID)
            args(1) = New SqlParameter("@FieldGroup", obj.FieldGroup)
            args(2) = New SqlParameter("@STT", obj.STT)
            args(3) = New SqlParameter("@FieldName", obj.FieldName)
            args(4) = New SqlParameter("@FieldStatistic", obj.FieldStatistic)
            args(5) = New SqlParameter("@FieldID", obj.FieldID)
            args(6) = New SqlParameter("@FieldType", obj.FieldType)
            args(7) = New SqlParameter("@DTable", obj.DTable)
            args(8) = New SqlParameter("@DFieldID", obj.DFieldID)
            args(9) = New SqlParameter("@DFieldName", obj.DFieldName)
            args(10) = New SqlParameter("@WTable", obj.WTable)
            args(11) = New SqlParameter("@FieldSelect", obj.FieldSelect)

            Return UDB.ExecuteSP(sp, args)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Public Function Delete_TimKiemTruong(ByVal ID As Integer) As Integer
        Try
            Const sp As String = "sp_htTimKiemTruong_Delete"
            ' A one-element array, since the procedure takes only the record ID.
            Dim args(0) As SqlParameter
            args(0) = New SqlParameter("@ID", ID)

            Return UDB.ExecuteSP(sp, args)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Public Function CheckExist_TimKiemTruong(ByVal FieldID As String) As Boolean
        Try
            Const sp As String = "sp_htTimKiemTruong_CheckExist"
            Dim args(0) As SqlParameter
            args(0) = New SqlParameter("@FieldID", FieldID)

            Dim dtTable As DataTable = UDB.SelectTableSP(sp, args)
            ' A record counts as existing when the procedure returns at least one row, and an
            ' empty result gives False.
            If dtTable.Rows.Count > 0 Then Return True Else Return False
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

End Class
