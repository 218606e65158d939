<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookItem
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
        Dim DataGridViewCellStyle01 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle02 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookItem))
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtPydm = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtXmmc = New System.Windows.Forms.TextBox
        Me.txtXmdm = New System.Windows.Forms.TextBox
        Me.grd_lookwts = New System.Windows.Forms.DataGridView
        Me.colitemno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colitemname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colitemtype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colgwh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colpjdm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnQuery = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd_sure = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd_cancel = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.Button2.Location = New System.Drawing.Point(787, 498)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(79, 26)
        Me.Button2.TabIndex = 186
        Me.Button2.Text = "退出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtPydm
        '
        Me.txtPydm.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPydm.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPydm.Location = New System.Drawing.Point(499, 14)
        Me.txtPydm.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPydm.Name = "txtPydm"
        Me.txtPydm.Size = New System.Drawing.Size(203, 21)
        Me.txtPydm.TabIndex = 194
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(442, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 201
        Me.Label1.Text = "拼音代码"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label49.Location = New System.Drawing.Point(168, 18)
        Me.Label49.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 200
        Me.Label49.Text = "项目名称"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label50.Location = New System.Drawing.Point(8, 18)
        Me.Label50.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 199
        Me.Label50.Text = "项目编号"
        '
        'txtXmmc
        '
        Me.txtXmmc.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtXmmc.Location = New System.Drawing.Point(223, 14)
        Me.txtXmmc.Margin = New System.Windows.Forms.Padding(2)
        Me.txtXmmc.Name = "txtXmmc"
        Me.txtXmmc.Size = New System.Drawing.Size(215, 21)
        Me.txtXmmc.TabIndex = 193
        '
        'txtXmdm
        '
        Me.txtXmdm.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtXmdm.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtXmdm.Location = New System.Drawing.Point(63, 14)
        Me.txtXmdm.Margin = New System.Windows.Forms.Padding(2)
        Me.txtXmdm.Name = "txtXmdm"
        Me.txtXmdm.Size = New System.Drawing.Size(98, 21)
        Me.txtXmdm.TabIndex = 192
        '
        'grd_lookwts
        '
        Me.grd_lookwts.AllowUserToAddRows = False
        Me.grd_lookwts.AllowUserToDeleteRows = False
        DataGridViewCellStyle01.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle01.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle01.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle01.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle01.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle01.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle01.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_lookwts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle01
        Me.grd_lookwts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd_lookwts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colitemno, Me.colitemname, Me.colitemtype, Me.colgwh, Me.colpjdm, Me.colbzsm})
        DataGridViewCellStyle02.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle02.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle02.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle02.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle02.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle02.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle02.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_lookwts.DefaultCellStyle = DataGridViewCellStyle02
        Me.grd_lookwts.Location = New System.Drawing.Point(4, 67)
        Me.grd_lookwts.Margin = New System.Windows.Forms.Padding(2)
        Me.grd_lookwts.MultiSelect = False
        Me.grd_lookwts.Name = "grd_lookwts"
        Me.grd_lookwts.ReadOnly = True
        Me.grd_lookwts.RowHeadersWidth = 10
        Me.grd_lookwts.RowTemplate.Height = 23
        Me.grd_lookwts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_lookwts.Size = New System.Drawing.Size(759, 353)
        Me.grd_lookwts.TabIndex = 196
        '
        'colitemno
        '
        Me.colitemno.HeaderText = "项目编号"
        Me.colitemno.Name = "colitemno"
        Me.colitemno.ReadOnly = True
        '
        'colitemname
        '
        Me.colitemname.HeaderText = "项目名称"
        Me.colitemname.Name = "colitemname"
        Me.colitemname.ReadOnly = True
        Me.colitemname.Width = 150
        '
        'colitemtype
        '
        Me.colitemtype.HeaderText = "项目类型"
        Me.colitemtype.Name = "colitemtype"
        Me.colitemtype.ReadOnly = True
        Me.colitemtype.Width = 150
        '
        'colgwh
        '
        Me.colgwh.HeaderText = "对应工位"
        Me.colgwh.Name = "colgwh"
        Me.colgwh.ReadOnly = True
        Me.colgwh.Visible = False
        Me.colgwh.Width = 120
        '
        'colpjdm
        '
        Me.colpjdm.HeaderText = "对应配件"
        Me.colpjdm.Name = "colpjdm"
        Me.colpjdm.ReadOnly = True
        Me.colpjdm.Visible = False
        Me.colpjdm.Width = 120
        '
        'colbzsm
        '
        Me.colbzsm.HeaderText = "备注说明"
        Me.colbzsm.Name = "colbzsm"
        Me.colbzsm.ReadOnly = True
        Me.colbzsm.Width = 300
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuery, Me.ToolStripSeparator1, Me.cmd_sure, Me.ToolStripSeparator2, Me.cmd_cancel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(768, 25)
        Me.ToolStrip1.TabIndex = 202
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnQuery
        '
        Me.btnQuery.Image = CType(resources.GetObject("btnQuery.Image"), System.Drawing.Image)
        Me.btnQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(49, 22)
        Me.btnQuery.Text = "查询"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmd_sure
        '
        Me.cmd_sure.Image = CType(resources.GetObject("cmd_sure.Image"), System.Drawing.Image)
        Me.cmd_sure.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_sure.Name = "cmd_sure"
        Me.cmd_sure.Size = New System.Drawing.Size(49, 22)
        Me.cmd_sure.Text = "确定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'cmd_cancel
        '
        Me.cmd_cancel.Image = CType(resources.GetObject("cmd_cancel.Image"), System.Drawing.Image)
        Me.cmd_cancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(49, 22)
        Me.cmd_cancel.Text = "关闭"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtXmdm)
        Me.GroupBox1.Controls.Add(Me.txtXmmc)
        Me.GroupBox1.Controls.Add(Me.txtPydm)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(710, 40)
        Me.GroupBox1.TabIndex = 203
        Me.GroupBox1.TabStop = False
        '
        'frmLookItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(768, 430)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.grd_lookwts)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookItem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "项目信息查询 "
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtPydm As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtXmmc As System.Windows.Forms.TextBox
    Friend WithEvents txtXmdm As System.Windows.Forms.TextBox
    Friend WithEvents grd_lookwts As System.Windows.Forms.DataGridView
    Friend WithEvents colitemno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colitemname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colitemtype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colgwh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colpjdm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_sure As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_cancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
