<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileUploadDocument
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdViewFileUpload = New System.Windows.Forms.DataGridView()
        Me.FileName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FileNameFull = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FileSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreateDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreateUserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilePath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdUploadFile = New System.Windows.Forms.ToolStripButton()
        Me.cmdViewFile = New System.Windows.Forms.ToolStripButton()
        Me.cmdDeleteFile = New System.Windows.Forms.ToolStripButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.grdViewFileUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdViewFileUpload
        '
        Me.grdViewFileUpload.AllowUserToAddRows = False
        Me.grdViewFileUpload.AllowUserToDeleteRows = False
        Me.grdViewFileUpload.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdViewFileUpload.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdViewFileUpload.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.AppWorkspace
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewFileUpload.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdViewFileUpload.ColumnHeadersHeight = 40
        Me.grdViewFileUpload.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FileName, Me.FileNameFull, Me.FileSize, Me.CreateDate, Me.CreateUserName, Me.FilePath})
        Me.grdViewFileUpload.Location = New System.Drawing.Point(3, 28)
        Me.grdViewFileUpload.Name = "grdViewFileUpload"
        Me.grdViewFileUpload.ReadOnly = True
        Me.grdViewFileUpload.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Red
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewFileUpload.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdViewFileUpload.RowHeadersWidth = 20
        Me.grdViewFileUpload.Size = New System.Drawing.Size(1019, 469)
        Me.grdViewFileUpload.TabIndex = 379
        '
        'FileName
        '
        Me.FileName.DataPropertyName = "FileName"
        Me.FileName.HeaderText = "Tên file"
        Me.FileName.Name = "FileName"
        Me.FileName.ReadOnly = True
        Me.FileName.Width = 200
        '
        'FileNameFull
        '
        Me.FileNameFull.DataPropertyName = "FileNameFull"
        Me.FileNameFull.HeaderText = "Tên tài liệu"
        Me.FileNameFull.Name = "FileNameFull"
        Me.FileNameFull.ReadOnly = True
        Me.FileNameFull.Width = 250
        '
        'FileSize
        '
        Me.FileSize.DataPropertyName = "FileSize"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "###,###"
        Me.FileSize.DefaultCellStyle = DataGridViewCellStyle7
        Me.FileSize.HeaderText = "Kích thước"
        Me.FileSize.Name = "FileSize"
        Me.FileSize.ReadOnly = True
        Me.FileSize.Width = 50
        '
        'CreateDate
        '
        Me.CreateDate.DataPropertyName = "CreateDate"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "dd/MM/yyyy"
        Me.CreateDate.DefaultCellStyle = DataGridViewCellStyle8
        Me.CreateDate.HeaderText = "Ngày tạo"
        Me.CreateDate.Name = "CreateDate"
        Me.CreateDate.ReadOnly = True
        Me.CreateDate.Width = 80
        '
        'CreateUserName
        '
        Me.CreateUserName.DataPropertyName = "CreateUserName"
        Me.CreateUserName.HeaderText = "Người tạo"
        Me.CreateUserName.Name = "CreateUserName"
        Me.CreateUserName.ReadOnly = True
        '
        'FilePath
        '
        Me.FilePath.DataPropertyName = "FilePath"
        Me.FilePath.HeaderText = "Nơi lưu trữ file"
        Me.FilePath.Name = "FilePath"
        Me.FilePath.ReadOnly = True
        Me.FilePath.Width = 300
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog"
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdUploadFile, Me.cmdViewFile, Me.cmdDeleteFile})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(1025, 25)
        Me.ToolStrip.TabIndex = 380
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdUploadFile
        '
        Me.cmdUploadFile.Image = My.Resources.Resources.folder
        Me.cmdUploadFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdUploadFile.Name = "cmdUploadFile"
        Me.cmdUploadFile.Size = New System.Drawing.Size(94, 22)
        Me.cmdUploadFile.Text = "Upload file"
        '
        'cmdViewFile
        '
        Me.cmdViewFile.Image = My.Resources.Resources.ChuyenLop
        Me.cmdViewFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdViewFile.Name = "cmdViewFile"
        Me.cmdViewFile.Size = New System.Drawing.Size(112, 22)
        Me.cmdViewFile.Text = "Download file"
        '
        'cmdDeleteFile
        '
        Me.cmdDeleteFile.Image = My.Resources.Resources.Delete
        Me.cmdDeleteFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDeleteFile.Name = "cmdDeleteFile"
        Me.cmdDeleteFile.Size = New System.Drawing.Size(74, 22)
        Me.cmdDeleteFile.Text = "Xóa file"
        '
        'FileUploadDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.grdViewFileUpload)
        Me.Name = "FileUploadDocument"
        Me.Size = New System.Drawing.Size(1025, 500)
        CType(Me.grdViewFileUpload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdViewFileUpload As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdUploadFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdViewFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDeleteFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FileName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileNameFull As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreateDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreateUserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilePath As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
