<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookWts_Icream
    Inherits MC.FormBasePage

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookWts_Icream))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btn_query = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd_sure = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd_cancel = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_wtsh = New System.Windows.Forms.TextBox
        Me.chkWjs = New System.Windows.Forms.CheckBox
        Me.grd_lookwts = New System.Windows.Forms.DataGridView
        Me.col_wtsh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWxlx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_pzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXlrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colGsf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colClf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colxse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colZje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFwgw = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWtszt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_query, Me.ToolStripSeparator1, Me.cmd_sure, Me.ToolStripSeparator2, Me.cmd_cancel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btn_query
        '
        Me.btn_query.Image = CType(resources.GetObject("btn_query.Image"), System.Drawing.Image)
        Me.btn_query.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_query.Name = "btn_query"
        Me.btn_query.Size = New System.Drawing.Size(50, 22)
        Me.btn_query.Text = "查询"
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
        Me.cmd_sure.Size = New System.Drawing.Size(50, 22)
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
        Me.cmd_cancel.Size = New System.Drawing.Size(50, 22)
        Me.cmd_cancel.Text = "取消"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txt_wtsh)
        Me.GroupBox1.Controls.Add(Me.chkWjs)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(800, 46)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "委托书号"
        '
        'txt_wtsh
        '
        Me.txt_wtsh.Location = New System.Drawing.Point(72, 16)
        Me.txt_wtsh.Name = "txt_wtsh"
        Me.txt_wtsh.Size = New System.Drawing.Size(140, 21)
        Me.txt_wtsh.TabIndex = 3
        '
        'chkWjs
        '
        Me.chkWjs.AutoSize = True
        Me.chkWjs.Location = New System.Drawing.Point(240, 18)
        Me.chkWjs.Name = "chkWjs"
        Me.chkWjs.Size = New System.Drawing.Size(80, 16)
        Me.chkWjs.TabIndex = 4
        Me.chkWjs.Text = "仅未结算"
        Me.chkWjs.UseVisualStyleBackColor = True
        '
        'grd_lookwts
        '
        Me.grd_lookwts.AllowUserToAddRows = False
        Me.grd_lookwts.AllowUserToDeleteRows = False
        Me.grd_lookwts.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd_lookwts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd_lookwts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col_wtsh, Me.colWxlx, Me.col_pzh, Me.colDph, Me.colXlrq, Me.colGsf, Me.colClf, Me.colxse, Me.colZje, Me.colFwgw, Me.colWtszt})
        Me.grd_lookwts.ReadOnly = True
        Me.grd_lookwts.RowHeadersWidth = 30
        Me.grd_lookwts.RowTemplate.Height = 23
        Me.grd_lookwts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_lookwts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd_lookwts.Location = New System.Drawing.Point(0, 78)
        Me.grd_lookwts.Name = "grd_lookwts"
        Me.grd_lookwts.Size = New System.Drawing.Size(800, 382)
        Me.grd_lookwts.TabIndex = 5
        '
        'col_wtsh
        '
        Me.col_wtsh.HeaderText = "委托书号"
        Me.col_wtsh.Name = "col_wtsh"
        Me.col_wtsh.ReadOnly = True
        Me.col_wtsh.Width = 100
        '
        'colWxlx
        '
        Me.colWxlx.HeaderText = "修理类型"
        Me.colWxlx.Name = "colWxlx"
        Me.colWxlx.ReadOnly = True
        Me.colWxlx.Width = 90
        '
        'col_pzh
        '
        Me.col_pzh.HeaderText = "牌照号"
        Me.col_pzh.Name = "col_pzh"
        Me.col_pzh.ReadOnly = True
        Me.col_pzh.Width = 90
        '
        'colDph
        '
        Me.colDph.HeaderText = "底盘号"
        Me.colDph.Name = "colDph"
        Me.colDph.ReadOnly = True
        Me.colDph.Width = 130
        '
        'colXlrq
        '
        Me.colXlrq.HeaderText = "修理日期"
        Me.colXlrq.Name = "colXlrq"
        Me.colXlrq.ReadOnly = True
        Me.colXlrq.Width = 90
        '
        'colGsf
        '
        Me.colGsf.HeaderText = "工时费"
        Me.colGsf.Name = "colGsf"
        Me.colGsf.ReadOnly = True
        Me.colGsf.Width = 70
        '
        'colClf
        '
        Me.colClf.HeaderText = "材料费"
        Me.colClf.Name = "colClf"
        Me.colClf.ReadOnly = True
        Me.colClf.Width = 70
        '
        'colxse
        '
        Me.colxse.HeaderText = "销售额"
        Me.colxse.Name = "colxse"
        Me.colxse.ReadOnly = True
        Me.colxse.Width = 70
        '
        'colZje
        '
        Me.colZje.HeaderText = "总金额"
        Me.colZje.Name = "colZje"
        Me.colZje.ReadOnly = True
        Me.colZje.Width = 70
        '
        'colFwgw
        '
        Me.colFwgw.HeaderText = "服务顾问"
        Me.colFwgw.Name = "colFwgw"
        Me.colFwgw.ReadOnly = True
        Me.colFwgw.Width = 70
        '
        'colWtszt
        '
        Me.colWtszt.HeaderText = "状态"
        Me.colWtszt.Name = "colWtszt"
        Me.colWtszt.ReadOnly = True
        Me.colWtszt.Width = 70
        '
        'frmLookWts_Icream
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 460)
        Me.Controls.Add(Me.grd_lookwts)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookWts_Icream"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "委托书查询"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_query As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_sure As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_cancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_wtsh As System.Windows.Forms.TextBox
    Friend WithEvents chkWjs As System.Windows.Forms.CheckBox
    Friend WithEvents grd_lookwts As System.Windows.Forms.DataGridView
    Friend WithEvents col_wtsh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxlx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_pzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGsf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colxse As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colZje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFwgw As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWtszt As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
