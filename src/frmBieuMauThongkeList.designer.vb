<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBieuMauThongkeList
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
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdAddReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdEditReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdDeleteReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.grdViewBaoCao = New System.Windows.Forms.DataGridView()
        Me.Ten_thong_ke_bieu_mau = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip.SuspendLayout()
        CType(Me.grdViewBaoCao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAddReport, Me.cmdEditReport, Me.cmdDeleteReport, Me.cmdClose})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip.TabIndex = 367
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdAddReport
        '
        Me.cmdAddReport.Image = My.Resources.Resources.Add
        Me.cmdAddReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddReport.Name = "cmdAddReport"
        Me.cmdAddReport.Size = New System.Drawing.Size(123, 22)
        Me.cmdAddReport.Text = "Thêm thống kê"
        '
        'cmdEditReport
        '
        Me.cmdEditReport.Image = My.Resources.Resources.Edit
        Me.cmdEditReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEditReport.Name = "cmdEditReport"
        Me.cmdEditReport.Size = New System.Drawing.Size(113, 22)
        Me.cmdEditReport.Text = "Sửa thống kê"
        '
        'cmdDeleteReport
        '
        Me.cmdDeleteReport.Image = My.Resources.Resources.Delete
        Me.cmdDeleteReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDeleteReport.Name = "cmdDeleteReport"
        Me.cmdDeleteReport.Size = New System.Drawing.Size(111, 22)
        Me.cmdDeleteReport.Text = "Xóa thống kê"
        '
        'cmdClose
        '
        Me.cmdClose.Image = My.Resources.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 22)
        Me.cmdClose.Text = "Thoát"
        '
        'grdViewBaoCao
        '
        Me.grdViewBaoCao.AllowUserToAddRows = False
        Me.grdViewBaoCao.AllowUserToDeleteRows = False
        Me.grdViewBaoCao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdViewBaoCao.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdViewBaoCao.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.AppWorkspace
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewBaoCao.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdViewBaoCao.ColumnHeadersHeight = 25
        Me.grdViewBaoCao.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Ten_thong_ke_bieu_mau})
        Me.grdViewBaoCao.Location = New System.Drawing.Point(0, 28)
        Me.grdViewBaoCao.Name = "grdViewBaoCao"
        Me.grdViewBaoCao.ReadOnly = True
        Me.grdViewBaoCao.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Red
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewBaoCao.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdViewBaoCao.RowHeadersWidth = 20
        Me.grdViewBaoCao.Size = New System.Drawing.Size(784, 534)
        Me.grdViewBaoCao.TabIndex = 383
        '
        'Ten_thong_ke_bieu_mau
        '
        Me.Ten_thong_ke_bieu_mau.DataPropertyName = "Ten_thong_ke_bieu_mau"
        Me.Ten_thong_ke_bieu_mau.HeaderText = "Tên biểu mẫu thống kê"
        Me.Ten_thong_ke_bieu_mau.MinimumWidth = 500
        Me.Ten_thong_ke_bieu_mau.Name = "Ten_thong_ke_bieu_mau"
        Me.Ten_thong_ke_bieu_mau.ReadOnly = True
        Me.Ten_thong_ke_bieu_mau.Width = 500
        '
        'frmBieuMauThongkeList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.grdViewBaoCao)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmBieuMauThongkeList"
        Me.Text = "frmBieuMauThongkeList"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdViewBaoCao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdAddReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEditReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDeleteReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdViewBaoCao As System.Windows.Forms.DataGridView
    Friend WithEvents Ten_thong_ke_bieu_mau As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
