' Lists, uploads, saves and deletes files through Reports, either for one table row and staff ID
' or for a whole staff ID. One of the two Load methods must run first, because they set the
' context fields that the button handlers reuse later. After an upload or delete, the grid is
' reloaded from the source that mUpLoad_Hoso selects.
Imports System.Windows.Forms
Public Class FileUploadDocument
    ''' <summary>
    ''' These defaults are what an upload uses if it happens before any Load call.
    ''' </summary>
    Private mRowID As Int32 = 1
    Private mTableName As String = "abc"
    Public mID_can_bo As Integer = 0
    Private mFileSource As String = "Upload"
    Private mFileType As String = "QĐ"

    Private mUserName As String = ""
    ''' <summary>
    ''' When True, reloads after an upload or delete use the staff-wide list. Load_FileUpload_CanBo
    ''' does not set it, so callers must set it themselves to match the list they loaded.
    ''' </summary>
    Public mUpLoad_Hoso As Boolean = False
    ''' <summary>
    ''' Keeps all six values for later uploads, then binds the grid to the files that match the
    ''' table, row and staff ID.
    ''' </summary>
    Public Sub Load_FileUpload(ByVal TableName As String, ByVal RowID As Int32, ByVal ID_can_bo As Integer, ByVal FileSource As String, ByVal FileType As String, ByVal UserName As String)
        mTableName = TableName
        mRowID = RowID
        mID_can_bo = ID_can_bo
        mFileSource = FileSource
        mFileType = FileType
        mUserName = UserName

        Dim myReports As New Reports
        SetUpDataGridView(grdViewFileUpload)
        grdViewFileUpload.DataSource = myReports.Load_File_List(mTableName, mRowID, ID_can_bo).DefaultView
    End Sub
    ''' <summary>
    ''' Updates only the staff ID and user name. The table, row, source and type keep their earlier
    ''' values, and later uploads still pass them to StoreFile_FileUpload.
    ''' </summary>
    Public Sub Load_FileUpload_CanBo(ByVal ID_can_bo As Integer, ByVal UserName As String)
        mUserName = UserName
        mID_can_bo = ID_can_bo
        Dim myReports As New Reports
        SetUpDataGridView(grdViewFileUpload)
        grdViewFileUpload.DataSource = myReports.Load_File_List_CanBo(ID_can_bo).DefaultView
    End Sub
    Private Sub cmdUploadFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUploadFile.Click

        Dim FileDialog As New System.Windows.Forms.OpenFileDialog
        Dim myReports As New Reports
        Dim FileName As String
        Dim FileNameFull As String
        FileDialog.CheckFileExists = True
        FileDialog.AddExtension = True
        FileDialog.Multiselect = True
        FileDialog.Filter = "PDF files (*.pdf)|*.pdf|DOC files(*.doc)|*.doc|DOCX files(*.docx)|*.docx|All files(*.*)|*.*"
        If FileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            FileName = ""
            For Each FileNameFull In FileDialog.FileNames
                ' Takes the text after the last backslash, so "C:\Docs\a.pdf" gives "a.pdf". With
                ' no backslash, LastIndexOf returns -1 and the whole string is kept.
                FileName = FileNameFull.Substring(FileNameFull.LastIndexOf("\"c) + 1)
                ' Each selected file is stored by its own call, all with the same context values.
                myReports.StoreFile_FileUpload(FileNameFull, FileName, mRowID, mTableName, mID_can_bo, mFileSource, mFileType, mUserName)

            Next

            ' The grid is refreshed once, after every selected file has been stored.
            If mUpLoad_Hoso = True Then
                grdViewFileUpload.DataSource = myReports.Load_File_List_CanBo(mID_can_bo).DefaultView
            Else
                grdViewFileUpload.DataSource = myReports.Load_File_List(mTableName, mRowID, mID_can_bo).DefaultView
            End If


            Thongbao("Đã upload file thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End If

    End Sub

    Private Sub cmdViewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewFile.Click
        Try
            Dim FileDialog As FolderBrowserDialog
            FileDialog = New FolderBrowserDialog
            FileDialog.ShowNewFolderButton = True

            If FileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim myReports As New Reports
                Dim FileData() As Byte
                ' If the grid has no current row, this throws, and the Catch below shows the
                ' message.
                Dim fileID As String = grdViewFileUpload.CurrentRow.DataBoundItem("FileID").ToString
                Dim FileName As String = ""
                ' FileName and FileData go in empty and are read afterwards as the stored file's
                ' name and bytes.
                myReports.DownloadFile_FileUpload(fileID, FileName, FileData)
                '  Save to your local directory

                Dim localPath As String = FileDialog.SelectedPath & "\" & System.IO.Path.GetFileName(FileName)
                ' WriteAllBytes replaces any existing file with the same name in the chosen
                ' folder.
                System.IO.File.WriteAllBytes(localPath, FileData)
                ' Opens the saved copy with the program the system associates with its type.
                System.Diagnostics.Process.Start(localPath)
            End If
        Catch ex As Exception
            ' A failure in the download, write or open step is shown to the user rather than
            ' passed to the caller.
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdDeleteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteFile.Click
        Try
            ' Any answer but Yes leaves the file untouched.
            If Thongbao("Chắc chắn bạn muốn xóa file dữ liệu này không?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) <> vbYes Then Exit Sub
            Dim myReports As New Reports
            Dim fileID As String = grdViewFileUpload.CurrentRow.DataBoundItem("FileID").ToString

            ' The delete runs before the reload, so the refreshed grid no longer shows the row.
            myReports.Delete_FileUpload(fileID)
            If mUpLoad_Hoso = True Then
                grdViewFileUpload.DataSource = myReports.Load_File_List_CanBo(mID_can_bo).DefaultView
            Else

                grdViewFileUpload.DataSource = myReports.Load_File_List(mTableName, mRowID, mID_can_bo).DefaultView
            End If

            Call Thongbao("Đã xóa file thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
