<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTree
    Inherits FormBasePage

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTree))
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tvwMenu = New System.Windows.Forms.TreeView
        Me.imglst = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.picDecr = New System.Windows.Forms.PictureBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Panel1.SuspendLayout()
        CType(Me.picDecr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.toolStrip1.Size = New System.Drawing.Size(168, 25)
        Me.toolStrip1.TabIndex = 24
        Me.toolStrip1.Text = "toolStrip1"
        Me.toolStrip1.Visible = False
        '
        'tvwMenu
        '
        Me.tvwMenu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwMenu.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.tvwMenu.ImageIndex = 0
        Me.tvwMenu.ImageList = Me.imglst
        Me.tvwMenu.ItemHeight = 20
        Me.tvwMenu.Location = New System.Drawing.Point(0, 2)
        Me.tvwMenu.Name = "tvwMenu"
        Me.tvwMenu.SelectedImageIndex = 0
        Me.tvwMenu.ShowLines = False
        Me.tvwMenu.Size = New System.Drawing.Size(168, 417)
        Me.tvwMenu.TabIndex = 23
        '
        'imglst
        '
        Me.imglst.ImageStream = CType(resources.GetObject("imglst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglst.TransparentColor = System.Drawing.Color.Transparent
        Me.imglst.Images.SetKeyName(0, "")
        Me.imglst.Images.SetKeyName(1, "")
        Me.imglst.Images.SetKeyName(2, "")
        Me.imglst.Images.SetKeyName(3, "")
        Me.imglst.Images.SetKeyName(4, "")
        Me.imglst.Images.SetKeyName(5, "")
        Me.imglst.Images.SetKeyName(6, "a.png")
        Me.imglst.Images.SetKeyName(7, "b.png")
        Me.imglst.Images.SetKeyName(8, "c.png")
        Me.imglst.Images.SetKeyName(9, "d.png")
        Me.imglst.Images.SetKeyName(10, "e.png")
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ListView1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 418)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(168, 159)
        Me.Panel1.TabIndex = 35
        '
        'picDecr
        '
        Me.picDecr.Image = CType(resources.GetObject("picDecr.Image"), System.Drawing.Image)
        Me.picDecr.Location = New System.Drawing.Point(27, 337)
        Me.picDecr.Name = "picDecr"
        Me.picDecr.Size = New System.Drawing.Size(166, 29)
        Me.picDecr.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picDecr.TabIndex = 0
        Me.picDecr.TabStop = False
        Me.picDecr.Visible = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(2)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(166, 156)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'frmTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(168, 577)
        Me.Controls.Add(Me.picDecr)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.tvwMenu)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmTree"
        Me.Text = "系统菜单"
        Me.Panel1.ResumeLayout(False)
        CType(Me.picDecr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As ToolStrip
    Private WithEvents tvwMenu As TreeView
    Private WithEvents imglst As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picDecr As System.Windows.Forms.PictureBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
End Class
