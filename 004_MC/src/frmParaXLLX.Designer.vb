<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParaXLLX
    Inherits FormBasePage

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParaXLLX))
        Me.txtPara = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.colPara = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdAddNew = New System.Windows.Forms.ToolStripButton
        Me.line11 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdModify = New System.Windows.Forms.ToolStripButton
        Me.line12 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton
        Me.line13 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdDone = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdCancel = New System.Windows.Forms.ToolStripButton
        Me.line15 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPara
        '
        Me.txtPara.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPara.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPara.Location = New System.Drawing.Point(87, 12)
        Me.txtPara.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPara.Name = "txtPara"
        Me.txtPara.Size = New System.Drawing.Size(572, 21)
        Me.txtPara.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 17)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "修理类型(*)"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPara})
        Me.DataGridView1.Location = New System.Drawing.Point(5, 72)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 60
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(793, 428)
        Me.DataGridView1.TabIndex = 21
        '
        'colPara
        '
        Me.colPara.HeaderText = "修理类型"
        Me.colPara.Name = "colPara"
        Me.colPara.ReadOnly = True
        Me.colPara.Width = 300
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAddNew, Me.line11, Me.cmdModify, Me.line12, Me.cmdDelete, Me.line13, Me.cmdDone, Me.ToolStripSeparator1, Me.cmdCancel, Me.line15, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(801, 27)
        Me.toolStrip1.TabIndex = 35
        Me.toolStrip1.Text = "toolStrip1"
        '
        'cmdAddNew
        '
        Me.cmdAddNew.Image = CType(resources.GetObject("cmdAddNew.Image"), System.Drawing.Image)
        Me.cmdAddNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Size = New System.Drawing.Size(56, 24)
        Me.cmdAddNew.Text = "新建"
        '
        'line11
        '
        Me.line11.Name = "line11"
        Me.line11.Size = New System.Drawing.Size(6, 27)
        '
        'cmdModify
        '
        Me.cmdModify.Image = CType(resources.GetObject("cmdModify.Image"), System.Drawing.Image)
        Me.cmdModify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdModify.Name = "cmdModify"
        Me.cmdModify.Size = New System.Drawing.Size(56, 24)
        Me.cmdModify.Text = "修改"
        '
        'line12
        '
        Me.line12.Name = "line12"
        Me.line12.Size = New System.Drawing.Size(6, 27)
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(56, 24)
        Me.cmdDelete.Text = "删除"
        '
        'line13
        '
        Me.line13.Name = "line13"
        Me.line13.Size = New System.Drawing.Size(6, 27)
        '
        'cmdDone
        '
        Me.cmdDone.Enabled = False
        Me.cmdDone.Image = CType(resources.GetObject("cmdDone.Image"), System.Drawing.Image)
        Me.cmdDone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(56, 24)
        Me.cmdDone.Text = "确定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'cmdCancel
        '
        Me.cmdCancel.Enabled = False
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(56, 24)
        Me.cmdCancel.Text = "取消"
        '
        'line15
        '
        Me.line15.Name = "line15"
        Me.line15.Size = New System.Drawing.Size(6, 27)
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(56, 24)
        Me.cmdExit.Text = "关闭"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(684, 17)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(107, 12)
        Me.Label18.TabIndex = 199
        Me.Label18.Text = "注：带 * 为必填项"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPara)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(791, 39)
        Me.GroupBox1.TabIndex = 201
        Me.GroupBox1.TabStop = False
        '
        'frmParaXLLX
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(801, 503)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmParaXLLX"
        Me.Text = "修理类型定义"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPara As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents cmdAddNew As System.Windows.Forms.ToolStripButton
    Private WithEvents line11 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmdModify As System.Windows.Forms.ToolStripButton
    Private WithEvents line12 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Private WithEvents line13 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmdDone As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmdCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents line15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents colPara As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
