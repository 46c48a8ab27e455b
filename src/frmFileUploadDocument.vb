''' <summary>
''' Lists every stored file of one staff member and stores new uploads under the table, source,
''' type and user name it is opened with.
''' </summary>
Public Class frmFileUploadDocument
    Private mTableName As String = ""
    Private mID_can_bo As Integer = 0
    Private mFileSource As String = ""
    Private mFileType As String = ""
    Private mUserName As String = ""

    ''' <summary>
    ''' The fields must be set before the form is shown, because the Load handler reads them.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal TableName As String, ByVal ID_can_bo As Integer, ByVal FileSource As String, ByVal FileType As String, ByVal UserName As String)
        mTableName = TableName
        mID_can_bo = ID_can_bo
        mFileSource = FileSource
        mFileType = FileType
        mUserName = UserName
        MyBase.ShowDialog()
    End Sub

    Private Sub frmFileUploadDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Load_FileUpload keeps the context that uploads are stored under; the list then shows
            ' all of the staff member's files, and mUpLoad_Hoso makes refreshes show them too.
            FileUploadDocument1.Load_FileUpload(mTableName, 0, mID_can_bo, mFileSource, mFileType, mUserName)
            FileUploadDocument1.mUpLoad_Hoso = True
            FileUploadDocument1.Load_FileUpload_CanBo(mID_can_bo, mUserName)
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
