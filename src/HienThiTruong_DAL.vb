' Provides data access for field display settings through the UDB helper: a schema-only read of a
' view, plus calls to stored procedures that insert, update, delete and check for settings. The
' constructor configures UDB before any method runs. The BLL creates a fresh instance for every
' call, so that setup is repeated each time. Each method builds an array of SqlParameter objects
' whose names match the procedure's parameters. Exceptions are rethrown to the caller.
Imports System.Data.SqlClient
Imports GarviLin.Machine
Imports System.Data

Public Class HienThiTruong_DAL
    Public Sub New()
        ' The connection string and database type are set on UDB itself, not on this instance, so
        ' every later UDB call uses them.
        UDB.SetConnectionString(gsConnString)
        UDB.SetDBType(DatabaseType.SQLServer)
    End Sub

    Public Function Load_View_HienThiTruong(ByVal ViewName As String) As DataTable
        Try
            ' The condition 1=2 matches no rows, so only the column schema comes back; the BLL
            ' reads only Columns. A view name cannot be passed as a parameter, so it is quoted
            ' before being joined into the SQL.
            Dim sSQL As String = "SELECT * FROM " & QuoteViewName(ViewName) & " WHERE 1=2"
            Return UDB.SelectTable(sSQL)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Splits the name on dots, removes any existing brackets from each part, and then brackets
    ''' every part. For example, "dbo.[My View]" gives "[dbo].[My View]", and "a]b" gives "[a]]b]"
    ''' because QuoteIdentifier doubles a closing bracket.
    ''' </summary>
    Private Shared Function QuoteViewName(ByVal ViewName As String) As String
        Using builder As New SqlCommandBuilder
            Dim parts() As String = ViewName.Split("."c)
            For i As Integer = 0 To parts.Length - 1
                Dim part As String = parts(i).Trim()
                ' Without unquoting, "[v]" would be quoted again as "[[v]]]". The length test
                ' keeps a lone "[" from counting as a bracketed name.
                If part.Length >= 2 AndAlso part.StartsWith("[") AndAlso part.EndsWith("]") Then
                    part = builder.UnquoteIdentifier(part)
                End If
                parts(i) = builder.QuoteIdentifier(part)
            Next
            Return String.Join(".", parts)
        End Using
    End Function

    Public Function Insert_HienThiTruong(ByVal obj As HienThiTruong) As Integer
        Try
            ' The bound 10 gives eleven elements, indexes 0 through 10, and all eleven are filled
            ' below.
            Dim arrParam(10) As SqlParameter

            arrParam(0) = New SqlParameter("@FieldID", obj.FieldID)
            arrParam(1) = New SqlParameter("@FieldGroup", obj.FieldGroup)
            arrParam(2) = New SqlParameter("@ColStatistic", obj.ColStatistic)
            arrParam(3) = New SqlParameter("@FieldName", obj.FieldName)
            arrParam(4) = New SqlParameter("@FieldStatistic", obj.FieldStatistic)
            arrParam(5) = New SqlParameter("@FieldGroupby", obj.FieldGroupby)
            arrParam(6) = New SqlParameter("@FieldSize", obj.FieldSize)
            arrParam(7) = New SqlParameter("@FieldType", obj.FieldType)
            arrParam(8) = New SqlParameter("@DTable", obj.DTable)
            arrParam(9) = New SqlParameter("@STT", obj.STT)
            arrParam(10) = New SqlParameter("@Align", obj.Align)

            ' Returns whatever UDB.ExecuteSP reports for the procedure.
            Return UDB.ExecuteSP("sp_htHienThiTruong_Insert", arrParam)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Update_HienThiTruong(ByVal obj As HienThiTruong, ByVal FieldID As String) As Integer
        Try
            Dim arrParam(10) As SqlParameter

            ' The row to update is identified by the FieldID argument, not by obj.FieldID, so
            ' changing obj.FieldID alone does not choose a different row.
            arrParam(0) = New SqlParameter("@FieldID", FieldID)
            arrParam(1) = New SqlParameter("@FieldGroup", obj.FieldGroup)
            arrParam(2) = New SqlParameter("@ColStatistic", obj.ColStatistic)
            arrParam(3) = New SqlParameter("@FieldName", obj.FieldName)
            arrParam(4) = New SqlParameter("@FieldStatistic", obj.FieldStatistic)
            arrParam(5) = New SqlParameter("@FieldGroupby", obj.FieldGroupby)
            arrParam(6) = New SqlParameter("@FieldSize", obj.FieldSize)
            arrParam(7) = New SqlParameter("@FieldType", obj.FieldType)
            arrParam(8) = New SqlParameter("@DTable", obj.DTable)
            arrParam(9) = New SqlParameter("@STT", obj.STT)
            arrParam(10) = New SqlParameter("@Align", obj.Align)

            Return UDB.ExecuteSP("sp_htHienThiTruong_Update", arrParam)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Delete_HienThiTruong(ByVal FieldID As String) As Integer
        Try
            Dim arrParam(0) As SqlParameter
            arrParam(0) = New SqlParameter("@FieldID", FieldID)

            Return UDB.ExecuteSP("sp_htHienThiTruong_Delete", arrParam)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Delete_HienThiTruong(ByVal FieldID As String, ByVal FieldGroup As String) As Integer
        Try
            ' The bound 1 gives two elements, one for the field and one for the group.
            Dim arrParam(1) As SqlParameter
            arrParam(0) = New SqlParameter("@FieldID", FieldID)
            arrParam(1) = New SqlParameter("@FieldGroup", FieldGroup)

            Return UDB.ExecuteSP("sp_htHienThiTruong_Delete_New", arrParam)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function CheckExist_HienThiTruong(ByVal FieldID As String, ByVal FieldGroup As String) As Boolean
        Try
            Dim arrParam(1) As SqlParameter
            arrParam(0) = New SqlParameter("@FieldID", FieldID)
            arrParam(1) = New SqlParameter("@FieldGroup", FieldGroup)

            Dim dt As DataTable
            ' A setting counts as existing when the procedure returns at least one row; the row
            ' contents are never read.
            dt = UDB.SelectTableSP("sp_htHienThiTruong_CheckExist_New", arrParam)
            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function CheckExist_HienThiTruong(ByVal FieldID As String) As Boolean
        Try
            Dim arrParam(0) As SqlParameter
            arrParam(0) = New SqlParameter("@FieldID", FieldID)

            Dim dt As DataTable
            ' This variant checks FieldID with no group, so a match in any group counts.
            dt = UDB.SelectTableSP("sp_htHienThiTruong_CheckExist", arrParam)
            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
