''' <summary>
''' Keeps search-field registrations for a table in step with that table's columns, and passes
''' single insert, update, delete and existence calls through to TimKiemTruong_DAL. Each method
''' creates a new DAL instance and rethrows any exception. ThemTuDong_TruongTimKiem reads the column
''' layout of TableName. For each column not yet registered, it inserts a TimKiemTruong with a
''' running STT, the given FieldGroup, ViewName as WTable and FieldType 1. It returns the last STT
''' used, so a caller can go on numbering across several tables.
''' </summary>
Public Class TimKiemTruong_BLL
    Dim arrTimKiemTruong As ArrayList

    Public Function ThemTuDong_TruongTimKiem(ByVal TableName As String, ByVal ViewName As String, ByVal FieldGroup As Integer, ByVal STT As Integer) As Integer
        Try
            Dim objTimKiemTruong_DAL As New TimKiemTruong_DAL
            Dim dtTable As DataTable = objTimKiemTruong_DAL.Load_Table_TimKiemTruong(TableName)

            'Ghi tên trường từ bảng tìm kiếm vào bảng ht_TimKiemTruong
            For i As Integer = 0 To dtTable.Columns.Count - 1
                ' The existence check is given only the column name, not the table or view name.
                If CheckExist_htTimKiemTruong(dtTable.Columns(i).ColumnName) = False Then
                    Dim objTimKiemTruong As New TimKiemTruong
                    ' STT goes up before it is assigned, and skipped columns use no number. Called
                    ' with STT = 5 and three new columns, they get 6, 7 and 8, and 8 is returned.
                    ' With no new columns, the input value comes back unchanged.
                    STT = STT + 1
                    objTimKiemTruong.STT = STT
                    objTimKiemTruong.FieldID = dtTable.Columns(i).ColumnName
                    objTimKiemTruong.FieldGroup = FieldGroup
                    objTimKiemTruong.WTable = ViewName
                    objTimKiemTruong.FieldType = 1
                    Insert_TimKiemTruong(objTimKiemTruong)
                End If
            Next
            Return STT

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Public Function Insert_TimKiemTruong(ByVal objTimKiemTruong As TimKiemTruong) As Integer
        Try
            Dim objTimKiemTruong_DAL As New TimKiemTruong_DAL
            Return objTimKiemTruong_DAL.Insert_TimKiemTruong(objTimKiemTruong)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Public Function Update_TimKiemTruong(ByVal objTimKiemTruong As TimKiemTruong, ByVal ID As Integer) As Integer
        Try
            Dim objTimKiemTruong_DAL As New TimKiemTruong_DAL
            Return objTimKiemTruong_DAL.Update_TimKiemTruong(objTimKiemTruong, ID)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Public Function Delete_TimKiemTruong(ByVal ID As Integer) As Integer
        Try
            Dim objTimKiemTruong_DAL As New TimKiemTruong_DAL
            Return objTimKiemTruong_DAL.Delete_TimKiemTruong(ID)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Public Function CheckExist_htTimKiemTruong(ByVal FieldID As String) As Boolean
        Try
            Dim objTimKiemTruong_DAL As New TimKiemTruong_DAL
            Return objTimKiemTruong_DAL.CheckExist_TimKiemTruong(FieldID)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

End Class
