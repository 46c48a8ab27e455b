<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFieldManager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdSaveField = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddField = New System.Windows.Forms.ToolStripButton()
        Me.cmdDeleteField = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.cmbID_nhom_truong = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdViewTruongHienThi = New System.Windows.Forms.DataGridView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabHienThi = New System.Windows.Forms.TabPage()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.TabTimKiem = New System.Windows.Forms.TabPage()
        Me.chkTruongDanhMuc = New System.Windows.Forms.CheckBox()
        Me.chkAll1 = New System.Windows.Forms.CheckBox()
        Me.grdViewTruongTimKiem = New System.Windows.Forms.DataGridView()
        Me.ToolStrip.SuspendLayout()
        CType(Me.grdViewTruongHienThi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabHienThi.SuspendLayout()
        Me.TabTimKiem.SuspendLayout()
        CType(Me.grdViewTruongTimKiem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSaveField, Me.cmdAddField, Me.cmdDeleteField, Me.cmdClose})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(1009, 25)
        Me.ToolStrip.TabIndex = 367
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdSaveField
        '
        Me.cmdSaveField.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Save
        Me.cmdSaveField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSaveField.Name = "cmdSaveField"
        Me.cmdSaveField.Size = New System.Drawing.Size(53, 22)
        Me.cmdSaveField.Text = "Lưu"
        '
        'cmdAddField
        '
        Me.cmdAddField.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Add
        Me.cmdAddField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddField.Name = "cmdAddField"
        Me.cmdAddField.Size = New System.Drawing.Size(111, 22)
        Me.cmdAddField.Text = "Thêm trường"
        '
        'cmdDeleteField
        '
        Me.cmdDeleteField.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Delete
        Me.cmdDeleteField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDeleteField.Name = "cmdDeleteField"
        Me.cmdDeleteField.Size = New System.Drawing.Size(99, 22)
        Me.cmdDeleteField.Text = "Xóa trường"
        '
        'cmdClose
        '
        Me.cmdClose.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 22)
        Me.cmdClose.Text = "Thoát"
        '
        'cmbID_nhom_truong
        '
        Me.cmbID_nhom_truong.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbID_nhom_truong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_nhom_truong.Items.AddRange(New Object() {"Biên chế", "Hợp đồng dài hạn", "Hợp đồng ngắn hạn"})
        Me.cmbID_nhom_truong.Location = New System.Drawing.Point(744, 28)
        Me.cmbID_nhom_truong.Name = "cmbID_nhom_truong"
        Me.cmbID_nhom_truong.Size = New System.Drawing.Size(261, 24)
        Me.cmbID_nhom_truong.TabIndex = 372
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(643, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 16)
        Me.Label3.TabIndex = 371
        Me.Label3.Text = "Nhóm trường:"
        '
        'grdViewTruongHienThi
        '
        Me.grdViewTruongHienThi.AllowUserToAddRows = False
        Me.grdViewTruongHienThi.AllowUserToDeleteRows = False
        Me.grdViewTruongHienThi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdViewTruongHienThi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdViewTruongHienThi.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.AppWorkspace
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewTruongHienThi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdViewTruongHienThi.ColumnHeadersHeight = 25
        Me.grdViewTruongHienThi.Location = New System.Drawing.Point(2, 31)
        Me.grdViewTruongHienThi.Name = "grdViewTruongHienThi"
        Me.grdViewTruongHienThi.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Red
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewTruongHienThi.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdViewTruongHienThi.RowHeadersWidth = 20
        Me.grdViewTruongHienThi.Size = New System.Drawing.Size(996, 368)
        Me.grdViewTruongHienThi.TabIndex = 379
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabHienThi)
        Me.TabControl1.Controls.Add(Me.TabTimKiem)
        Me.TabControl1.Location = New System.Drawing.Point(0, 31)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1009, 431)
        Me.TabControl1.TabIndex = 380
        '
        'TabHienThi
        '
        Me.TabHienThi.Controls.Add(Me.chkAll)
        Me.TabHienThi.Controls.Add(Me.grdViewTruongHienThi)
        Me.TabHienThi.Location = New System.Drawing.Point(4, 25)
        Me.TabHienThi.Name = "TabHienThi"
        Me.TabHienThi.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHienThi.Size = New System.Drawing.Size(1001, 402)
        Me.TabHienThi.TabIndex = 0
        Me.TabHienThi.Text = "Trường thông tin hiển thị"
        Me.TabHienThi.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.BackColor = System.Drawing.Color.Transparent
        Me.chkAll.Location = New System.Drawing.Point(35, 6)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(104, 24)
        Me.chkAll.TabIndex = 380
        Me.chkAll.Text = "Chọn tất cả"
        Me.chkAll.UseVisualStyleBackColor = False
        '
        'TabTimKiem
        '
        Me.TabTimKiem.Controls.Add(Me.chkTruongDanhMuc)
        Me.TabTimKiem.Controls.Add(Me.chkAll1)
        Me.TabTimKiem.Controls.Add(Me.grdViewTruongTimKiem)
        Me.TabTimKiem.Location = New System.Drawing.Point(4, 25)
        Me.TabTimKiem.Name = "TabTimKiem"
        Me.TabTimKiem.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTimKiem.Size = New System.Drawing.Size(916, 351)
        Me.TabTimKiem.TabIndex = 1
        Me.TabTimKiem.Text = "Trường thông tin tìm kiếm"
        Me.TabTimKiem.UseVisualStyleBackColor = True
        '
        'chkTruongDanhMuc
        '
        Me.chkTruongDanhMuc.BackColor = System.Drawing.Color.Transparent
        Me.chkTruongDanhMuc.Location = New System.Drawing.Point(352, 4)
        Me.chkTruongDanhMuc.Name = "chkTruongDanhMuc"
        Me.chkTruongDanhMuc.Size = New System.Drawing.Size(192, 24)
        Me.chkTruongDanhMuc.TabIndex = 383
        Me.chkTruongDanhMuc.Text = "Hiển thị trường danh mục"
        Me.chkTruongDanhMuc.UseVisualStyleBackColor = False
        '
        'chkAll1
        '
        Me.chkAll1.BackColor = System.Drawing.Color.Transparent
        Me.chkAll1.Location = New System.Drawing.Point(36, 4)
        Me.chkAll1.Name = "chkAll1"
        Me.chkAll1.Size = New System.Drawing.Size(104, 24)
        Me.chkAll1.TabIndex = 382
        Me.chkAll1.Text = "Chọn tất cả"
        Me.chkAll1.UseVisualStyleBackColor = False
        '
        'grdViewTruongTimKiem
        '
        Me.grdViewTruongTimKiem.AllowUserToAddRows = False
        Me.grdViewTruongTimKiem.AllowUserToDeleteRows = False
        Me.grdViewTruongTimKiem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdViewTruongTimKiem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdViewTruongTimKiem.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.AppWorkspace
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewTruongTimKiem.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdViewTruongTimKiem.ColumnHeadersHeight = 25
        Me.grdViewTruongTimKiem.Location = New System.Drawing.Point(3, 29)
        Me.grdViewTruongTimKiem.Name = "grdViewTruongTimKiem"
        Me.grdViewTruongTimKiem.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Red
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewTruongTimKiem.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdViewTruongTimKiem.RowHeadersWidth = 20
        Me.grdViewTruongTimKiem.Size = New System.Drawing.Size(911, 317)
        Me.grdViewTruongTimKiem.TabIndex = 381
        '
        'frmFieldManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1009, 461)
        Me.Controls.Add(Me.cmbID_nhom_truong)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.KeyPreview = True
        Me.Name = "frmFieldManager"
        Me.Text = "Quản lý trường thông tin"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdViewTruongHienThi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabHienThi.ResumeLayout(False)
        Me.TabTimKiem.ResumeLayout(False)
        CType(Me.grdViewTruongTimKiem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdAddField As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDeleteField As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSaveField As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbID_nhom_truong As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdViewTruongHienThi As System.Windows.Forms.DataGridView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabHienThi As System.Windows.Forms.TabPage
    Friend WithEvents TabTimKiem As System.Windows.Forms.TabPage
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll1 As System.Windows.Forms.CheckBox
    Friend WithEvents grdViewTruongTimKiem As System.Windows.Forms.DataGridView
    Friend WithEvents chkTruongDanhMuc As System.Windows.Forms.CheckBox
End Class
