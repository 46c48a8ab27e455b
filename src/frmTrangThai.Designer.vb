<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrangThai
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
        Me.lblTrangThai = New System.Windows.Forms.Label()
        Me.prgMaster = New System.Windows.Forms.ProgressBar()
        Me.prgSlave = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'lblTrangThai
        '
        Me.lblTrangThai.Location = New System.Drawing.Point(12, 9)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(360, 20)
        Me.lblTrangThai.TabIndex = 0
        '
        'prgMaster
        '
        Me.prgMaster.Location = New System.Drawing.Point(12, 35)
        Me.prgMaster.Name = "prgMaster"
        Me.prgMaster.Size = New System.Drawing.Size(360, 20)
        Me.prgMaster.TabIndex = 1
        '
        'prgSlave
        '
        Me.prgSlave.Location = New System.Drawing.Point(12, 61)
        Me.prgSlave.Name = "prgSlave"
        Me.prgSlave.Size = New System.Drawing.Size(360, 20)
        Me.prgSlave.TabIndex = 2
        '
        'frmTrangThai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 93)
        Me.Controls.Add(Me.prgSlave)
        Me.Controls.Add(Me.prgMaster)
        Me.Controls.Add(Me.lblTrangThai)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTrangThai"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tiến trình"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTrangThai As System.Windows.Forms.Label
    Friend WithEvents prgMaster As System.Windows.Forms.ProgressBar
    Friend WithEvents prgSlave As System.Windows.Forms.ProgressBar
End Class
