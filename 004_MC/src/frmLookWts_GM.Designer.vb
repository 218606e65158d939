<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookWts_GM
    Inherits MC.FormBasePage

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookWts_GM))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpTimeEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpTimeBeg = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmd_sure = New System.Windows.Forms.ToolStripButton()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_query = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmd_cancel = New System.Windows.Forms.ToolStripButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_wtsh = New System.Windows.Forms.TextBox()
        Me.grd_lookwts = New System.Windows.Forms.DataGridView()
        Me.col_wtsh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWxlx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_pzh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDph = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJsrq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGsf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colxse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colZje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colKhmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.toolStrip1.SuspendLayout()
        CType(Me.grd_lookwts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 399
        Me.Label5.Text = "结算日期"
        '
        'dtpTimeEnd
        '
        Me.dtpTimeEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpTimeEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeEnd.Location = New System.Drawing.Point(208, 13)
        Me.dtpTimeEnd.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpTimeEnd.Name = "dtpTimeEnd"
        Me.dtpTimeEnd.ShowCheckBox = True
        Me.dtpTimeEnd.Size = New System.Drawing.Size(115, 21)
        Me.dtpTimeEnd.TabIndex = 397
        '
        'dtpTimeBeg
        '
        Me.dtpTimeBeg.Checked = False
        Me.dtpTimeBeg.CustomFormat = "yyyy-MM-dd"
        Me.dtpTimeBeg.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeBeg.Location = New System.Drawing.Point(64, 13)
        Me.dtpTimeBeg.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpTimeBeg.Name = "dtpTimeBeg"
        Me.dtpTimeBeg.ShowCheckBox = True
        Me.dtpTimeBeg.Size = New System.Drawing.Size(115, 21)
        Me.dtpTimeBeg.TabIndex = 396
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(189, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 12)
        Me.Label4.TabIndex = 398
        Me.Label4.Text = "-"
        '
        'cmd_sure
        '
        Me.cmd_sure.Image = CType(resources.GetObject("cmd_sure.Image"), System.Drawing.Image)
        Me.cmd_sure.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_sure.Name = "cmd_sure"
        Me.cmd_sure.Size = New System.Drawing.Size(56, 24)
        Me.cmd_sure.Text = "确定"
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_query, Me.toolStripSeparator1, Me.cmd_sure, Me.ToolStripSeparator2, Me.cmd_cancel})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(866, 27)
        Me.toolStrip1.TabIndex = 395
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(522, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 394
        Me.Label2.Text = "委托书号"
        '
        'txt_wtsh
        '
        Me.txt_wtsh.Location = New System.Drawing.Point(581, 13)
        Me.txt_wtsh.MaxLength = 30
        Me.txt_wtsh.Name = "txt_wtsh"
        Me.txt_wtsh.Size = New System.Drawing.Size(134, 21)
        Me.txt_wtsh.TabIndex = 392
        '
        'grd_lookwts
        '
        Me.grd_lookwts.AllowUserToAddRows = False
        Me.grd_lookwts.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_lookwts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd_lookwts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd_lookwts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col_wtsh, Me.colWxlx, Me.col_pzh, Me.colDph, Me.colJsrq, Me.colGsf, Me.colClf, Me.colxse, Me.colZje, Me.colKhmc})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_lookwts.DefaultCellStyle = DataGridViewCellStyle4
        Me.grd_lookwts.Location = New System.Drawing.Point(8, 70)
        Me.grd_lookwts.MultiSelect = False
        Me.grd_lookwts.Name = "grd_lookwts"
        Me.grd_lookwts.ReadOnly = True
        Me.grd_lookwts.RowHeadersWidth = 50
        Me.grd_lookwts.RowTemplate.Height = 23
        Me.grd_lookwts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_lookwts.Size = New System.Drawing.Size(849, 396)
        Me.grd_lookwts.TabIndex = 393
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
        'colJsrq
        '
        Me.colJsrq.HeaderText = "结算日期"
        Me.colJsrq.Name = "colJsrq"
        Me.colJsrq.ReadOnly = True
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
        'colKhmc
        '
        Me.colKhmc.HeaderText = "送修人"
        Me.colKhmc.Name = "colKhmc"
        Me.colKhmc.ReadOnly = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpTimeBeg)
        Me.GroupBox1.Controls.Add(Me.txt_wtsh)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpTimeEnd)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(849, 39)
        Me.GroupBox1.TabIndex = 400
        Me.GroupBox1.TabStop = False
        '
        'frmLookWts_GM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 472)
        Me.Controls.Add(Me.grd_lookwts)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmLookWts_GM"
        Me.ShowInTaskbar = False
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpTimeEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTimeBeg As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents cmd_sure As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents btn_query As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_cancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_wtsh As System.Windows.Forms.TextBox
    Friend WithEvents grd_lookwts As System.Windows.Forms.DataGridView
    Friend WithEvents col_wtsh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxlx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_pzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJsrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGsf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colxse As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colZje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
