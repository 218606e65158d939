Imports MC
Namespace Global.MC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookWts_BRADETO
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
    '可以使用Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookWts_BRADETO))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btn_query = New System.Windows.Forms.ToolStripButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmd_sure = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd_cancel = New System.Windows.Forms.ToolStripButton
        Me.txt_wtsh = New System.Windows.Forms.TextBox
        Me.grd_lookwts = New System.Windows.Forms.DataGridView
        Me.dtpTimeBeg = New System.Windows.Forms.DateTimePicker
        Me.dtpTimeEnd = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSxr = New System.Windows.Forms.TextBox
        Me.chkWjs = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.col_wtsh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWxlx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFwgw = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_pzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXlrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colGsf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colClf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colxse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colZje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSxr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWtszt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.toolStrip1.SuspendLayout()
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_query
        '
        Me.btn_query.Image = CType(resources.GetObject("btn_query.Image"), System.Drawing.Image)
        Me.btn_query.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_query.Name = "btn_query"
        Me.btn_query.Size = New System.Drawing.Size(56, 24)
        Me.btn_query.Text = "查询"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(334, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 377
        Me.Label2.Text = "委托书号"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_query, Me.toolStripSeparator1, Me.cmd_sure, Me.ToolStripSeparator2, Me.cmd_cancel})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(894, 27)
        Me.toolStrip1.TabIndex = 378
        Me.toolStrip1.Text = "toolStrip1"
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
        'txt_wtsh
        '
        Me.txt_wtsh.Location = New System.Drawing.Point(393, 14)
        Me.txt_wtsh.MaxLength = 30
        Me.txt_wtsh.Name = "txt_wtsh"
        Me.txt_wtsh.Size = New System.Drawing.Size(134, 21)
        Me.txt_wtsh.TabIndex = 374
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
        Me.grd_lookwts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col_wtsh, Me.colWxlx, Me.colFwgw, Me.col_pzh, Me.colDph, Me.colXlrq, Me.colGsf, Me.colClf, Me.colxse, Me.colZje, Me.colSxr, Me.colWtszt})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_lookwts.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd_lookwts.Location = New System.Drawing.Point(4, 65)
        Me.grd_lookwts.MultiSelect = False
        Me.grd_lookwts.Name = "grd_lookwts"
        Me.grd_lookwts.ReadOnly = True
        Me.grd_lookwts.RowHeadersWidth = 50
        Me.grd_lookwts.RowTemplate.Height = 23
        Me.grd_lookwts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_lookwts.Size = New System.Drawing.Size(878, 490)
        Me.grd_lookwts.TabIndex = 375
        '
        'dtpTimeBeg
        '
        Me.dtpTimeBeg.Checked = False
        Me.dtpTimeBeg.CustomFormat = "yyyy-MM-dd"
        Me.dtpTimeBeg.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeBeg.Location = New System.Drawing.Point(63, 14)
        Me.dtpTimeBeg.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpTimeBeg.Name = "dtpTimeBeg"
        Me.dtpTimeBeg.ShowCheckBox = True
        Me.dtpTimeBeg.Size = New System.Drawing.Size(115, 21)
        Me.dtpTimeBeg.TabIndex = 381
        '
        'dtpTimeEnd
        '
        Me.dtpTimeEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpTimeEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeEnd.Location = New System.Drawing.Point(207, 14)
        Me.dtpTimeEnd.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpTimeEnd.Name = "dtpTimeEnd"
        Me.dtpTimeEnd.ShowCheckBox = True
        Me.dtpTimeEnd.Size = New System.Drawing.Size(115, 21)
        Me.dtpTimeEnd.TabIndex = 382
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(188, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 12)
        Me.Label4.TabIndex = 383
        Me.Label4.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 384
        Me.Label5.Text = "修理日期"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(545, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 390
        Me.Label7.Text = "送 修 人"
        '
        'txtSxr
        '
        Me.txtSxr.Location = New System.Drawing.Point(604, 14)
        Me.txtSxr.MaxLength = 14
        Me.txtSxr.Name = "txtSxr"
        Me.txtSxr.Size = New System.Drawing.Size(112, 21)
        Me.txtSxr.TabIndex = 389
        '
        'chkWjs
        '
        Me.chkWjs.AutoSize = True
        Me.chkWjs.Location = New System.Drawing.Point(743, 16)
        Me.chkWjs.Name = "chkWjs"
        Me.chkWjs.Size = New System.Drawing.Size(84, 16)
        Me.chkWjs.TabIndex = 391
        Me.chkWjs.Text = "包含未结算"
        Me.chkWjs.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpTimeBeg)
        Me.GroupBox1.Controls.Add(Me.chkWjs)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txt_wtsh)
        Me.GroupBox1.Controls.Add(Me.txtSxr)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.dtpTimeEnd)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(878, 41)
        Me.GroupBox1.TabIndex = 392
        Me.GroupBox1.TabStop = False
        '
        'col_wtsh
        '
        Me.col_wtsh.HeaderText = "委托书号"
        Me.col_wtsh.Name = "col_wtsh"
        Me.col_wtsh.ReadOnly = True
        Me.col_wtsh.Width = 120
        '
        'colWxlx
        '
        Me.colWxlx.HeaderText = "维修类型"
        Me.colWxlx.Name = "colWxlx"
        Me.colWxlx.ReadOnly = True
        '
        'colFwgw
        '
        Me.colFwgw.HeaderText = "服务顾问"
        Me.colFwgw.Name = "colFwgw"
        Me.colFwgw.ReadOnly = True
        '
        'col_pzh
        '
        Me.col_pzh.HeaderText = "牌照号"
        Me.col_pzh.Name = "col_pzh"
        Me.col_pzh.ReadOnly = True
        '
        'colDph
        '
        Me.colDph.HeaderText = "底盘号"
        Me.colDph.Name = "colDph"
        Me.colDph.ReadOnly = True
        '
        'colXlrq
        '
        Me.colXlrq.HeaderText = "修理日期"
        Me.colXlrq.Name = "colXlrq"
        Me.colXlrq.ReadOnly = True
        '
        'colGsf
        '
        Me.colGsf.HeaderText = "工时费"
        Me.colGsf.Name = "colGsf"
        Me.colGsf.ReadOnly = True
        Me.colGsf.Width = 90
        '
        'colClf
        '
        Me.colClf.HeaderText = "材料费"
        Me.colClf.Name = "colClf"
        Me.colClf.ReadOnly = True
        Me.colClf.Width = 90
        '
        'colxse
        '
        Me.colxse.HeaderText = "销售额"
        Me.colxse.Name = "colxse"
        Me.colxse.ReadOnly = True
        Me.colxse.Width = 90
        '
        'colZje
        '
        Me.colZje.HeaderText = "总金额"
        Me.colZje.Name = "colZje"
        Me.colZje.ReadOnly = True
        '
        'colSxr
        '
        Me.colSxr.HeaderText = "送修人"
        Me.colSxr.Name = "colSxr"
        Me.colSxr.ReadOnly = True
        '
        'colWtszt
        '
        Me.colWtszt.HeaderText = "委托书状态"
        Me.colWtszt.Name = "colWtszt"
        Me.colWtszt.ReadOnly = True
        '
        'frmLookWts_BRADETO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 569)
        Me.Controls.Add(Me.grd_lookwts)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookWts_BRADETO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "查找委托书"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btn_query As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents cmd_sure As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_cancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents txt_wtsh As System.Windows.Forms.TextBox
    Friend WithEvents grd_lookwts As System.Windows.Forms.DataGridView
    Friend WithEvents dtpTimeBeg As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTimeEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSxr As System.Windows.Forms.TextBox
    Friend WithEvents chkWjs As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents col_wtsh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxlx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFwgw As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_pzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGsf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colxse As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colZje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSxr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWtszt As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
