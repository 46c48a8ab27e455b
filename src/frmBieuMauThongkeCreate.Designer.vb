<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBieuMauThongkeCreate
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
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdSave = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.lblTen_thong_ke_bieu_mau = New System.Windows.Forms.Label()
        Me.txtTen_thong_ke_bieu_mau = New System.Windows.Forms.TextBox()
        Me.lblCategoryTable = New System.Windows.Forms.Label()
        Me.txtCategoryTable = New System.Windows.Forms.TextBox()
        Me.lblCategoryFieldID = New System.Windows.Forms.Label()
        Me.txtCategoryFieldID = New System.Windows.Forms.TextBox()
        Me.lblCategoryFieldName = New System.Windows.Forms.Label()
        Me.txtCategoryFieldName = New System.Windows.Forms.TextBox()
        Me.lblTieu_de_bieu_mau = New System.Windows.Forms.Label()
        Me.txtTieu_de_bieu_mau = New System.Windows.Forms.TextBox()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSave, Me.cmdClose})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(484, 25)
        Me.ToolStrip.TabIndex = 10
        '
        'cmdSave
        '
        Me.cmdSave.Image = My.Resources.Resources.Save
        Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Text = "Lưu"
        '
        'cmdClose
        '
        Me.cmdClose.Image = My.Resources.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Text = "Thoát"
        '
        'lblTen_thong_ke_bieu_mau
        '
        Me.lblTen_thong_ke_bieu_mau.AutoSize = True
        Me.lblTen_thong_ke_bieu_mau.Location = New System.Drawing.Point(12, 41)
        Me.lblTen_thong_ke_bieu_mau.Name = "lblTen_thong_ke_bieu_mau"
        Me.lblTen_thong_ke_bieu_mau.TabIndex = 0
        Me.lblTen_thong_ke_bieu_mau.Text = "Tên thống kê:"
        '
        'txtTen_thong_ke_bieu_mau
        '
        Me.txtTen_thong_ke_bieu_mau.Location = New System.Drawing.Point(130, 38)
        Me.txtTen_thong_ke_bieu_mau.Name = "txtTen_thong_ke_bieu_mau"
        Me.txtTen_thong_ke_bieu_mau.Size = New System.Drawing.Size(340, 23)
        Me.txtTen_thong_ke_bieu_mau.TabIndex = 1
        '
        'lblCategoryTable
        '
        Me.lblCategoryTable.AutoSize = True
        Me.lblCategoryTable.Location = New System.Drawing.Point(12, 71)
        Me.lblCategoryTable.Name = "lblCategoryTable"
        Me.lblCategoryTable.TabIndex = 2
        Me.lblCategoryTable.Text = "Bảng danh mục:"
        '
        'txtCategoryTable
        '
        Me.txtCategoryTable.Location = New System.Drawing.Point(130, 68)
        Me.txtCategoryTable.Name = "txtCategoryTable"
        Me.txtCategoryTable.Size = New System.Drawing.Size(340, 23)
        Me.txtCategoryTable.TabIndex = 3
        '
        'lblCategoryFieldID
        '
        Me.lblCategoryFieldID.AutoSize = True
        Me.lblCategoryFieldID.Location = New System.Drawing.Point(12, 101)
        Me.lblCategoryFieldID.Name = "lblCategoryFieldID"
        Me.lblCategoryFieldID.TabIndex = 4
        Me.lblCategoryFieldID.Text = "Trường mã:"
        '
        'txtCategoryFieldID
        '
        Me.txtCategoryFieldID.Location = New System.Drawing.Point(130, 98)
        Me.txtCategoryFieldID.Name = "txtCategoryFieldID"
        Me.txtCategoryFieldID.Size = New System.Drawing.Size(340, 23)
        Me.txtCategoryFieldID.TabIndex = 5
        '
        'lblCategoryFieldName
        '
        Me.lblCategoryFieldName.AutoSize = True
        Me.lblCategoryFieldName.Location = New System.Drawing.Point(12, 131)
        Me.lblCategoryFieldName.Name = "lblCategoryFieldName"
        Me.lblCategoryFieldName.TabIndex = 6
        Me.lblCategoryFieldName.Text = "Trường tên:"
        '
        'txtCategoryFieldName
        '
        Me.txtCategoryFieldName.Location = New System.Drawing.Point(130, 128)
        Me.txtCategoryFieldName.Name = "txtCategoryFieldName"
        Me.txtCategoryFieldName.Size = New System.Drawing.Size(340, 23)
        Me.txtCategoryFieldName.TabIndex = 7
        '
        'lblTieu_de_bieu_mau
        '
        Me.lblTieu_de_bieu_mau.AutoSize = True
        Me.lblTieu_de_bieu_mau.Location = New System.Drawing.Point(12, 161)
        Me.lblTieu_de_bieu_mau.Name = "lblTieu_de_bieu_mau"
        Me.lblTieu_de_bieu_mau.TabIndex = 8
        Me.lblTieu_de_bieu_mau.Text = "Tiêu đề:"
        '
        'txtTieu_de_bieu_mau
        '
        Me.txtTieu_de_bieu_mau.Location = New System.Drawing.Point(130, 158)
        Me.txtTieu_de_bieu_mau.Name = "txtTieu_de_bieu_mau"
        Me.txtTieu_de_bieu_mau.Size = New System.Drawing.Size(340, 23)
        Me.txtTieu_de_bieu_mau.TabIndex = 9
        '
        'frmBieuMauThongkeCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 190)
        Me.Controls.Add(Me.txtTen_thong_ke_bieu_mau)
        Me.Controls.Add(Me.lblTen_thong_ke_bieu_mau)
        Me.Controls.Add(Me.txtCategoryTable)
        Me.Controls.Add(Me.lblCategoryTable)
        Me.Controls.Add(Me.txtCategoryFieldID)
        Me.Controls.Add(Me.lblCategoryFieldID)
        Me.Controls.Add(Me.txtCategoryFieldName)
        Me.Controls.Add(Me.lblCategoryFieldName)
        Me.Controls.Add(Me.txtTieu_de_bieu_mau)
        Me.Controls.Add(Me.lblTieu_de_bieu_mau)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmBieuMauThongkeCreate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Biểu mẫu thống kê"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblTen_thong_ke_bieu_mau As System.Windows.Forms.Label
    Friend WithEvents txtTen_thong_ke_bieu_mau As System.Windows.Forms.TextBox
    Friend WithEvents lblCategoryTable As System.Windows.Forms.Label
    Friend WithEvents txtCategoryTable As System.Windows.Forms.TextBox
    Friend WithEvents lblCategoryFieldID As System.Windows.Forms.Label
    Friend WithEvents txtCategoryFieldID As System.Windows.Forms.TextBox
    Friend WithEvents lblCategoryFieldName As System.Windows.Forms.Label
    Friend WithEvents txtCategoryFieldName As System.Windows.Forms.TextBox
    Friend WithEvents lblTieu_de_bieu_mau As System.Windows.Forms.Label
    Friend WithEvents txtTieu_de_bieu_mau As System.Windows.Forms.TextBox
End Class
