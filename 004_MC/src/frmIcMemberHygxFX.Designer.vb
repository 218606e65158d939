<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcMemberHygxFX
    Inherits MC.FormBasePage

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcMemberHygxFX))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.dtprkrqE = New System.Windows.Forms.DateTimePicker
        Me.dptrkrqB = New System.Windows.Forms.DateTimePicker
        Me.label5 = New System.Windows.Forms.Label
        Me.CmbFxzq = New System.Windows.Forms.ComboBox
        Me.label3 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.dgvztc = New System.Windows.Forms.DataGridView
        Me.Colfxzq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Coltc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.label7 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.tabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.dgvdj = New System.Windows.Forms.DataGridView
        Me.colJsdjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWtsh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colJsrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colpzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXlrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colYwjd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colZje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmcardno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collsno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colstate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colclxz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colkhmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colseller = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colfwgw = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colknjf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColGsq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDjq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colprocess = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coluser = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colissudate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colywy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colvaliddate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collxr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collxdh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colsjhm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collxdz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colyb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colintroduser = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colcardnoold = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colfree = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coldeposit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coldpstmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tabPageTrend = New System.Windows.Forms.TabPage
        Me.ZGCQST = New ZedGraph.ZedGraphControl
        Me.tabPageColumnar = New System.Windows.Forms.TabPage
        Me.ZGC_HyjbGCT = New ZedGraph.ZedGraphControl
        Me.ToolStrip1.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        CType(Me.dgvztc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgvdj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageTrend.SuspendLayout()
        Me.tabPageColumnar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCheck, Me.ToolStripSeparator1, Me.btnPrint, Me.ToolStripSeparator2, Me.btnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(935, 25)
        Me.ToolStrip1.TabIndex = 89
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnCheck
        '
        Me.btnCheck.Image = CType(resources.GetObject("btnCheck.Image"), System.Drawing.Image)
        Me.btnCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(49, 22)
        Me.btnCheck.Text = "查询"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(49, 22)
        Me.btnPrint.Text = "导出"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(49, 22)
        Me.btnExit.Text = "关闭"
        '
        'groupBox1
        '
        Me.groupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupBox1.Controls.Add(Me.dtprkrqE)
        Me.groupBox1.Controls.Add(Me.dptrkrqB)
        Me.groupBox1.Controls.Add(Me.label5)
        Me.groupBox1.Controls.Add(Me.CmbFxzq)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Location = New System.Drawing.Point(6, 27)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(925, 42)
        Me.groupBox1.TabIndex = 185
        Me.groupBox1.TabStop = False
        '
        'dtprkrqE
        '
        Me.dtprkrqE.CustomFormat = "yyyy-MM-dd"
        Me.dtprkrqE.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtprkrqE.Location = New System.Drawing.Point(322, 14)
        Me.dtprkrqE.Margin = New System.Windows.Forms.Padding(2)
        Me.dtprkrqE.Name = "dtprkrqE"
        Me.dtprkrqE.Size = New System.Drawing.Size(98, 21)
        Me.dtprkrqE.TabIndex = 229
        '
        'dptrkrqB
        '
        Me.dptrkrqB.CustomFormat = "yyyy-MM-dd"
        Me.dptrkrqB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dptrkrqB.Location = New System.Drawing.Point(198, 14)
        Me.dptrkrqB.Margin = New System.Windows.Forms.Padding(2)
        Me.dptrkrqB.Name = "dptrkrqB"
        Me.dptrkrqB.Size = New System.Drawing.Size(99, 21)
        Me.dptrkrqB.TabIndex = 228
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(5, 19)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(53, 12)
        Me.label5.TabIndex = 227
        Me.label5.Text = "分析周期"
        '
        'CmbFxzq
        '
        Me.CmbFxzq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFxzq.FormattingEnabled = True
        Me.CmbFxzq.Items.AddRange(New Object() {"日", "月"})
        Me.CmbFxzq.Location = New System.Drawing.Point(64, 13)
        Me.CmbFxzq.Name = "CmbFxzq"
        Me.CmbFxzq.Size = New System.Drawing.Size(66, 20)
        Me.CmbFxzq.TabIndex = 0
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("黑体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label3.Location = New System.Drawing.Point(300, 16)
        Me.label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(15, 15)
        Me.label3.TabIndex = 186
        Me.label3.Text = "-"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(139, 17)
        Me.label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(53, 12)
        Me.label1.TabIndex = 183
        Me.label1.Text = "结算日期"
        '
        'dgvztc
        '
        Me.dgvztc.AllowUserToAddRows = False
        Me.dgvztc.AllowUserToDeleteRows = False
        Me.dgvztc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvztc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvztc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Colfxzq, Me.Coltc})
        Me.dgvztc.Location = New System.Drawing.Point(0, 79)
        Me.dgvztc.Name = "dgvztc"
        Me.dgvztc.ReadOnly = True
        Me.dgvztc.RowHeadersWidth = 5
        Me.dgvztc.RowTemplate.Height = 23
        Me.dgvztc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvztc.Size = New System.Drawing.Size(217, 327)
        Me.dgvztc.TabIndex = 236
        '
        'Colfxzq
        '
        Me.Colfxzq.HeaderText = "分析周期"
        Me.Colfxzq.Name = "Colfxzq"
        Me.Colfxzq.ReadOnly = True
        '
        'Coltc
        '
        Me.Coltc.HeaderText = "产值"
        Me.Coltc.Name = "Coltc"
        Me.Coltc.ReadOnly = True
        '
        'label7
        '
        Me.label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label7.AutoSize = True
        Me.label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.label7.Location = New System.Drawing.Point(28, 432)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(137, 12)
        Me.label7.TabIndex = 240
        Me.label7.Text = "单击查看周期内登记明细"
        '
        'label8
        '
        Me.label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label8.AutoSize = True
        Me.label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.label8.Location = New System.Drawing.Point(12, 414)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(161, 12)
        Me.label8.TabIndex = 239
        Me.label8.Text = "注：分析周期以结算日期为准"
        '
        'tabControl1
        '
        Me.tabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabControl1.Controls.Add(Me.TabPage1)
        Me.tabControl1.Controls.Add(Me.tabPageTrend)
        Me.tabControl1.Controls.Add(Me.tabPageColumnar)
        Me.tabControl1.Location = New System.Drawing.Point(224, 79)
        Me.tabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(711, 368)
        Me.tabControl1.TabIndex = 241
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgvdj)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(703, 342)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "会员结算明细"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgvdj
        '
        Me.dgvdj.AllowUserToAddRows = False
        Me.dgvdj.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvdj.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvdj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvdj.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colJsdjh, Me.colWtsh, Me.colJsrq, Me.colpzh, Me.colXlrq, Me.colXllx, Me.colYwjd, Me.colZje, Me.colmcardno, Me.collsno, Me.colstate, Me.colclxz, Me.colkhmc, Me.Colseller, Me.Colfwgw, Me.colknjf, Me.ColGsq, Me.ColDjq, Me.ColJe, Me.colprocess, Me.coluser, Me.colissudate, Me.colywy, Me.colvaliddate, Me.collxr, Me.collxdh, Me.colsjhm, Me.collxdz, Me.colyb, Me.colintroduser, Me.colbzsm, Me.colcardnoold, Me.colfree, Me.colmoney, Me.coldeposit, Me.coldpstmoney})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvdj.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvdj.Location = New System.Drawing.Point(3, 3)
        Me.dgvdj.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvdj.MultiSelect = False
        Me.dgvdj.Name = "dgvdj"
        Me.dgvdj.ReadOnly = True
        Me.dgvdj.RowHeadersWidth = 10
        Me.dgvdj.RowTemplate.Height = 23
        Me.dgvdj.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvdj.Size = New System.Drawing.Size(696, 337)
        Me.dgvdj.TabIndex = 18
        '
        'colJsdjh
        '
        Me.colJsdjh.HeaderText = "结算单号"
        Me.colJsdjh.Name = "colJsdjh"
        Me.colJsdjh.ReadOnly = True
        '
        'colWtsh
        '
        Me.colWtsh.HeaderText = "委托书号"
        Me.colWtsh.Name = "colWtsh"
        Me.colWtsh.ReadOnly = True
        '
        'colJsrq
        '
        Me.colJsrq.HeaderText = "结算日期"
        Me.colJsrq.Name = "colJsrq"
        Me.colJsrq.ReadOnly = True
        '
        'colpzh
        '
        Me.colpzh.HeaderText = "牌照号"
        Me.colpzh.Name = "colpzh"
        Me.colpzh.ReadOnly = True
        Me.colpzh.Width = 80
        '
        'colXlrq
        '
        Me.colXlrq.HeaderText = "修理日期"
        Me.colXlrq.Name = "colXlrq"
        Me.colXlrq.ReadOnly = True
        '
        'colXllx
        '
        Me.colXllx.HeaderText = "修理类型"
        Me.colXllx.Name = "colXllx"
        Me.colXllx.ReadOnly = True
        '
        'colYwjd
        '
        Me.colYwjd.HeaderText = "服务顾问"
        Me.colYwjd.Name = "colYwjd"
        Me.colYwjd.ReadOnly = True
        '
        'colZje
        '
        Me.colZje.HeaderText = "总金额"
        Me.colZje.Name = "colZje"
        Me.colZje.ReadOnly = True
        '
        'colmcardno
        '
        Me.colmcardno.HeaderText = "会员卡号"
        Me.colmcardno.Name = "colmcardno"
        Me.colmcardno.ReadOnly = True
        Me.colmcardno.Width = 80
        '
        'collsno
        '
        Me.collsno.HeaderText = "会员级别"
        Me.collsno.Name = "collsno"
        Me.collsno.ReadOnly = True
        Me.collsno.Width = 80
        '
        'colstate
        '
        Me.colstate.HeaderText = "会员状态"
        Me.colstate.Name = "colstate"
        Me.colstate.ReadOnly = True
        Me.colstate.Width = 80
        '
        'colclxz
        '
        Me.colclxz.HeaderText = "车辆性质"
        Me.colclxz.Name = "colclxz"
        Me.colclxz.ReadOnly = True
        Me.colclxz.Width = 80
        '
        'colkhmc
        '
        Me.colkhmc.HeaderText = "客户名称"
        Me.colkhmc.Name = "colkhmc"
        Me.colkhmc.ReadOnly = True
        Me.colkhmc.Width = 140
        '
        'Colseller
        '
        Me.Colseller.HeaderText = "销售员"
        Me.Colseller.Name = "Colseller"
        Me.Colseller.ReadOnly = True
        Me.Colseller.Width = 80
        '
        'Colfwgw
        '
        Me.Colfwgw.HeaderText = "会员服务顾问"
        Me.Colfwgw.Name = "Colfwgw"
        Me.Colfwgw.ReadOnly = True
        '
        'colknjf
        '
        Me.colknjf.HeaderText = "卡内积分"
        Me.colknjf.Name = "colknjf"
        Me.colknjf.ReadOnly = True
        Me.colknjf.Width = 80
        '
        'ColGsq
        '
        Me.ColGsq.HeaderText = "工时券"
        Me.ColGsq.Name = "ColGsq"
        Me.ColGsq.ReadOnly = True
        Me.ColGsq.Width = 80
        '
        'ColDjq
        '
        Me.ColDjq.HeaderText = "代金券"
        Me.ColDjq.Name = "ColDjq"
        Me.ColDjq.ReadOnly = True
        Me.ColDjq.Width = 80
        '
        'ColJe
        '
        Me.ColJe.HeaderText = "现金"
        Me.ColJe.Name = "ColJe"
        Me.ColJe.ReadOnly = True
        Me.ColJe.Width = 80
        '
        'colprocess
        '
        Me.colprocess.HeaderText = "发卡环节"
        Me.colprocess.Name = "colprocess"
        Me.colprocess.ReadOnly = True
        '
        'coluser
        '
        Me.coluser.HeaderText = "发卡人"
        Me.coluser.Name = "coluser"
        Me.coluser.ReadOnly = True
        Me.coluser.Width = 80
        '
        'colissudate
        '
        Me.colissudate.HeaderText = "发卡日期"
        Me.colissudate.Name = "colissudate"
        Me.colissudate.ReadOnly = True
        Me.colissudate.Width = 80
        '
        'colywy
        '
        Me.colywy.HeaderText = "业务员"
        Me.colywy.Name = "colywy"
        Me.colywy.ReadOnly = True
        Me.colywy.Visible = False
        Me.colywy.Width = 80
        '
        'colvaliddate
        '
        Me.colvaliddate.HeaderText = "会员卡有效日期"
        Me.colvaliddate.Name = "colvaliddate"
        Me.colvaliddate.ReadOnly = True
        Me.colvaliddate.Width = 150
        '
        'collxr
        '
        Me.collxr.HeaderText = "联系人"
        Me.collxr.Name = "collxr"
        Me.collxr.ReadOnly = True
        Me.collxr.Width = 80
        '
        'collxdh
        '
        Me.collxdh.HeaderText = "联系电话"
        Me.collxdh.Name = "collxdh"
        Me.collxdh.ReadOnly = True
        '
        'colsjhm
        '
        Me.colsjhm.HeaderText = "手机号码"
        Me.colsjhm.Name = "colsjhm"
        Me.colsjhm.ReadOnly = True
        Me.colsjhm.Width = 90
        '
        'collxdz
        '
        Me.collxdz.HeaderText = "联系地址"
        Me.collxdz.Name = "collxdz"
        Me.collxdz.ReadOnly = True
        '
        'colyb
        '
        Me.colyb.HeaderText = "邮编"
        Me.colyb.Name = "colyb"
        Me.colyb.ReadOnly = True
        Me.colyb.Width = 60
        '
        'colintroduser
        '
        Me.colintroduser.HeaderText = "介绍人"
        Me.colintroduser.Name = "colintroduser"
        Me.colintroduser.ReadOnly = True
        Me.colintroduser.Visible = False
        Me.colintroduser.Width = 80
        '
        'colbzsm
        '
        Me.colbzsm.HeaderText = "备注说明"
        Me.colbzsm.Name = "colbzsm"
        Me.colbzsm.ReadOnly = True
        Me.colbzsm.Width = 200
        '
        'colcardnoold
        '
        Me.colcardnoold.HeaderText = "原卡号码"
        Me.colcardnoold.Name = "colcardnoold"
        Me.colcardnoold.ReadOnly = True
        Me.colcardnoold.Visible = False
        Me.colcardnoold.Width = 80
        '
        'colfree
        '
        Me.colfree.HeaderText = "发卡免费"
        Me.colfree.Name = "colfree"
        Me.colfree.ReadOnly = True
        Me.colfree.Visible = False
        Me.colfree.Width = 80
        '
        'colmoney
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colmoney.DefaultCellStyle = DataGridViewCellStyle2
        Me.colmoney.HeaderText = "发卡费用"
        Me.colmoney.Name = "colmoney"
        Me.colmoney.ReadOnly = True
        Me.colmoney.Width = 80
        '
        'coldeposit
        '
        Me.coldeposit.HeaderText = "押金状态"
        Me.coldeposit.Name = "coldeposit"
        Me.coldeposit.ReadOnly = True
        Me.coldeposit.Visible = False
        Me.coldeposit.Width = 80
        '
        'coldpstmoney
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.coldpstmoney.DefaultCellStyle = DataGridViewCellStyle3
        Me.coldpstmoney.HeaderText = "押金"
        Me.coldpstmoney.Name = "coldpstmoney"
        Me.coldpstmoney.ReadOnly = True
        Me.coldpstmoney.Width = 80
        '
        'tabPageTrend
        '
        Me.tabPageTrend.Controls.Add(Me.ZGCQST)
        Me.tabPageTrend.Location = New System.Drawing.Point(4, 22)
        Me.tabPageTrend.Margin = New System.Windows.Forms.Padding(4)
        Me.tabPageTrend.Name = "tabPageTrend"
        Me.tabPageTrend.Padding = New System.Windows.Forms.Padding(4)
        Me.tabPageTrend.Size = New System.Drawing.Size(703, 338)
        Me.tabPageTrend.TabIndex = 0
        Me.tabPageTrend.Text = "总趋势图"
        Me.tabPageTrend.UseVisualStyleBackColor = True
        '
        'ZGCQST
        '
        Me.ZGCQST.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZGCQST.Location = New System.Drawing.Point(4, 4)
        Me.ZGCQST.Margin = New System.Windows.Forms.Padding(4)
        Me.ZGCQST.Name = "ZGCQST"
        Me.ZGCQST.ScrollGrace = 0
        Me.ZGCQST.ScrollMaxX = 0
        Me.ZGCQST.ScrollMaxY = 0
        Me.ZGCQST.ScrollMaxY2 = 0
        Me.ZGCQST.ScrollMinX = 0
        Me.ZGCQST.ScrollMinY = 0
        Me.ZGCQST.ScrollMinY2 = 0
        Me.ZGCQST.Size = New System.Drawing.Size(695, 331)
        Me.ZGCQST.TabIndex = 1
        '
        'tabPageColumnar
        '
        Me.tabPageColumnar.Controls.Add(Me.ZGC_HyjbGCT)
        Me.tabPageColumnar.Location = New System.Drawing.Point(4, 22)
        Me.tabPageColumnar.Margin = New System.Windows.Forms.Padding(4)
        Me.tabPageColumnar.Name = "tabPageColumnar"
        Me.tabPageColumnar.Padding = New System.Windows.Forms.Padding(4)
        Me.tabPageColumnar.Size = New System.Drawing.Size(703, 338)
        Me.tabPageColumnar.TabIndex = 1
        Me.tabPageColumnar.Text = "会员级别构成图"
        Me.tabPageColumnar.UseVisualStyleBackColor = True
        '
        'ZGC_HyjbGCT
        '
        Me.ZGC_HyjbGCT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZGC_HyjbGCT.Location = New System.Drawing.Point(4, 4)
        Me.ZGC_HyjbGCT.Margin = New System.Windows.Forms.Padding(4)
        Me.ZGC_HyjbGCT.Name = "ZGC_HyjbGCT"
        Me.ZGC_HyjbGCT.ScrollGrace = 0
        Me.ZGC_HyjbGCT.ScrollMaxX = 0
        Me.ZGC_HyjbGCT.ScrollMaxY = 0
        Me.ZGC_HyjbGCT.ScrollMaxY2 = 0
        Me.ZGC_HyjbGCT.ScrollMinX = 0
        Me.ZGC_HyjbGCT.ScrollMinY = 0
        Me.ZGC_HyjbGCT.ScrollMinY2 = 0
        Me.ZGC_HyjbGCT.Size = New System.Drawing.Size(695, 331)
        Me.ZGC_HyjbGCT.TabIndex = 2
        '
        'frmIcMemberHygxFX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(935, 452)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.dgvztc)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmIcMemberHygxFX"
        Me.Text = "会员贡献分析"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        CType(Me.dgvztc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgvdj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageTrend.ResumeLayout(False)
        Me.tabPageColumnar.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents CmbFxzq As System.Windows.Forms.ComboBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents dgvztc As System.Windows.Forms.DataGridView
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents tabControl1 As System.Windows.Forms.TabControl
    Private WithEvents tabPageTrend As System.Windows.Forms.TabPage
    Private WithEvents tabPageColumnar As System.Windows.Forms.TabPage
    Private WithEvents ZGCQST As ZedGraph.ZedGraphControl
    Private WithEvents ZGC_HyjbGCT As ZedGraph.ZedGraphControl
    Friend WithEvents dtprkrqE As System.Windows.Forms.DateTimePicker
    Friend WithEvents dptrkrqB As System.Windows.Forms.DateTimePicker
    Friend WithEvents Colfxzq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coltc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents dgvdj As System.Windows.Forms.DataGridView
    Friend WithEvents colJsdjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWtsh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJsrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colpzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYwjd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colZje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmcardno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colstate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colclxz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colkhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colseller As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colfwgw As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colknjf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGsq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDjq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colprocess As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coluser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colissudate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colywy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colvaliddate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collxr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collxdh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colsjhm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collxdz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colyb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colintroduser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcardnoold As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colfree As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coldeposit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coldpstmoney As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
