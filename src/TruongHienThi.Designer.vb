<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TruongHienThi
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
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Số hiệu", 1, 1)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Họ và tên", 1, 1)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ngày sinh", 1, 1)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Giới tính", 1, 1)
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nơi sinh", 1, 1)
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Thông tin chung", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TruongHienThi))
        Me.trvTruong = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmbID_nhom_hien_thi = New System.Windows.Forms.ComboBox()
        Me.lvFieldList = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'trvTruong
        '
        Me.trvTruong.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvTruong.CheckBoxes = True
        Me.trvTruong.FullRowSelect = True
        Me.trvTruong.ImageIndex = 0
        Me.trvTruong.ImageList = Me.ImageList1
        Me.trvTruong.Location = New System.Drawing.Point(3, 271)
        Me.trvTruong.Name = "trvTruong"
        TreeNode1.ImageIndex = 1
        TreeNode1.Name = "Node1"
        TreeNode1.SelectedImageIndex = 1
        TreeNode1.Text = "Số hiệu"
        TreeNode2.ImageIndex = 1
        TreeNode2.Name = "Node2"
        TreeNode2.SelectedImageIndex = 1
        TreeNode2.Text = "Họ và tên"
        TreeNode3.ImageIndex = 1
        TreeNode3.Name = "Node3"
        TreeNode3.SelectedImageIndex = 1
        TreeNode3.Text = "Ngày sinh"
        TreeNode4.ImageIndex = 1
        TreeNode4.Name = "Node4"
        TreeNode4.SelectedImageIndex = 1
        TreeNode4.Text = "Giới tính"
        TreeNode5.ImageIndex = 1
        TreeNode5.Name = "Node5"
        TreeNode5.SelectedImageIndex = 1
        TreeNode5.Text = "Nơi sinh"
        TreeNode6.Checked = True
        TreeNode6.Name = "Node0"
        TreeNode6.Text = "Thông tin chung"
        Me.trvTruong.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode6})
        Me.trvTruong.SelectedImageIndex = 0
        Me.trvTruong.Size = New System.Drawing.Size(302, 360)
        Me.trvTruong.TabIndex = 27
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "orange_folder.png")
        Me.ImageList1.Images.SetKeyName(1, "checklist.png")
        '
        'cmbID_nhom_hien_thi
        '
        Me.cmbID_nhom_hien_thi.Items.AddRange(New Object() {"Biên chế", "Hợp đồng dài hạn", "Hợp đồng ngắn hạn"})
        Me.cmbID_nhom_hien_thi.Location = New System.Drawing.Point(3, 3)
        Me.cmbID_nhom_hien_thi.Name = "cmbID_nhom_hien_thi"
        Me.cmbID_nhom_hien_thi.Size = New System.Drawing.Size(302, 24)
        Me.cmbID_nhom_hien_thi.TabIndex = 372
        '
        'lvFieldList
        '
        Me.lvFieldList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvFieldList.Location = New System.Drawing.Point(3, 33)
        Me.lvFieldList.Name = "lvFieldList"
        Me.lvFieldList.Size = New System.Drawing.Size(269, 232)
        Me.lvFieldList.TabIndex = 373
        Me.lvFieldList.UseCompatibleStateImageBehavior = False
        '
        'TruongHienThi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lvFieldList)
        Me.Controls.Add(Me.cmbID_nhom_hien_thi)
        Me.Controls.Add(Me.trvTruong)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Name = "TruongHienThi"
        Me.Size = New System.Drawing.Size(308, 634)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents trvTruong As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmbID_nhom_hien_thi As System.Windows.Forms.ComboBox
    Friend WithEvents lvFieldList As System.Windows.Forms.ListView

End Class
