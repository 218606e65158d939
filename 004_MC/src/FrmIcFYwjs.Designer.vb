Partial Class FrmIcFYwjs
    Inherits FormBasePage

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcFYwjs))
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnJS = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnXkCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnYeQuery = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtYJsdjh = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.BtnRead = New System.Windows.Forms.Button
        Me.CmbJslx = New System.Windows.Forms.ComboBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtWtsh = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtJsdjh = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ED_GSF = New System.Windows.Forms.TextBox
        Me.ED_XLPJJE = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txt_CardJf = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txt_cardDjq = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txt_CardXj = New System.Windows.Forms.TextBox
        Me.txt_cardGsqDk = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtql = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtDkhj = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Ed_bcyszk = New System.Windows.Forms.TextBox
        Me.Ed_Zje = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.ED_SKJE = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ED_YHJE = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtclyh = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtGsyh = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPjyhl = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtGsyhl = New System.Windows.Forms.TextBox
        Me.txt_cardGsq = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.tx_gshj = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.tx_xlclhj = New System.Windows.Forms.TextBox
        Me.tx_qthj = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtRemark1 = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TxtXkClass = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.TxtXkIckh = New System.Windows.Forms.TextBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.txtXklxr = New System.Windows.Forms.TextBox
        Me.txtXkpzh = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtxkmobile = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.TxtXkkhmc = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtXkDph = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtXkcllx = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.TxtXklzrq = New System.Windows.Forms.TextBox
        Me.TxtXklxdh = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.tx_ssqthj = New System.Windows.Forms.TextBox
        Me.ED_XSPJJE = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtXsyhl = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.tx_xsclhj = New System.Windows.Forms.TextBox
        Me.toolStrip1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnJS, Me.ToolStripSeparator1, Me.BtnXkCancel, Me.ToolStripSeparator4, Me.BtnYeQuery, Me.ToolStripSeparator3, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(899, 27)
        Me.toolStrip1.TabIndex = 2
        Me.toolStrip1.Text = "toolStrip1"
        '
        'BtnJS
        '
        Me.BtnJS.Enabled = False
        Me.BtnJS.Image = CType(resources.GetObject("BtnJS.Image"), System.Drawing.Image)
        Me.BtnJS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnJS.Name = "BtnJS"
        Me.BtnJS.Size = New System.Drawing.Size(80, 24)
        Me.BtnJS.Text = "撤销结算"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'BtnXkCancel
        '
        Me.BtnXkCancel.Enabled = False
        Me.BtnXkCancel.Image = CType(resources.GetObject("BtnXkCancel.Image"), System.Drawing.Image)
        Me.BtnXkCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnXkCancel.Name = "BtnXkCancel"
        Me.BtnXkCancel.Size = New System.Drawing.Size(56, 24)
        Me.BtnXkCancel.Text = "取消"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'BtnYeQuery
        '
        Me.BtnYeQuery.Image = CType(resources.GetObject("BtnYeQuery.Image"), System.Drawing.Image)
        Me.BtnYeQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnYeQuery.Name = "BtnYeQuery"
        Me.BtnYeQuery.Size = New System.Drawing.Size(80, 24)
        Me.BtnYeQuery.Text = "维修历史"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(56, 24)
        Me.cmdExit.Text = "关闭"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(92, 13)
        Me.txtRemark.MaxLength = 200
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.Size = New System.Drawing.Size(791, 107)
        Me.txtRemark.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(772, 550)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 12)
        Me.Label1.TabIndex = 452
        Me.Label1.Text = "注: (*)表示必须输入"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(83, 12)
        Me.Label18.TabIndex = 488
        Me.Label18.Text = "负结算说明(*)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.txtRemark)
        Me.GroupBox5.Location = New System.Drawing.Point(2, 404)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(889, 133)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'txtYJsdjh
        '
        Me.txtYJsdjh.Location = New System.Drawing.Point(268, 17)
        Me.txtYJsdjh.MaxLength = 30
        Me.txtYJsdjh.Name = "txtYJsdjh"
        Me.txtYJsdjh.ReadOnly = True
        Me.txtYJsdjh.Size = New System.Drawing.Size(109, 21)
        Me.txtYJsdjh.TabIndex = 488
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(177, 21)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 12)
        Me.Label20.TabIndex = 489
        Me.Label20.Text = "原结算单号"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.BtnRead)
        Me.GroupBox6.Controls.Add(Me.CmbJslx)
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Controls.Add(Me.txtWtsh)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.txtJsdjh)
        Me.GroupBox6.Controls.Add(Me.txtYJsdjh)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Location = New System.Drawing.Point(2, 127)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(889, 47)
        Me.GroupBox6.TabIndex = 501
        Me.GroupBox6.TabStop = False
        '
        'BtnRead
        '
        Me.BtnRead.Location = New System.Drawing.Point(633, 16)
        Me.BtnRead.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(48, 22)
        Me.BtnRead.TabIndex = 485
        Me.BtnRead.Text = "选择"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'CmbJslx
        '
        Me.CmbJslx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJslx.Enabled = False
        Me.CmbJslx.FormattingEnabled = True
        Me.CmbJslx.Items.AddRange(New Object() {"维修保养", "钣金油漆"})
        Me.CmbJslx.Location = New System.Drawing.Point(762, 17)
        Me.CmbJslx.Name = "CmbJslx"
        Me.CmbJslx.Size = New System.Drawing.Size(119, 20)
        Me.CmbJslx.TabIndex = 459
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(703, 21)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 460
        Me.Label44.Text = "结算类型"
        '
        'txtWtsh
        '
        Me.txtWtsh.Location = New System.Drawing.Point(479, 17)
        Me.txtWtsh.MaxLength = 11
        Me.txtWtsh.Name = "txtWtsh"
        Me.txtWtsh.ReadOnly = True
        Me.txtWtsh.Size = New System.Drawing.Size(151, 21)
        Me.txtWtsh.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(410, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 458
        Me.Label3.Text = "委托工单号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 456
        Me.Label2.Text = "结算单号"
        '
        'txtJsdjh
        '
        Me.txtJsdjh.Location = New System.Drawing.Point(71, 17)
        Me.txtJsdjh.MaxLength = 30
        Me.txtJsdjh.Name = "txtJsdjh"
        Me.txtJsdjh.ReadOnly = True
        Me.txtJsdjh.Size = New System.Drawing.Size(98, 21)
        Me.txtJsdjh.TabIndex = 18
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.ED_GSF)
        Me.GroupBox7.Controls.Add(Me.ED_XLPJJE)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Location = New System.Drawing.Point(510, 165)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(381, 83)
        Me.GroupBox7.TabIndex = 506
        Me.GroupBox7.TabStop = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(3, 9)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(23, 71)
        Me.Label25.TabIndex = 499
        Me.Label25.Text = "应    收"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(32, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 467
        Me.Label8.Text = "材料费"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(32, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 466
        Me.Label9.Text = "工时费"
        '
        'ED_GSF
        '
        Me.ED_GSF.Location = New System.Drawing.Point(79, 17)
        Me.ED_GSF.Name = "ED_GSF"
        Me.ED_GSF.ReadOnly = True
        Me.ED_GSF.Size = New System.Drawing.Size(170, 21)
        Me.ED_GSF.TabIndex = 22
        '
        'ED_XLPJJE
        '
        Me.ED_XLPJJE.Location = New System.Drawing.Point(79, 50)
        Me.ED_XLPJJE.Name = "ED_XLPJJE"
        Me.ED_XLPJJE.ReadOnly = True
        Me.ED_XLPJJE.Size = New System.Drawing.Size(170, 21)
        Me.ED_XLPJJE.TabIndex = 24
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(252, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(119, 42)
        Me.Label27.TabIndex = 493
        Me.Label27.Text = "注: 工时优惠遵循先      抵扣再打折的原      则"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txt_CardJf)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.txt_cardDjq)
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.Label23)
        Me.GroupBox8.Controls.Add(Me.txt_CardXj)
        Me.GroupBox8.Controls.Add(Me.txt_cardGsqDk)
        Me.GroupBox8.Location = New System.Drawing.Point(510, 239)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(381, 59)
        Me.GroupBox8.TabIndex = 505
        Me.GroupBox8.TabStop = False
        '
        'txt_CardJf
        '
        Me.txt_CardJf.Location = New System.Drawing.Point(274, 11)
        Me.txt_CardJf.Name = "txt_CardJf"
        Me.txt_CardJf.ReadOnly = True
        Me.txt_CardJf.Size = New System.Drawing.Size(95, 21)
        Me.txt_CardJf.TabIndex = 504
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(211, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 503
        Me.Label28.Text = "积分抵扣"
        '
        'txt_cardDjq
        '
        Me.txt_cardDjq.Location = New System.Drawing.Point(103, 33)
        Me.txt_cardDjq.Name = "txt_cardDjq"
        Me.txt_cardDjq.ReadOnly = True
        Me.txt_cardDjq.Size = New System.Drawing.Size(99, 21)
        Me.txt_cardDjq.TabIndex = 29
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label26.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Maroon
        Me.Label26.Location = New System.Drawing.Point(3, 9)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(23, 46)
        Me.Label26.TabIndex = 500
        Me.Label26.Text = "抵  扣"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 493
        Me.Label5.Text = "代金券抵扣"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(213, 38)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 495
        Me.Label19.Text = "储值抵扣"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(32, 15)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(65, 12)
        Me.Label23.TabIndex = 498
        Me.Label23.Text = "工时券抵扣"
        '
        'txt_CardXj
        '
        Me.txt_CardXj.Location = New System.Drawing.Point(274, 34)
        Me.txt_CardXj.Name = "txt_CardXj"
        Me.txt_CardXj.ReadOnly = True
        Me.txt_CardXj.Size = New System.Drawing.Size(94, 21)
        Me.txt_CardXj.TabIndex = 30
        '
        'txt_cardGsqDk
        '
        Me.txt_cardGsqDk.Location = New System.Drawing.Point(103, 11)
        Me.txt_cardGsqDk.Name = "txt_cardGsqDk"
        Me.txt_cardGsqDk.ReadOnly = True
        Me.txt_cardGsqDk.Size = New System.Drawing.Size(99, 21)
        Me.txt_cardGsqDk.TabIndex = 28
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtql)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.txtDkhj)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Ed_bcyszk)
        Me.GroupBox4.Controls.Add(Me.Ed_Zje)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.ED_SKJE)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.ED_YHJE)
        Me.GroupBox4.Location = New System.Drawing.Point(2, 299)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(889, 48)
        Me.GroupBox4.TabIndex = 503
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "合计"
        '
        'txtql
        '
        Me.txtql.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.txtql.Location = New System.Drawing.Point(662, 19)
        Me.txtql.Name = "txtql"
        Me.txtql.ReadOnly = True
        Me.txtql.Size = New System.Drawing.Size(50, 21)
        Me.txtql.TabIndex = 492
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(624, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 15)
        Me.Label30.TabIndex = 493
        Me.Label30.Text = "去零"
        '
        'txtDkhj
        '
        Me.txtDkhj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.txtDkhj.Location = New System.Drawing.Point(388, 19)
        Me.txtDkhj.Name = "txtDkhj"
        Me.txtDkhj.ReadOnly = True
        Me.txtDkhj.Size = New System.Drawing.Size(81, 21)
        Me.txtDkhj.TabIndex = 33
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(314, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(71, 15)
        Me.Label24.TabIndex = 491
        Me.Label24.Text = "抵扣金额"
        '
        'Ed_bcyszk
        '
        Me.Ed_bcyszk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Ed_bcyszk.Location = New System.Drawing.Point(542, 19)
        Me.Ed_bcyszk.Name = "Ed_bcyszk"
        Me.Ed_bcyszk.ReadOnly = True
        Me.Ed_bcyszk.Size = New System.Drawing.Size(81, 21)
        Me.Ed_bcyszk.TabIndex = 34
        '
        'Ed_Zje
        '
        Me.Ed_Zje.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Ed_Zje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Ed_Zje.Location = New System.Drawing.Point(70, 19)
        Me.Ed_Zje.Name = "Ed_Zje"
        Me.Ed_Zje.ReadOnly = True
        Me.Ed_Zje.Size = New System.Drawing.Size(96, 21)
        Me.Ed_Zje.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(10, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 15)
        Me.Label15.TabIndex = 483
        Me.Label15.Text = "总金额"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(468, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 15)
        Me.Label22.TabIndex = 489
        Me.Label22.Text = "应收金额"
        '
        'ED_SKJE
        '
        Me.ED_SKJE.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ED_SKJE.ForeColor = System.Drawing.Color.Red
        Me.ED_SKJE.Location = New System.Drawing.Point(784, 19)
        Me.ED_SKJE.Name = "ED_SKJE"
        Me.ED_SKJE.ReadOnly = True
        Me.ED_SKJE.Size = New System.Drawing.Size(99, 21)
        Me.ED_SKJE.TabIndex = 6
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(715, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 15)
        Me.Label16.TabIndex = 485
        Me.Label16.Text = "本次收款"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(167, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 15)
        Me.Label17.TabIndex = 487
        Me.Label17.Text = "优惠金额"
        '
        'ED_YHJE
        '
        Me.ED_YHJE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.ED_YHJE.Location = New System.Drawing.Point(237, 19)
        Me.ED_YHJE.Name = "ED_YHJE"
        Me.ED_YHJE.ReadOnly = True
        Me.ED_YHJE.Size = New System.Drawing.Size(72, 21)
        Me.ED_YHJE.TabIndex = 32
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtclyh)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.txtGsyh)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtPjyhl)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtGsyhl)
        Me.GroupBox2.Controls.Add(Me.txt_cardGsq)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.tx_gshj)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.tx_xlclhj)
        Me.GroupBox2.Controls.Add(Me.tx_qthj)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 165)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 133)
        Me.GroupBox2.TabIndex = 502
        Me.GroupBox2.TabStop = False
        '
        'txtclyh
        '
        Me.txtclyh.Location = New System.Drawing.Point(268, 82)
        Me.txtclyh.Name = "txtclyh"
        Me.txtclyh.ReadOnly = True
        Me.txtclyh.Size = New System.Drawing.Size(71, 21)
        Me.txtclyh.TabIndex = 495
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(177, 86)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 12)
        Me.Label33.TabIndex = 496
        Me.Label33.Text = "材料其他优惠"
        '
        'txtGsyh
        '
        Me.txtGsyh.Location = New System.Drawing.Point(96, 82)
        Me.txtGsyh.Name = "txtGsyh"
        Me.txtGsyh.ReadOnly = True
        Me.txtGsyh.Size = New System.Drawing.Size(73, 21)
        Me.txtGsyh.TabIndex = 493
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label32.Location = New System.Drawing.Point(9, 86)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(77, 12)
        Me.Label32.TabIndex = 494
        Me.Label32.Text = "工时其他优惠"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label13.Location = New System.Drawing.Point(177, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 12)
        Me.Label13.TabIndex = 475
        Me.Label13.Text = "维修配件优惠率"
        '
        'txtPjyhl
        '
        Me.txtPjyhl.Location = New System.Drawing.Point(268, 49)
        Me.txtPjyhl.Name = "txtPjyhl"
        Me.txtPjyhl.ReadOnly = True
        Me.txtPjyhl.Size = New System.Drawing.Size(230, 21)
        Me.txtPjyhl.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(345, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 463
        Me.Label6.Text = "其他费用"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(177, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 12)
        Me.Label21.TabIndex = 492
        Me.Label21.Text = "参与抵扣工时券"
        '
        'txtGsyhl
        '
        Me.txtGsyhl.Location = New System.Drawing.Point(407, 18)
        Me.txtGsyhl.Name = "txtGsyhl"
        Me.txtGsyhl.ReadOnly = True
        Me.txtGsyhl.Size = New System.Drawing.Size(93, 21)
        Me.txtGsyhl.TabIndex = 21
        '
        'txt_cardGsq
        '
        Me.txt_cardGsq.Location = New System.Drawing.Point(268, 18)
        Me.txt_cardGsq.Name = "txt_cardGsq"
        Me.txt_cardGsq.ReadOnly = True
        Me.txt_cardGsq.Size = New System.Drawing.Size(70, 21)
        Me.txt_cardGsq.TabIndex = 20
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label14.Location = New System.Drawing.Point(344, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 12)
        Me.Label14.TabIndex = 474
        Me.Label14.Text = "工时优惠率"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(9, 54)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 461
        Me.Label7.Text = "材料费"
        '
        'tx_gshj
        '
        Me.tx_gshj.Location = New System.Drawing.Point(71, 21)
        Me.tx_gshj.Name = "tx_gshj"
        Me.tx_gshj.ReadOnly = True
        Me.tx_gshj.Size = New System.Drawing.Size(98, 21)
        Me.tx_gshj.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(9, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 12)
        Me.Label10.TabIndex = 460
        Me.Label10.Text = "工时费"
        '
        'tx_xlclhj
        '
        Me.tx_xlclhj.Location = New System.Drawing.Point(71, 51)
        Me.tx_xlclhj.Name = "tx_xlclhj"
        Me.tx_xlclhj.ReadOnly = True
        Me.tx_xlclhj.Size = New System.Drawing.Size(98, 21)
        Me.tx_xlclhj.TabIndex = 3
        '
        'tx_qthj
        '
        Me.tx_qthj.Location = New System.Drawing.Point(407, 82)
        Me.tx_qthj.Name = "tx_qthj"
        Me.tx_qthj.ReadOnly = True
        Me.tx_qthj.Size = New System.Drawing.Size(93, 21)
        Me.tx_qthj.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtRemark1)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 338)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(889, 75)
        Me.GroupBox1.TabIndex = 504
        Me.GroupBox1.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 488
        Me.Label11.Text = "结算说明"
        '
        'txtRemark1
        '
        Me.txtRemark1.Location = New System.Drawing.Point(72, 13)
        Me.txtRemark1.MaxLength = 200
        Me.txtRemark1.Multiline = True
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.ReadOnly = True
        Me.txtRemark1.Size = New System.Drawing.Size(812, 57)
        Me.txtRemark1.TabIndex = 7
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TxtXkClass)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.TxtXkIckh)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 34)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(889, 41)
        Me.GroupBox3.TabIndex = 500
        Me.GroupBox3.TabStop = False
        '
        'TxtXkClass
        '
        Me.TxtXkClass.Location = New System.Drawing.Point(233, 13)
        Me.TxtXkClass.Name = "TxtXkClass"
        Me.TxtXkClass.ReadOnly = True
        Me.TxtXkClass.Size = New System.Drawing.Size(104, 21)
        Me.TxtXkClass.TabIndex = 1
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(177, 17)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 437
        Me.Label49.Text = "会员级别"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(9, 17)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 436
        Me.Label31.Text = "会员卡号"
        '
        'TxtXkIckh
        '
        Me.TxtXkIckh.Location = New System.Drawing.Point(71, 13)
        Me.TxtXkIckh.MaxLength = 11
        Me.TxtXkIckh.Name = "TxtXkIckh"
        Me.TxtXkIckh.ReadOnly = True
        Me.TxtXkIckh.Size = New System.Drawing.Size(98, 21)
        Me.TxtXkIckh.TabIndex = 0
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtXklxr)
        Me.GroupBox9.Controls.Add(Me.txtXkpzh)
        Me.GroupBox9.Controls.Add(Me.Label48)
        Me.GroupBox9.Controls.Add(Me.Label47)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.txtxkmobile)
        Me.GroupBox9.Controls.Add(Me.Label53)
        Me.GroupBox9.Controls.Add(Me.TxtXkkhmc)
        Me.GroupBox9.Controls.Add(Me.Label52)
        Me.GroupBox9.Controls.Add(Me.Label50)
        Me.GroupBox9.Controls.Add(Me.txtXkDph)
        Me.GroupBox9.Controls.Add(Me.Label40)
        Me.GroupBox9.Controls.Add(Me.txtXkcllx)
        Me.GroupBox9.Controls.Add(Me.Label39)
        Me.GroupBox9.Controls.Add(Me.TxtXklzrq)
        Me.GroupBox9.Controls.Add(Me.TxtXklxdh)
        Me.GroupBox9.Location = New System.Drawing.Point(2, 66)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(889, 70)
        Me.GroupBox9.TabIndex = 499
        Me.GroupBox9.TabStop = False
        '
        'txtXklxr
        '
        Me.txtXklxr.Location = New System.Drawing.Point(796, 15)
        Me.txtXklxr.MaxLength = 10
        Me.txtXklxr.Name = "txtXklxr"
        Me.txtXklxr.ReadOnly = True
        Me.txtXklxr.Size = New System.Drawing.Size(85, 21)
        Me.txtXklxr.TabIndex = 4
        '
        'txtXkpzh
        '
        Me.txtXkpzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtXkpzh.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtXkpzh.Location = New System.Drawing.Point(71, 15)
        Me.txtXkpzh.MaxLength = 14
        Me.txtXkpzh.Name = "txtXkpzh"
        Me.txtXkpzh.ReadOnly = True
        Me.txtXkpzh.Size = New System.Drawing.Size(98, 21)
        Me.txtXkpzh.TabIndex = 0
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(737, 17)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 12)
        Me.Label48.TabIndex = 445
        Me.Label48.Text = "联 系 人"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(512, 18)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 12)
        Me.Label47.TabIndex = 442
        Me.Label47.Text = "底 盘 号"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(9, 18)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 12)
        Me.Label46.TabIndex = 443
        Me.Label46.Text = "牌 照 号"
        '
        'txtxkmobile
        '
        Me.txtxkmobile.Location = New System.Drawing.Point(71, 43)
        Me.txtxkmobile.MaxLength = 12
        Me.txtxkmobile.Name = "txtxkmobile"
        Me.txtxkmobile.ReadOnly = True
        Me.txtxkmobile.Size = New System.Drawing.Size(98, 21)
        Me.txtxkmobile.TabIndex = 5
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(9, 45)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(53, 12)
        Me.Label53.TabIndex = 447
        Me.Label53.Text = "手机号码"
        '
        'TxtXkkhmc
        '
        Me.TxtXkkhmc.Location = New System.Drawing.Point(573, 40)
        Me.TxtXkkhmc.MaxLength = 40
        Me.TxtXkkhmc.Name = "TxtXkkhmc"
        Me.TxtXkkhmc.ReadOnly = True
        Me.TxtXkkhmc.Size = New System.Drawing.Size(307, 21)
        Me.TxtXkkhmc.TabIndex = 7
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(177, 45)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(53, 12)
        Me.Label52.TabIndex = 446
        Me.Label52.Text = "联系电话"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(513, 43)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 444
        Me.Label50.Text = "客户名称"
        '
        'txtXkDph
        '
        Me.txtXkDph.Location = New System.Drawing.Point(573, 15)
        Me.txtXkDph.Name = "txtXkDph"
        Me.txtXkDph.ReadOnly = True
        Me.txtXkDph.Size = New System.Drawing.Size(157, 21)
        Me.txtXkDph.TabIndex = 3
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(177, 19)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 12)
        Me.Label40.TabIndex = 449
        Me.Label40.Text = "车    型"
        '
        'txtXkcllx
        '
        Me.txtXkcllx.Location = New System.Drawing.Point(233, 13)
        Me.txtXkcllx.Name = "txtXkcllx"
        Me.txtXkcllx.ReadOnly = True
        Me.txtXkcllx.Size = New System.Drawing.Size(104, 21)
        Me.txtXkcllx.TabIndex = 1
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(340, 17)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 12)
        Me.Label39.TabIndex = 448
        Me.Label39.Text = "购车日期"
        '
        'TxtXklzrq
        '
        Me.TxtXklzrq.Location = New System.Drawing.Point(399, 13)
        Me.TxtXklzrq.Name = "TxtXklzrq"
        Me.TxtXklzrq.ReadOnly = True
        Me.TxtXklzrq.Size = New System.Drawing.Size(99, 21)
        Me.TxtXklzrq.TabIndex = 2
        '
        'TxtXklxdh
        '
        Me.TxtXklxdh.Location = New System.Drawing.Point(233, 40)
        Me.TxtXklxdh.MaxLength = 30
        Me.TxtXklxdh.Name = "TxtXklxdh"
        Me.TxtXklxdh.ReadOnly = True
        Me.TxtXklxdh.Size = New System.Drawing.Size(266, 21)
        Me.TxtXklxdh.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(419, 281)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 511
        Me.Label4.Text = "销售费"
        Me.Label4.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label12.Location = New System.Drawing.Point(308, 265)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 12)
        Me.Label12.TabIndex = 513
        Me.Label12.Text = "销售配件优惠率"
        Me.Label12.Visible = False
        '
        'tx_ssqthj
        '
        Me.tx_ssqthj.Location = New System.Drawing.Point(659, 276)
        Me.tx_ssqthj.Name = "tx_ssqthj"
        Me.tx_ssqthj.ReadOnly = True
        Me.tx_ssqthj.Size = New System.Drawing.Size(99, 21)
        Me.tx_ssqthj.TabIndex = 509
        Me.tx_ssqthj.Visible = False
        '
        'ED_XSPJJE
        '
        Me.ED_XSPJJE.Location = New System.Drawing.Point(464, 277)
        Me.ED_XSPJJE.Name = "ED_XSPJJE"
        Me.ED_XSPJJE.ReadOnly = True
        Me.ED_XSPJJE.Size = New System.Drawing.Size(123, 21)
        Me.ED_XSPJJE.TabIndex = 508
        Me.ED_XSPJJE.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(602, 281)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(53, 12)
        Me.Label34.TabIndex = 514
        Me.Label34.Text = "其他费用"
        Me.Label34.Visible = False
        '
        'txtXsyhl
        '
        Me.txtXsyhl.Location = New System.Drawing.Point(400, 264)
        Me.txtXsyhl.Name = "txtXsyhl"
        Me.txtXsyhl.ReadOnly = True
        Me.txtXsyhl.Size = New System.Drawing.Size(228, 21)
        Me.txtXsyhl.TabIndex = 510
        Me.txtXsyhl.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label35.Location = New System.Drawing.Point(140, 267)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(65, 12)
        Me.Label35.TabIndex = 512
        Me.Label35.Text = "销售配件费"
        Me.Label35.Visible = False
        '
        'tx_xsclhj
        '
        Me.tx_xsclhj.Location = New System.Drawing.Point(202, 264)
        Me.tx_xsclhj.Name = "tx_xsclhj"
        Me.tx_xsclhj.ReadOnly = True
        Me.tx_xsclhj.Size = New System.Drawing.Size(98, 21)
        Me.tx_xsclhj.TabIndex = 507
        Me.tx_xsclhj.Visible = False
        '
        'FrmIcFYwjs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(899, 578)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ED_XSPJJE)
        Me.Controls.Add(Me.tx_ssqthj)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtXsyhl)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.tx_xsclhj)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcFYwjs"
        Me.ShowInTaskbar = False
        Me.Text = "撤销结算"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
