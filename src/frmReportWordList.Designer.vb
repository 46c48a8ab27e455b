<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportWordList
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
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSo_bao_cao = New System.Windows.Forms.Label()
        Me.grdViewBaoCao = New System.Windows.Forms.DataGridView()
        Me.ReportName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.richEditControl = New DevExpress.XtraRichEdit.RichEditControl()
        Me.cmbID_nhom_bao_cao = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTen_bao_cao = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDeleteReport = New System.Windows.Forms.ToolStripButton()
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
        Me.ToolStrip.Size = New System.Drawing.Size(984, 25)
        Me.ToolStrip.TabIndex = 366
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdAddReport
        '
        Me.cmdAddReport.Image = My.Resources.Resources.Add
        Me.cmdAddReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddReport.Name = "cmdAddReport"
        Me.cmdAddReport.Size = New System.Drawing.Size(119, 22)
        Me.cmdAddReport.Text = "Thêm báo cáo"
        '
        'cmdEditReport
        '
        Me.cmdEditReport.Image = My.Resources.Resources.Edit
        Me.cmdEditReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEditReport.Name = "cmdEditReport"
        Me.cmdEditReport.Size = New System.Drawing.Size(109, 22)
        Me.cmdEditReport.Text = "Sửa báo cáo"
        '
        'cmdClose
        '
        Me.cmdClose.Image = My.Resources.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 22)
        Me.cmdClose.Text = "Thoát"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(817, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 16)
        Me.Label3.TabIndex = 370
        Me.Label3.Text = "Tổng số báo cáo:"
        '
        'lblSo_bao_cao
        '
        Me.lblSo_bao_cao.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSo_bao_cao.AutoSize = True
        Me.lblSo_bao_cao.BackColor = System.Drawing.Color.Transparent
        Me.lblSo_bao_cao.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSo_bao_cao.Location = New System.Drawing.Point(942, 32)
        Me.lblSo_bao_cao.Name = "lblSo_bao_cao"
        Me.lblSo_bao_cao.Size = New System.Drawing.Size(16, 16)
        Me.lblSo_bao_cao.TabIndex = 371
        Me.lblSo_bao_cao.Text = "0"
        '
        'grdViewBaoCao
        '
        Me.grdViewBaoCao.AllowUserToAddRows = False
        Me.grdViewBaoCao.AllowUserToDeleteRows = False
        Me.grdViewBaoCao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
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
        Me.grdViewBaoCao.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ReportName})
        Me.grdViewBaoCao.Location = New System.Drawing.Point(0, 58)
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
        Me.grdViewBaoCao.Size = New System.Drawing.Size(237, 505)
        Me.grdViewBaoCao.TabIndex = 382
        '
        'ReportName
        '
        Me.ReportName.DataPropertyName = "ReportName"
        Me.ReportName.HeaderText = "Tên báo cáo"
        Me.ReportName.Name = "ReportName"
        Me.ReportName.ReadOnly = True
        Me.ReportName.Width = 200
        '
        'richEditControl
        '
        Me.richEditControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.richEditControl.Location = New System.Drawing.Point(243, 58)
        Me.richEditControl.Name = "richEditControl"
        Me.richEditControl.Options.CopyPaste.InsertOptions = DevExpress.XtraRichEdit.API.Native.InsertOptions.KeepSourceFormatting
        Me.richEditControl.Options.DocumentSaveOptions.DefaultFormat = DevExpress.XtraRichEdit.DocumentFormat.Doc
        Me.richEditControl.Options.Import.FallbackFormat = DevExpress.XtraRichEdit.DocumentFormat.Doc
        Me.richEditControl.Size = New System.Drawing.Size(741, 505)
        Me.richEditControl.TabIndex = 381
        '
        'cmbID_nhom_bao_cao
        '
        Me.cmbID_nhom_bao_cao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_nhom_bao_cao.Items.AddRange(New Object() {"Biên chế", "Hợp đồng dài hạn", "Hợp đồng ngắn hạn"})
        Me.cmbID_nhom_bao_cao.Location = New System.Drawing.Point(66, 28)
        Me.cmbID_nhom_bao_cao.Name = "cmbID_nhom_bao_cao"
        Me.cmbID_nhom_bao_cao.Size = New System.Drawing.Size(171, 24)
        Me.cmbID_nhom_bao_cao.TabIndex = 380
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 379
        Me.Label2.Text = "Nhóm:"
        '
        'txtTen_bao_cao
        '
        Me.txtTen_bao_cao.Location = New System.Drawing.Point(342, 28)
        Me.txtTen_bao_cao.Name = "txtTen_bao_cao"
        Me.txtTen_bao_cao.Size = New System.Drawing.Size(186, 23)
        Me.txtTen_bao_cao.TabIndex = 384
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(244, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 383
        Me.Label1.Text = "Tên báo cáo:"
        '
        'cmdDeleteReport
        '
        Me.cmdDeleteReport.Image = My.Resources.Resources.Delete
        Me.cmdDeleteReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDeleteReport.Name = "cmdDeleteReport"
        Me.cmdDeleteReport.Size = New System.Drawing.Size(107, 22)
        Me.cmdDeleteReport.Text = "Xóa báo cáo"
        '
        'frmReportWordList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.txtTen_bao_cao)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdViewBaoCao)
        Me.Controls.Add(Me.richEditControl)
        Me.Controls.Add(Me.cmbID_nhom_bao_cao)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSo_bao_cao)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.KeyPreview = True
        Me.Name = "frmReportWordList"
        Me.Text = "Danh sách báo cáo"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdViewBaoCao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdAddReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEditReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSo_bao_cao As System.Windows.Forms.Label
    Friend WithEvents grdViewBaoCao As System.Windows.Forms.DataGridView
    Friend WithEvents ReportName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents richEditControl As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents cmbID_nhom_bao_cao As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTen_bao_cao As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDeleteReport As System.Windows.Forms.ToolStripButton
End Class
