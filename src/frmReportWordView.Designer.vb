<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportWordView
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
        Me.cmdExportWordReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrintReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdStoreReportAdd = New System.Windows.Forms.ToolStripButton()
        Me.cmdEditReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdViewData = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbID_nhom_bao_cao = New System.Windows.Forms.ComboBox()
        Me.richEditControl = New DevExpress.XtraRichEdit.RichEditControl()
        Me.txtTen_bao_cao = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSo_ban_in = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdViewBaoCao = New System.Windows.Forms.DataGridView()
        Me.ReportName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.cmdStoreReportView = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip.SuspendLayout()
        CType(Me.grdViewBaoCao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdExportWordReport, Me.cmdPrintReport, Me.cmdStoreReportAdd, Me.cmdStoreReportView, Me.cmdEditReport, Me.cmdAddReport, Me.cmdViewData, Me.cmdClose})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(984, 25)
        Me.ToolStrip.TabIndex = 35
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdExportWordReport
        '
        Me.cmdExportWordReport.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.word
        Me.cmdExportWordReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExportWordReport.Name = "cmdExportWordReport"
        Me.cmdExportWordReport.Size = New System.Drawing.Size(111, 22)
        Me.cmdExportWordReport.Text = "Xuất ra Word"
        '
        'cmdPrintReport
        '
        Me.cmdPrintReport.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Print
        Me.cmdPrintReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrintReport.Name = "cmdPrintReport"
        Me.cmdPrintReport.Size = New System.Drawing.Size(94, 22)
        Me.cmdPrintReport.Text = "In báo cáo"
        '
        'cmdStoreReportAdd
        '
        Me.cmdStoreReportAdd.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Save
        Me.cmdStoreReportAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStoreReportAdd.Name = "cmdStoreReportAdd"
        Me.cmdStoreReportAdd.Size = New System.Drawing.Size(97, 22)
        Me.cmdStoreReportAdd.Text = "Lưu trữ file"
        '
        'cmdEditReport
        '
        Me.cmdEditReport.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Edit
        Me.cmdEditReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEditReport.Name = "cmdEditReport"
        Me.cmdEditReport.Size = New System.Drawing.Size(85, 22)
        Me.cmdEditReport.Text = "Sửa mẫu"
        '
        'cmdAddReport
        '
        Me.cmdAddReport.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Add
        Me.cmdAddReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddReport.Name = "cmdAddReport"
        Me.cmdAddReport.Size = New System.Drawing.Size(95, 22)
        Me.cmdAddReport.Text = "Thêm mẫu"
        '
        'cmdViewData
        '
        Me.cmdViewData.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.database_firebird__1_
        Me.cmdViewData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdViewData.Name = "cmdViewData"
        Me.cmdViewData.Size = New System.Drawing.Size(122, 22)
        Me.cmdViewData.Text = "Hiển thị dữ liệu"
        '
        'cmdClose
        '
        Me.cmdClose.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 22)
        Me.cmdClose.Text = "Thoát"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Nhóm:"
        '
        'cmbID_nhom_bao_cao
        '
        Me.cmbID_nhom_bao_cao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_nhom_bao_cao.Items.AddRange(New Object() {"Biên chế", "Hợp đồng dài hạn", "Hợp đồng ngắn hạn"})
        Me.cmbID_nhom_bao_cao.Location = New System.Drawing.Point(66, 28)
        Me.cmbID_nhom_bao_cao.Name = "cmbID_nhom_bao_cao"
        Me.cmbID_nhom_bao_cao.Size = New System.Drawing.Size(171, 24)
        Me.cmbID_nhom_bao_cao.TabIndex = 363
        '
        'richEditControl
        '
        Me.richEditControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.richEditControl.Location = New System.Drawing.Point(243, 58)
        Me.richEditControl.Name = "richEditControl"
        Me.richEditControl.Options.CopyPaste.InsertOptions = DevExpress.XtraRichEdit.API.Native.InsertOptions.KeepSourceFormatting
        Me.richEditControl.Options.DocumentSaveOptions.DefaultFormat = DevExpress.XtraRichEdit.DocumentFormat.Doc
        Me.richEditControl.Options.Import.FallbackFormat = DevExpress.XtraRichEdit.DocumentFormat.Doc
        Me.richEditControl.Size = New System.Drawing.Size(741, 501)
        Me.richEditControl.TabIndex = 373
        '
        'txtTen_bao_cao
        '
        Me.txtTen_bao_cao.Location = New System.Drawing.Point(342, 29)
        Me.txtTen_bao_cao.Name = "txtTen_bao_cao"
        Me.txtTen_bao_cao.Size = New System.Drawing.Size(186, 23)
        Me.txtTen_bao_cao.TabIndex = 375
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(244, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 374
        Me.Label1.Text = "Tên báo cáo:"
        '
        'txtSo_ban_in
        '
        Me.txtSo_ban_in.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSo_ban_in.Location = New System.Drawing.Point(930, 29)
        Me.txtSo_ban_in.Name = "txtSo_ban_in"
        Me.txtSo_ban_in.Size = New System.Drawing.Size(42, 23)
        Me.txtSo_ban_in.TabIndex = 377
        Me.txtSo_ban_in.Text = "1"
        Me.txtSo_ban_in.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(852, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 376
        Me.Label3.Text = "Số bản in:"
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
        Me.grdViewBaoCao.Size = New System.Drawing.Size(237, 501)
        Me.grdViewBaoCao.TabIndex = 378
        '
        'ReportName
        '
        Me.ReportName.DataPropertyName = "ReportName"
        Me.ReportName.HeaderText = "Tên báo cáo"
        Me.ReportName.Name = "ReportName"
        Me.ReportName.Width = 200
        '
        'cmdStoreReportView
        '
        Me.cmdStoreReportView.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.folder
        Me.cmdStoreReportView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStoreReportView.Name = "cmdStoreReportView"
        Me.cmdStoreReportView.Size = New System.Drawing.Size(99, 22)
        Me.cmdStoreReportView.Text = "Xem trữ file"
        '
        'frmReportWordView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.grdViewBaoCao)
        Me.Controls.Add(Me.txtSo_ban_in)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTen_bao_cao)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.richEditControl)
        Me.Controls.Add(Me.cmbID_nhom_bao_cao)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.KeyPreview = True
        Me.Name = "frmReportWordView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "In báo cáo"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdViewBaoCao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdExportWordReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbID_nhom_bao_cao As System.Windows.Forms.ComboBox
    Friend WithEvents cmdEditReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents richEditControl As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents txtTen_bao_cao As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSo_ban_in As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdViewBaoCao As System.Windows.Forms.DataGridView
    Friend WithEvents ReportName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdPrintReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdViewData As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdStoreReportAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdStoreReportView As System.Windows.Forms.ToolStripButton
End Class
