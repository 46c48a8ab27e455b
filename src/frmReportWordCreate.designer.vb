<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportWordCreate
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
        Me.cmbID_nhom_bao_cao = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdFileReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdSaveReport = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddField = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTen_bao_cao = New System.Windows.Forms.TextBox()
        Me.cmbID_nhom_truong = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.richEditControl = New DevExpress.XtraRichEdit.RichEditControl()
        Me.commonRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup()
        Me.CommonRibbonPageGroup2 = New DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup()
        Me.clipboardRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup()
        Me.ClipboardRibbonPageGroup2 = New DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup()
        Me.CommonRibbonPageGroup3 = New DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup()
        Me.addSpacingAfterParagraphItem2 = New DevExpress.XtraRichEdit.UI.AddSpacingAfterParagraphItem()
        Me.showFontFormItem1 = New DevExpress.XtraRichEdit.UI.ShowFontFormItem()
        Me.showParagraphFormItem1 = New DevExpress.XtraRichEdit.UI.ShowParagraphFormItem()
        Me.makeTextUpperCaseItem2 = New DevExpress.XtraRichEdit.UI.MakeTextUpperCaseItem()
        Me.makeTextLowerCaseItem2 = New DevExpress.XtraRichEdit.UI.MakeTextLowerCaseItem()
        Me.toggleTextCaseItem2 = New DevExpress.XtraRichEdit.UI.ToggleTextCaseItem()
        Me.setSingleParagraphSpacingItem2 = New DevExpress.XtraRichEdit.UI.SetSingleParagraphSpacingItem()
        Me.setSesquialteralParagraphSpacingItem2 = New DevExpress.XtraRichEdit.UI.SetSesquialteralParagraphSpacingItem()
        Me.setDoubleParagraphSpacingItem2 = New DevExpress.XtraRichEdit.UI.SetDoubleParagraphSpacingItem()
        Me.showLineSpacingFormItem2 = New DevExpress.XtraRichEdit.UI.ShowLineSpacingFormItem()
        Me.addSpacingBeforeParagraphItem2 = New DevExpress.XtraRichEdit.UI.AddSpacingBeforeParagraphItem()
        Me.removeSpacingBeforeParagraphItem2 = New DevExpress.XtraRichEdit.UI.RemoveSpacingBeforeParagraphItem()
        Me.removeSpacingAfterParagraphItem2 = New DevExpress.XtraRichEdit.UI.RemoveSpacingAfterParagraphItem()
        Me.fileNewItem1 = New DevExpress.XtraRichEdit.UI.FileNewItem()
        Me.FileNewItem2 = New DevExpress.XtraRichEdit.UI.FileNewItem()
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.lvFieldList = New System.Windows.Forms.ListView()
        Me.FieldName = New System.Windows.Forms.ColumnHeader()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbID_nhom_bao_cao
        '
        Me.cmbID_nhom_bao_cao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_nhom_bao_cao.Items.AddRange(New Object() {"Biên chế", "Hợp đồng dài hạn", "Hợp đồng ngắn hạn"})
        Me.cmbID_nhom_bao_cao.Location = New System.Drawing.Point(803, 33)
        Me.cmbID_nhom_bao_cao.Name = "cmbID_nhom_bao_cao"
        Me.cmbID_nhom_bao_cao.Size = New System.Drawing.Size(181, 24)
        Me.cmbID_nhom_bao_cao.TabIndex = 365
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(694, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 16)
        Me.Label2.TabIndex = 364
        Me.Label2.Text = "Nhóm báo cáo:"
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdFileReport, Me.cmdSaveReport, Me.cmdAddField, Me.cmdClose})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(984, 25)
        Me.ToolStrip.TabIndex = 366
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdFileReport
        '
        Me.cmdFileReport.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.folder
        Me.cmdFileReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFileReport.Name = "cmdFileReport"
        Me.cmdFileReport.Size = New System.Drawing.Size(70, 22)
        Me.cmdFileReport.Text = "Mở file"
        '
        'cmdSaveReport
        '
        Me.cmdSaveReport.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Save
        Me.cmdSaveReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSaveReport.Name = "cmdSaveReport"
        Me.cmdSaveReport.Size = New System.Drawing.Size(53, 22)
        Me.cmdSaveReport.Text = "Lưu"
        '
        'cmdAddField
        '
        Me.cmdAddField.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Add
        Me.cmdAddField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddField.Name = "cmdAddField"
        Me.cmdAddField.Size = New System.Drawing.Size(111, 22)
        Me.cmdAddField.Text = "Thêm trường"
        '
        'cmdClose
        '
        Me.cmdClose.Image = Global.GarviLin.hrUniLibrary.My.Resources.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 22)
        Me.cmdClose.Text = "Thoát"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(291, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 367
        Me.Label1.Text = "Tên báo cáo:"
        '
        'txtTen_bao_cao
        '
        Me.txtTen_bao_cao.Location = New System.Drawing.Point(389, 33)
        Me.txtTen_bao_cao.Name = "txtTen_bao_cao"
        Me.txtTen_bao_cao.Size = New System.Drawing.Size(299, 23)
        Me.txtTen_bao_cao.TabIndex = 368
        '
        'cmbID_nhom_truong
        '
        Me.cmbID_nhom_truong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_nhom_truong.Items.AddRange(New Object() {"Biên chế", "Hợp đồng dài hạn", "Hợp đồng ngắn hạn"})
        Me.cmbID_nhom_truong.Location = New System.Drawing.Point(109, 33)
        Me.cmbID_nhom_truong.Name = "cmbID_nhom_truong"
        Me.cmbID_nhom_truong.Size = New System.Drawing.Size(176, 24)
        Me.cmbID_nhom_truong.TabIndex = 370
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 16)
        Me.Label3.TabIndex = 369
        Me.Label3.Text = "Nhóm trường:"
        '
        'richEditControl
        '
        Me.richEditControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.richEditControl.Location = New System.Drawing.Point(195, 63)
        Me.richEditControl.Name = "richEditControl"
        Me.richEditControl.Options.CopyPaste.InsertOptions = DevExpress.XtraRichEdit.API.Native.InsertOptions.KeepSourceFormatting
        Me.richEditControl.Options.DocumentSaveOptions.DefaultFormat = DevExpress.XtraRichEdit.DocumentFormat.Doc
        Me.richEditControl.Options.Import.FallbackFormat = DevExpress.XtraRichEdit.DocumentFormat.Doc
        Me.richEditControl.Size = New System.Drawing.Size(789, 496)
        Me.richEditControl.TabIndex = 372
        '
        'commonRibbonPageGroup1
        '
        Me.commonRibbonPageGroup1.Name = "commonRibbonPageGroup1"
        Me.commonRibbonPageGroup1.Text = ""
        '
        'CommonRibbonPageGroup2
        '
        Me.CommonRibbonPageGroup2.Name = "CommonRibbonPageGroup2"
        Me.CommonRibbonPageGroup2.Text = ""
        '
        'clipboardRibbonPageGroup1
        '
        Me.clipboardRibbonPageGroup1.Name = "clipboardRibbonPageGroup1"
        Me.clipboardRibbonPageGroup1.Text = ""
        '
        'ClipboardRibbonPageGroup2
        '
        Me.ClipboardRibbonPageGroup2.Name = "ClipboardRibbonPageGroup2"
        Me.ClipboardRibbonPageGroup2.Text = ""
        '
        'CommonRibbonPageGroup3
        '
        Me.CommonRibbonPageGroup3.Name = "CommonRibbonPageGroup3"
        Me.CommonRibbonPageGroup3.Text = ""
        '
        'addSpacingAfterParagraphItem2
        '
        Me.addSpacingAfterParagraphItem2.Id = -1
        Me.addSpacingAfterParagraphItem2.Name = "addSpacingAfterParagraphItem2"
        '
        'showFontFormItem1
        '
        Me.showFontFormItem1.Id = -1
        Me.showFontFormItem1.Name = "showFontFormItem1"
        '
        'showParagraphFormItem1
        '
        Me.showParagraphFormItem1.Id = -1
        Me.showParagraphFormItem1.Name = "showParagraphFormItem1"
        '
        'makeTextUpperCaseItem2
        '
        Me.makeTextUpperCaseItem2.Id = -1
        Me.makeTextUpperCaseItem2.Name = "makeTextUpperCaseItem2"
        '
        'makeTextLowerCaseItem2
        '
        Me.makeTextLowerCaseItem2.Id = -1
        Me.makeTextLowerCaseItem2.Name = "makeTextLowerCaseItem2"
        '
        'toggleTextCaseItem2
        '
        Me.toggleTextCaseItem2.Id = -1
        Me.toggleTextCaseItem2.Name = "toggleTextCaseItem2"
        '
        'setSingleParagraphSpacingItem2
        '
        Me.setSingleParagraphSpacingItem2.Id = -1
        Me.setSingleParagraphSpacingItem2.Name = "setSingleParagraphSpacingItem2"
        '
        'setSesquialteralParagraphSpacingItem2
        '
        Me.setSesquialteralParagraphSpacingItem2.Id = -1
        Me.setSesquialteralParagraphSpacingItem2.Name = "setSesquialteralParagraphSpacingItem2"
        '
        'setDoubleParagraphSpacingItem2
        '
        Me.setDoubleParagraphSpacingItem2.Id = -1
        Me.setDoubleParagraphSpacingItem2.Name = "setDoubleParagraphSpacingItem2"
        '
        'showLineSpacingFormItem2
        '
        Me.showLineSpacingFormItem2.Id = -1
        Me.showLineSpacingFormItem2.Name = "showLineSpacingFormItem2"
        '
        'addSpacingBeforeParagraphItem2
        '
        Me.addSpacingBeforeParagraphItem2.Id = -1
        Me.addSpacingBeforeParagraphItem2.Name = "addSpacingBeforeParagraphItem2"
        '
        'removeSpacingBeforeParagraphItem2
        '
        Me.removeSpacingBeforeParagraphItem2.Id = -1
        Me.removeSpacingBeforeParagraphItem2.Name = "removeSpacingBeforeParagraphItem2"
        '
        'removeSpacingAfterParagraphItem2
        '
        Me.removeSpacingAfterParagraphItem2.Id = -1
        Me.removeSpacingAfterParagraphItem2.Name = "removeSpacingAfterParagraphItem2"
        '
        'fileNewItem1
        '
        Me.fileNewItem1.Id = 65
        Me.fileNewItem1.Name = "fileNewItem1"
        '
        'FileNewItem2
        '
        Me.FileNewItem2.Id = 65
        Me.FileNewItem2.Name = "FileNewItem2"
        '
        'lvFieldList
        '
        Me.lvFieldList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvFieldList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FieldName})
        Me.lvFieldList.FullRowSelect = True
        Me.lvFieldList.GridLines = True
        Me.lvFieldList.Location = New System.Drawing.Point(0, 63)
        Me.lvFieldList.Name = "lvFieldList"
        Me.lvFieldList.Size = New System.Drawing.Size(189, 496)
        Me.lvFieldList.TabIndex = 373
        Me.lvFieldList.UseCompatibleStateImageBehavior = False
        Me.lvFieldList.View = System.Windows.Forms.View.Details
        '
        'FieldName
        '
        Me.FieldName.Text = "Lựa chọn trường dữ liệu"
        Me.FieldName.Width = 160
        '
        'frmReportWordCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.lvFieldList)
        Me.Controls.Add(Me.richEditControl)
        Me.Controls.Add(Me.cmbID_nhom_truong)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTen_bao_cao)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.cmbID_nhom_bao_cao)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.KeyPreview = True
        Me.Name = "frmReportWordCreate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tạo báo cáo"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbID_nhom_bao_cao As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdSaveReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTen_bao_cao As System.Windows.Forms.TextBox
    Friend WithEvents cmbID_nhom_truong As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents richEditControl As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents cmdFileReport As System.Windows.Forms.ToolStripButton
    Private WithEvents commonRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup
    Private WithEvents CommonRibbonPageGroup2 As DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup
    Private WithEvents clipboardRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup
    Private WithEvents ClipboardRibbonPageGroup2 As DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup
    Private WithEvents CommonRibbonPageGroup3 As DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup
    Private WithEvents addSpacingAfterParagraphItem2 As DevExpress.XtraRichEdit.UI.AddSpacingAfterParagraphItem
    Private WithEvents showFontFormItem1 As DevExpress.XtraRichEdit.UI.ShowFontFormItem
    Private WithEvents showParagraphFormItem1 As DevExpress.XtraRichEdit.UI.ShowParagraphFormItem
    Private WithEvents makeTextUpperCaseItem2 As DevExpress.XtraRichEdit.UI.MakeTextUpperCaseItem
    Private WithEvents makeTextLowerCaseItem2 As DevExpress.XtraRichEdit.UI.MakeTextLowerCaseItem
    Private WithEvents toggleTextCaseItem2 As DevExpress.XtraRichEdit.UI.ToggleTextCaseItem
    Private WithEvents setSingleParagraphSpacingItem2 As DevExpress.XtraRichEdit.UI.SetSingleParagraphSpacingItem
    Private WithEvents setSesquialteralParagraphSpacingItem2 As DevExpress.XtraRichEdit.UI.SetSesquialteralParagraphSpacingItem
    Private WithEvents setDoubleParagraphSpacingItem2 As DevExpress.XtraRichEdit.UI.SetDoubleParagraphSpacingItem
    Private WithEvents showLineSpacingFormItem2 As DevExpress.XtraRichEdit.UI.ShowLineSpacingFormItem
    Private WithEvents addSpacingBeforeParagraphItem2 As DevExpress.XtraRichEdit.UI.AddSpacingBeforeParagraphItem
    Private WithEvents removeSpacingBeforeParagraphItem2 As DevExpress.XtraRichEdit.UI.RemoveSpacingBeforeParagraphItem
    Private WithEvents removeSpacingAfterParagraphItem2 As DevExpress.XtraRichEdit.UI.RemoveSpacingAfterParagraphItem
    Private WithEvents fileNewItem1 As DevExpress.XtraRichEdit.UI.FileNewItem
    Private WithEvents FileNewItem2 As DevExpress.XtraRichEdit.UI.FileNewItem
    Friend WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lvFieldList As System.Windows.Forms.ListView
    Friend WithEvents FieldName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdAddField As System.Windows.Forms.ToolStripButton
End Class
