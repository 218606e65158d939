Imports MC
Namespace Global.MC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookWts_PZH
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookWts_PZH))
        Me.grd_lookwts = New System.Windows.Forms.DataGridView
        Me.col_wtsh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_pzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_xllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_xlrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_jsdjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_jsrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colKhmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txt_wtsh = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_pzh = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btn_query = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd_sure = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd_cancel = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd_lookwts
        '
        Me.grd_lookwts.AllowUserToAddRows = False
        Me.grd_lookwts.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_lookwts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grd_lookwts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd_lookwts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col_wtsh, Me.col_pzh, Me.col_xllx, Me.col_xlrq, Me.col_jsdjh, Me.col_jsrq, Me.colKhmc})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_lookwts.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd_lookwts.Location = New System.Drawing.Point(6, 72)
        Me.grd_lookwts.MultiSelect = False
        Me.grd_lookwts.Name = "grd_lookwts"
        Me.grd_lookwts.ReadOnly = True
        Me.grd_lookwts.RowHeadersWidth = 50
        Me.grd_lookwts.RowTemplate.Height = 23
        Me.grd_lookwts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_lookwts.Size = New System.Drawing.Size(763, 396)
        Me.grd_lookwts.TabIndex = 175
        '
        'col_wtsh
        '
        Me.col_wtsh.HeaderText = "委托书号"
        Me.col_wtsh.Name = "col_wtsh"
        Me.col_wtsh.ReadOnly = True
        Me.col_wtsh.Width = 120
        '
        'col_pzh
        '
        Me.col_pzh.HeaderText = "牌照号"
        Me.col_pzh.Name = "col_pzh"
        Me.col_pzh.ReadOnly = True
        '
        'col_xllx
        '
        Me.col_xllx.HeaderText = "修理类型"
        Me.col_xllx.Name = "col_xllx"
        Me.col_xllx.ReadOnly = True
        Me.col_xllx.Width = 120
        '
        'col_xlrq
        '
        Me.col_xlrq.HeaderText = "修理日期"
        Me.col_xlrq.Name = "col_xlrq"
        Me.col_xlrq.ReadOnly = True
        Me.col_xlrq.Width = 120
        '
        'col_jsdjh
        '
        Me.col_jsdjh.HeaderText = "结算单据号"
        Me.col_jsdjh.Name = "col_jsdjh"
        Me.col_jsdjh.ReadOnly = True
        Me.col_jsdjh.Width = 120
        '
        'col_jsrq
        '
        Me.col_jsrq.HeaderText = "结算日期"
        Me.col_jsrq.Name = "col_jsrq"
        Me.col_jsrq.ReadOnly = True
        Me.col_jsrq.Width = 120
        '
        'colKhmc
        '
        Me.colKhmc.HeaderText = "客户名称"
        Me.colKhmc.Name = "colKhmc"
        Me.colKhmc.ReadOnly = True
        Me.colKhmc.Width = 200
        '
        'txt_wtsh
        '
        Me.txt_wtsh.Location = New System.Drawing.Point(223, 14)
        Me.txt_wtsh.MaxLength = 30
        Me.txt_wtsh.Name = "txt_wtsh"
        Me.txt_wtsh.Size = New System.Drawing.Size(142, 21)
        Me.txt_wtsh.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(158, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 180
        Me.Label2.Text = "委托书号"
        '
        'txt_pzh
        '
        Me.txt_pzh.Location = New System.Drawing.Point(54, 14)
        Me.txt_pzh.MaxLength = 14
        Me.txt_pzh.Name = "txt_pzh"
        Me.txt_pzh.Size = New System.Drawing.Size(100, 21)
        Me.txt_pzh.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 178
        Me.Label1.Text = "牌照号"
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_query, Me.toolStripSeparator1, Me.cmd_sure, Me.ToolStripSeparator2, Me.cmd_cancel})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(775, 27)
        Me.toolStrip1.TabIndex = 236
        Me.toolStrip1.Text = "toolStrip1"
        '
        'btn_query
        '
        Me.btn_query.Image = CType(resources.GetObject("btn_query.Image"), System.Drawing.Image)
        Me.btn_query.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_query.Name = "btn_query"
        Me.btn_query.Size = New System.Drawing.Size(56, 24)
        Me.btn_query.Text = "查询"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'cmd_sure
        '
        Me.cmd_sure.Image = CType(resources.GetObject("cmd_sure.Image"), System.Drawing.Image)
        Me.cmd_sure.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_sure.Name = "cmd_sure"
        Me.cmd_sure.Size = New System.Drawing.Size(56, 24)
        Me.cmd_sure.Text = "确定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'cmd_cancel
        '
        Me.cmd_cancel.Image = CType(resources.GetObject("cmd_cancel.Image"), System.Drawing.Image)
        Me.cmd_cancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(56, 24)
        Me.cmd_cancel.Text = "关闭"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_pzh)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_wtsh)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(370, 40)
        Me.GroupBox1.TabIndex = 237
        Me.GroupBox1.TabStop = False
        '
        'frmLookWts_PZH
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(775, 473)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.grd_lookwts)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookWts_PZH"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "查找委托书号"
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grd_lookwts As System.Windows.Forms.DataGridView
    Friend WithEvents txt_wtsh As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_pzh As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents btn_query As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmd_sure As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_cancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents col_wtsh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_pzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_xllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_xlrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_jsdjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_jsrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
End Namespace
