<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookCl_BRADETO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookCl_BRADETO))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_query = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdDone = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_back = New System.Windows.Forms.ToolStripButton()
        Me.lblClcz = New System.Windows.Forms.Label()
        Me.chkClbz = New System.Windows.Forms.CheckBox()
        Me.dgv_CL = New System.Windows.Forms.DataGridView()
        Me.colPzh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDph = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFdjh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colKhmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLxr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCxmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCllx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_pzh = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_dph = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Khmc = New System.Windows.Forms.TextBox()
        Me.toolStrip1.SuspendLayout()
        CType(Me.dgv_CL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_query, Me.toolStripSeparator1, Me.cmdDone, Me.ToolStripSeparator2, Me.btn_back})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(877, 27)
        Me.toolStrip1.TabIndex = 307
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
        'cmdDone
        '
        Me.cmdDone.Image = CType(resources.GetObject("cmdDone.Image"), System.Drawing.Image)
        Me.cmdDone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(108, 24)
        Me.cmdDone.Text = "同步DMS车型"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btn_back
        '
        Me.btn_back.Image = CType(resources.GetObject("btn_back.Image"), System.Drawing.Image)
        Me.btn_back.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_back.Name = "btn_back"
        Me.btn_back.Size = New System.Drawing.Size(56, 24)
        Me.btn_back.Text = "关闭"
        '
        'lblClcz
        '
        Me.lblClcz.AutoSize = True
        Me.lblClcz.ForeColor = System.Drawing.Color.Red
        Me.lblClcz.Location = New System.Drawing.Point(124, 444)
        Me.lblClcz.Name = "lblClcz"
        Me.lblClcz.Size = New System.Drawing.Size(245, 12)
        Me.lblClcz.TabIndex = 306
        Me.lblClcz.Text = "注：确认当前车辆确实不存在时，选择该标志"
        Me.lblClcz.Visible = False
        '
        'chkClbz
        '
        Me.chkClbz.AutoSize = True
        Me.chkClbz.ForeColor = System.Drawing.Color.Blue
        Me.chkClbz.Location = New System.Drawing.Point(9, 442)
        Me.chkClbz.Name = "chkClbz"
        Me.chkClbz.Size = New System.Drawing.Size(84, 16)
        Me.chkClbz.TabIndex = 305
        Me.chkClbz.Text = "车辆不存在"
        Me.chkClbz.UseVisualStyleBackColor = True
        Me.chkClbz.Visible = False
        '
        'dgv_CL
        '
        Me.dgv_CL.AllowUserToAddRows = False
        Me.dgv_CL.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_CL.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv_CL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_CL.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPzh, Me.colDph, Me.colFdjh, Me.colKhmc, Me.colLxr, Me.colCxmc, Me.colCllx})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_CL.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv_CL.Location = New System.Drawing.Point(8, 67)
        Me.dgv_CL.MultiSelect = False
        Me.dgv_CL.Name = "dgv_CL"
        Me.dgv_CL.ReadOnly = True
        Me.dgv_CL.RowHeadersWidth = 50
        Me.dgv_CL.RowTemplate.Height = 23
        Me.dgv_CL.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_CL.Size = New System.Drawing.Size(860, 367)
        Me.dgv_CL.TabIndex = 301
        '
        'colPzh
        '
        Me.colPzh.HeaderText = "牌照号"
        Me.colPzh.Name = "colPzh"
        Me.colPzh.ReadOnly = True
        '
        'colDph
        '
        Me.colDph.HeaderText = "底盘号"
        Me.colDph.Name = "colDph"
        Me.colDph.ReadOnly = True
        Me.colDph.Width = 120
        '
        'colFdjh
        '
        Me.colFdjh.HeaderText = "发动机号"
        Me.colFdjh.Name = "colFdjh"
        Me.colFdjh.ReadOnly = True
        '
        'colKhmc
        '
        Me.colKhmc.HeaderText = "客户名称"
        Me.colKhmc.Name = "colKhmc"
        Me.colKhmc.ReadOnly = True
        Me.colKhmc.Width = 200
        '
        'colLxr
        '
        Me.colLxr.HeaderText = "联系人"
        Me.colLxr.Name = "colLxr"
        Me.colLxr.ReadOnly = True
        '
        'colCxmc
        '
        Me.colCxmc.HeaderText = "车型名称"
        Me.colCxmc.Name = "colCxmc"
        Me.colCxmc.ReadOnly = True
        Me.colCxmc.Width = 200
        '
        'colCllx
        '
        Me.colCllx.HeaderText = "车型"
        Me.colCllx.Name = "colCllx"
        Me.colCllx.ReadOnly = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_pzh)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txt_dph)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt_Khmc)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(529, 42)
        Me.GroupBox1.TabIndex = 308
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 309
        Me.Label1.Text = "牌照号"
        '
        'txt_pzh
        '
        Me.txt_pzh.Location = New System.Drawing.Point(55, 13)
        Me.txt_pzh.MaxLength = 14
        Me.txt_pzh.Name = "txt_pzh"
        Me.txt_pzh.Size = New System.Drawing.Size(85, 21)
        Me.txt_pzh.TabIndex = 305
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(145, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 308
        Me.Label2.Text = "底盘号"
        '
        'txt_dph
        '
        Me.txt_dph.Location = New System.Drawing.Point(195, 13)
        Me.txt_dph.MaxLength = 17
        Me.txt_dph.Name = "txt_dph"
        Me.txt_dph.Size = New System.Drawing.Size(142, 21)
        Me.txt_dph.TabIndex = 306
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(341, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 310
        Me.Label3.Text = "客户名称"
        '
        'txt_Khmc
        '
        Me.txt_Khmc.Location = New System.Drawing.Point(400, 13)
        Me.txt_Khmc.MaxLength = 100
        Me.txt_Khmc.Name = "txt_Khmc"
        Me.txt_Khmc.Size = New System.Drawing.Size(116, 21)
        Me.txt_Khmc.TabIndex = 307
        '
        'frmLookCl_BRADETO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(877, 465)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.lblClcz)
        Me.Controls.Add(Me.chkClbz)
        Me.Controls.Add(Me.dgv_CL)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookCl_BRADETO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选择车辆"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        CType(Me.dgv_CL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents btn_query As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_back As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblClcz As System.Windows.Forms.Label
    Friend WithEvents chkClbz As System.Windows.Forms.CheckBox
    Friend WithEvents dgv_CL As System.Windows.Forms.DataGridView
    Friend WithEvents colPzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFdjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLxr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCxmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents cmdDone As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_pzh As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_dph As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_Khmc As System.Windows.Forms.TextBox

End Class
