<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileUploadDocument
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
        Me.FileUploadDocument1 = New GarviLin.hrUniLibrary.FileUploadDocument()
        Me.SuspendLayout()
        '
        'FileUploadDocument1
        '
        Me.FileUploadDocument1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileUploadDocument1.Location = New System.Drawing.Point(0, 0)
        Me.FileUploadDocument1.Name = "FileUploadDocument1"
        Me.FileUploadDocument1.Size = New System.Drawing.Size(1025, 500)
        Me.FileUploadDocument1.TabIndex = 0
        '
        'frmFileUploadDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1025, 500)
        Me.Controls.Add(Me.FileUploadDocument1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Name = "frmFileUploadDocument"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tài liệu lưu trữ"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FileUploadDocument1 As GarviLin.hrUniLibrary.FileUploadDocument
End Class
