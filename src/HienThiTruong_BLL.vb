Imports System.Collections
Imports System.Data

Public Class HienThiTruong_BLL
    Private arrHienThiTruong As ArrayList

    ''' <summary>
    ''' Adds a default text setting for each column of ViewName whose name has no "ID_" and that has
    ''' no setting yet in FieldGroup. STT is the last number already used. For example, STT 5 with
    ''' three new columns gives 6, 7 and 8, and 8 is returned. Each insert is its own call, so a
    ''' failure part-way keeps the rows already inserted.
    ''' </summary>
    Public Function ThemTuDong_TimKiemTruong(ByVal ViewName As String, ByVal FieldGroup As Integer, ByVal STT As Integer) As Integer
        Try
            Dim objHienThiTruong_DAL As New HienThiTruong_DAL
            Dim dtTemp As DataTable = objHienThiTruong_DAL.Load_View_HienThiTruong(ViewName)

            Dim i As Integer
            For i = 0 To dtTemp.Columns.Count - 1
                ' Contains is case-sensitive and matches anywhere in the name, so "id_x" is added
                ' and "X_ID_Y" is skipped.
                If Not dtTemp.Columns(i).ColumnName.Contains("ID_") Then
                    If Not CheckExist_htHienThiTruong(dtTemp.Columns(i).ColumnName, CStr(FieldGroup)) Then
                        Dim objHienThiTruong As New HienThiTruong
                        ' The counter only rises for columns actually inserted, so skipped columns
                        ' leave no gap.
                        STT += 1
                        objHienThiTruong.STT = STT

                        objHienThiTruong.FieldID = dtTemp.Columns(i).ColumnName
                        objHienThiTruong.FieldGroup = FieldGroup
                        objHienThiTruong.DTable = ViewName
                        objHienThiTruong.FieldSize = 2
                        objHienThiTruong.Align = 1
                        objHienThiTruong.FieldType = 1

                        Insert_HienThiTruong(objHienThiTruong)
                    End If
                End If
            Next
            Return STT

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Insert_HienThiTruong(ByVal objHienThiTruong As HienThiTruong) As Integer
        Try
            Dim objHienThiTruong_DAL As New HienThiTruong_DAL
            Return objHienThiTruong_DAL.Insert_HienThiTruong(objHienThiTruong)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The separate FieldID argument identifies the row. objHienThiTruong.FieldID is not sent.
    ''' </summary>
    Public Function Update_HienThiTruong(ByVal objHienThiTruong As HienThiTruong, ByVal FieldID As String) As Integer
        Try
            Dim objHienThiTruong_DAL As New HienThiTruong_DAL
            Return objHienThiTruong_DAL.Update_HienThiTruong(objHienThiTruong, FieldID)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Delete_HienThiTruong(ByVal FieldID As String) As Integer
        Try
            Dim objHienThiTruong_DAL As New HienThiTruong_DAL
            Return objHienThiTruong_DAL.Delete_HienThiTruong(FieldID)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes the field of one group only; the overload above deletes FieldID in every group.
    ''' </summary>
    Public Function Delete_HienThiTruong(ByVal FieldID As String, ByVal FieldGroup As String) As Integer
        Try
            Dim objHienThiTruong_DAL As New HienThiTruong_DAL
            Return objHienThiTruong_DAL.Delete_HienThiTruong(FieldID, FieldGroup)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function CheckExist_htHienThiTruong(ByVal FieldID As String, ByVal FieldGroup As String) As Boolean
        Try
            Dim objHienThiTruong_DAL As New HienThiTruong_DAL
            Return objHienThiTruong_DAL.CheckExist_HienThiTruong(FieldID, FieldGroup)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' This overload checks FieldID alone, through a different procedure than the group-scoped
    ''' overload.
    ''' </summary>
    Public Function CheckExist_htHienThiTruong(ByVal FieldID As String) As Boolean
        Try
            Dim objHienThiTruong_DAL As New HienThiTruong_DAL
            Return objHienThiTruong_DAL.CheckExist_HienThiTruong(FieldID)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
