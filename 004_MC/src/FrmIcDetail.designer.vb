Partial Class FrmIcDetail
    Inherits MC.FormBasePage

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcDetail))
        Me.TxtLzrq = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtDph = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtPzh = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TxtCllx = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.TxtFdjh = New System.Windows.Forms.TextBox
        Me.TxtKhmc = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtDz = New System.Windows.Forms.TextBox
        Me.TxtLxr = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TxtEmail = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtLxdh = New System.Windows.Forms.TextBox
        Me.TxtDhqh = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Txtmobile = New System.Windows.Forms.TextBox
        Me.TxtYb = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.NMCC = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpClby = New System.Windows.Forms.DateTimePicker
        Me.Label136 = New System.Windows.Forms.Label
        Me.nudChildNum = New System.Windows.Forms.NumericUpDown
        Me.CmbSex = New System.Windows.Forms.ComboBox
        Me.CmbLxsj = New System.Windows.Forms.ComboBox
        Me.CmbAh = New System.Windows.Forms.ComboBox
        Me.Cmblsfs = New System.Windows.Forms.ComboBox
        Me.CmbSrsp = New System.Windows.Forms.ComboBox
        Me.CmbZw = New System.Windows.Forms.ComboBox
        Me.CmbXq = New System.Windows.Forms.ComboBox
        Me.CmbSspq = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label135 = New System.Windows.Forms.Label
        Me.Label138 = New System.Windows.Forms.Label
        Me.Label139 = New System.Windows.Forms.Label
        Me.Label140 = New System.Windows.Forms.Label
        Me.Label141 = New System.Windows.Forms.Label
        Me.Label143 = New System.Windows.Forms.Label
        Me.Label145 = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.CmbZy = New System.Windows.Forms.ComboBox
        Me.Label142 = New System.Windows.Forms.Label
        Me.dtpClnj = New System.Windows.Forms.DateTimePicker
        Me.dtpBxxb = New System.Windows.Forms.DateTimePicker
        Me.TxtSfzh = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Txtremark = New System.Windows.Forms.TextBox
        Me.Label144 = New System.Windows.Forms.Label
        Me.TxtIsyj = New System.Windows.Forms.TextBox
        Me.TxtKkhj = New System.Windows.Forms.TextBox
        Me.Txtfkrq = New System.Windows.Forms.TextBox
        Me.TxtYxrq = New System.Windows.Forms.TextBox
        Me.TxtFkFree = New System.Windows.Forms.TextBox
        Me.TxtClass = New System.Windows.Forms.TextBox
        Me.TxtIckh = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Txtgsmoney = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Txtdjmoney = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Txtpoint = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Txtknje = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.TxtFkfy = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Txtdpstmoney = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnOk = New System.Windows.Forms.ToolStripButton
        Me.lblLine1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnMx = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCar = New System.Windows.Forms.ToolStripButton
        Me.ln_car = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtWxh = New System.Windows.Forms.TextBox
        Me.cmbClxz = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtQQ = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtxqah = New System.Windows.Forms.TextBox
        Me.btnXqah = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbFwgw = New System.Windows.Forms.ComboBox
        Me.CmbSeller = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpJqzz = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.btnSet = New System.Windows.Forms.Button
        Me.lblCzxf = New System.Windows.Forms.Label
        Me.txtCsxfPwd = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtTotalJf = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.btnXsyd = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.txthdsj = New System.Windows.Forms.TextBox
        Me.btnHdsj = New System.Windows.Forms.Button
        Me.txtcyhd = New System.Windows.Forms.TextBox
        Me.btnCyhd = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtswxg = New System.Windows.Forms.TextBox
        Me.btnSwxg = New System.Windows.Forms.Button
        Me.txtlxfs = New System.Windows.Forms.TextBox
        Me.btnLxfs = New System.Windows.Forms.Button
        Me.cmbHyzk = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmbXl = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbsypl = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtxsyd = New System.Windows.Forms.TextBox
        Me.Panel2.SuspendLayout()
        CType(Me.NMCC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudChildNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtLzrq
        '
        Me.TxtLzrq.Location = New System.Drawing.Point(746, 16)
        Me.TxtLzrq.Name = "TxtLzrq"
        Me.TxtLzrq.ReadOnly = True
        Me.TxtLzrq.Size = New System.Drawing.Size(116, 21)
        Me.TxtLzrq.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(689, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 86
        Me.Label15.Text = "购车日期"
        '
        'TxtDph
        '
        Me.TxtDph.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDph.Location = New System.Drawing.Point(227, 16)
        Me.TxtDph.MaxLength = 17
        Me.TxtDph.Name = "TxtDph"
        Me.TxtDph.ReadOnly = True
        Me.TxtDph.Size = New System.Drawing.Size(126, 21)
        Me.TxtDph.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 142
        Me.Label17.Text = "牌 照 号"
        '
        'TxtPzh
        '
        Me.TxtPzh.Location = New System.Drawing.Point(79, 16)
        Me.TxtPzh.Name = "TxtPzh"
        Me.TxtPzh.ReadOnly = True
        Me.TxtPzh.Size = New System.Drawing.Size(90, 21)
        Me.TxtPzh.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(172, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 140
        Me.Label18.Text = "底 盘 号"
        '
        'TxtCllx
        '
        Me.TxtCllx.Location = New System.Drawing.Point(587, 16)
        Me.TxtCllx.Name = "TxtCllx"
        Me.TxtCllx.ReadOnly = True
        Me.TxtCllx.Size = New System.Drawing.Size(95, 21)
        Me.TxtCllx.TabIndex = 3
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(524, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(47, 12)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "车   型"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(361, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 132
        Me.Label22.Text = "发动机号"
        '
        'TxtFdjh
        '
        Me.TxtFdjh.Location = New System.Drawing.Point(419, 16)
        Me.TxtFdjh.Name = "TxtFdjh"
        Me.TxtFdjh.ReadOnly = True
        Me.TxtFdjh.Size = New System.Drawing.Size(97, 21)
        Me.TxtFdjh.TabIndex = 2
        '
        'TxtKhmc
        '
        Me.TxtKhmc.Location = New System.Drawing.Point(434, 44)
        Me.TxtKhmc.MaxLength = 40
        Me.TxtKhmc.Name = "TxtKhmc"
        Me.TxtKhmc.ReadOnly = True
        Me.TxtKhmc.Size = New System.Drawing.Size(428, 21)
        Me.TxtKhmc.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 237
        Me.Label5.Text = "联系地址"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(169, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 12)
        Me.Label13.TabIndex = 229
        Me.Label13.Text = "联系人(*)"
        '
        'TxtDz
        '
        Me.TxtDz.Location = New System.Drawing.Point(78, 72)
        Me.TxtDz.MaxLength = 60
        Me.TxtDz.Name = "TxtDz"
        Me.TxtDz.ReadOnly = True
        Me.TxtDz.Size = New System.Drawing.Size(275, 21)
        Me.TxtDz.TabIndex = 7
        '
        'TxtLxr
        '
        Me.TxtLxr.Location = New System.Drawing.Point(230, 44)
        Me.TxtLxr.MaxLength = 10
        Me.TxtLxr.Name = "TxtLxr"
        Me.TxtLxr.ReadOnly = True
        Me.TxtLxr.Size = New System.Drawing.Size(123, 21)
        Me.TxtLxr.TabIndex = 6
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(361, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 12)
        Me.Label14.TabIndex = 228
        Me.Label14.Text = "客户名称(*)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(704, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 230
        Me.Label12.Text = "电话区号"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(524, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 234
        Me.Label8.Text = "电子邮箱"
        '
        'TxtEmail
        '
        Me.TxtEmail.Location = New System.Drawing.Point(592, 100)
        Me.TxtEmail.MaxLength = 30
        Me.TxtEmail.Name = "TxtEmail"
        Me.TxtEmail.ReadOnly = True
        Me.TxtEmail.Size = New System.Drawing.Size(270, 21)
        Me.TxtEmail.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(524, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 231
        Me.Label11.Text = "联系电话"
        '
        'TxtLxdh
        '
        Me.TxtLxdh.Location = New System.Drawing.Point(587, 72)
        Me.TxtLxdh.MaxLength = 30
        Me.TxtLxdh.Name = "TxtLxdh"
        Me.TxtLxdh.ReadOnly = True
        Me.TxtLxdh.Size = New System.Drawing.Size(111, 21)
        Me.TxtLxdh.TabIndex = 9
        '
        'TxtDhqh
        '
        Me.TxtDhqh.Location = New System.Drawing.Point(769, 72)
        Me.TxtDhqh.MaxLength = 4
        Me.TxtDhqh.Name = "TxtDhqh"
        Me.TxtDhqh.ReadOnly = True
        Me.TxtDhqh.Size = New System.Drawing.Size(93, 21)
        Me.TxtDhqh.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(361, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 238
        Me.Label4.Text = "手机号码"
        '
        'Txtmobile
        '
        Me.Txtmobile.Location = New System.Drawing.Point(419, 72)
        Me.Txtmobile.MaxLength = 12
        Me.Txtmobile.Name = "Txtmobile"
        Me.Txtmobile.ReadOnly = True
        Me.Txtmobile.Size = New System.Drawing.Size(97, 21)
        Me.Txtmobile.TabIndex = 8
        '
        'TxtYb
        '
        Me.TxtYb.Location = New System.Drawing.Point(419, 100)
        Me.TxtYb.MaxLength = 6
        Me.TxtYb.Name = "TxtYb"
        Me.TxtYb.ReadOnly = True
        Me.TxtYb.Size = New System.Drawing.Size(97, 21)
        Me.TxtYb.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(361, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 236
        Me.Label6.Text = "邮    编"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.NMCC)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.dtpClby)
        Me.Panel2.Controls.Add(Me.Label136)
        Me.Panel2.Controls.Add(Me.nudChildNum)
        Me.Panel2.Controls.Add(Me.CmbSex)
        Me.Panel2.Controls.Add(Me.CmbLxsj)
        Me.Panel2.Controls.Add(Me.CmbAh)
        Me.Panel2.Controls.Add(Me.Cmblsfs)
        Me.Panel2.Controls.Add(Me.CmbSrsp)
        Me.Panel2.Controls.Add(Me.CmbZw)
        Me.Panel2.Controls.Add(Me.CmbXq)
        Me.Panel2.Controls.Add(Me.CmbSspq)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label135)
        Me.Panel2.Controls.Add(Me.Label138)
        Me.Panel2.Controls.Add(Me.Label139)
        Me.Panel2.Controls.Add(Me.Label140)
        Me.Panel2.Controls.Add(Me.Label141)
        Me.Panel2.Controls.Add(Me.Label143)
        Me.Panel2.Controls.Add(Me.Label145)
        Me.Panel2.Controls.Add(Me.Label147)
        Me.Panel2.Location = New System.Drawing.Point(27, 558)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(882, 191)
        Me.Panel2.TabIndex = 152
        Me.Panel2.Visible = False
        '
        'NMCC
        '
        Me.NMCC.Enabled = False
        Me.NMCC.Location = New System.Drawing.Point(608, 88)
        Me.NMCC.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NMCC.Name = "NMCC"
        Me.NMCC.Size = New System.Drawing.Size(265, 21)
        Me.NMCC.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(245, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 387
        Me.Label3.Text = "所属商圈"
        '
        'dtpClby
        '
        Me.dtpClby.CustomFormat = "yyyy-MM-dd"
        Me.dtpClby.Enabled = False
        Me.dtpClby.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpClby.Location = New System.Drawing.Point(457, 118)
        Me.dtpClby.Name = "dtpClby"
        Me.dtpClby.Size = New System.Drawing.Size(84, 21)
        Me.dtpClby.TabIndex = 14
        Me.dtpClby.Visible = False
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(394, 122)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(53, 12)
        Me.Label136.TabIndex = 385
        Me.Label136.Text = "车辆保养"
        Me.Label136.Visible = False
        '
        'nudChildNum
        '
        Me.nudChildNum.Enabled = False
        Me.nudChildNum.Location = New System.Drawing.Point(608, 12)
        Me.nudChildNum.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudChildNum.Name = "nudChildNum"
        Me.nudChildNum.Size = New System.Drawing.Size(265, 21)
        Me.nudChildNum.TabIndex = 3
        '
        'CmbSex
        '
        Me.CmbSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSex.Enabled = False
        Me.CmbSex.FormattingEnabled = True
        Me.CmbSex.Items.AddRange(New Object() {"男", "女"})
        Me.CmbSex.Location = New System.Drawing.Point(65, 12)
        Me.CmbSex.Name = "CmbSex"
        Me.CmbSex.Size = New System.Drawing.Size(84, 20)
        Me.CmbSex.TabIndex = 0
        '
        'CmbLxsj
        '
        Me.CmbLxsj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbLxsj.Enabled = False
        Me.CmbLxsj.FormattingEnabled = True
        Me.CmbLxsj.Location = New System.Drawing.Point(608, 65)
        Me.CmbLxsj.Name = "CmbLxsj"
        Me.CmbLxsj.Size = New System.Drawing.Size(265, 20)
        Me.CmbLxsj.TabIndex = 9
        '
        'CmbAh
        '
        Me.CmbAh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAh.Enabled = False
        Me.CmbAh.FormattingEnabled = True
        Me.CmbAh.Location = New System.Drawing.Point(65, 65)
        Me.CmbAh.Name = "CmbAh"
        Me.CmbAh.Size = New System.Drawing.Size(175, 20)
        Me.CmbAh.TabIndex = 7
        '
        'Cmblsfs
        '
        Me.Cmblsfs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmblsfs.Enabled = False
        Me.Cmblsfs.FormattingEnabled = True
        Me.Cmblsfs.Location = New System.Drawing.Point(304, 65)
        Me.Cmblsfs.Name = "Cmblsfs"
        Me.Cmblsfs.Size = New System.Drawing.Size(239, 20)
        Me.Cmblsfs.TabIndex = 8
        '
        'CmbSrsp
        '
        Me.CmbSrsp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSrsp.Enabled = False
        Me.CmbSrsp.FormattingEnabled = True
        Me.CmbSrsp.Location = New System.Drawing.Point(608, 41)
        Me.CmbSrsp.Name = "CmbSrsp"
        Me.CmbSrsp.Size = New System.Drawing.Size(265, 20)
        Me.CmbSrsp.TabIndex = 6
        '
        'CmbZw
        '
        Me.CmbZw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbZw.Enabled = False
        Me.CmbZw.FormattingEnabled = True
        Me.CmbZw.Location = New System.Drawing.Point(65, 41)
        Me.CmbZw.Name = "CmbZw"
        Me.CmbZw.Size = New System.Drawing.Size(175, 20)
        Me.CmbZw.TabIndex = 4
        '
        'CmbXq
        '
        Me.CmbXq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbXq.Enabled = False
        Me.CmbXq.FormattingEnabled = True
        Me.CmbXq.Location = New System.Drawing.Point(304, 89)
        Me.CmbXq.Name = "CmbXq"
        Me.CmbXq.Size = New System.Drawing.Size(239, 20)
        Me.CmbXq.TabIndex = 11
        '
        'CmbSspq
        '
        Me.CmbSspq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSspq.Enabled = False
        Me.CmbSspq.FormattingEnabled = True
        Me.CmbSspq.Location = New System.Drawing.Point(65, 89)
        Me.CmbSspq.Name = "CmbSspq"
        Me.CmbSspq.Size = New System.Drawing.Size(175, 20)
        Me.CmbSspq.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(549, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 357
        Me.Label2.Text = "联系时间"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(549, 15)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(53, 12)
        Me.Label135.TabIndex = 356
        Me.Label135.Text = "小孩人数"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(549, 43)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(53, 12)
        Me.Label138.TabIndex = 360
        Me.Label138.Text = "收入水平"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(5, 65)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(53, 12)
        Me.Label139.TabIndex = 361
        Me.Label139.Text = "兴趣爱好"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(5, 43)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(53, 12)
        Me.Label140.TabIndex = 362
        Me.Label140.Text = "职    位"
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(245, 68)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(53, 12)
        Me.Label141.TabIndex = 358
        Me.Label141.Text = "联系方式"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(5, 15)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(53, 12)
        Me.Label143.TabIndex = 363
        Me.Label143.Text = "性    别"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(549, 92)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(53, 12)
        Me.Label145.TabIndex = 365
        Me.Label145.Text = "距站车程"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(5, 92)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(53, 12)
        Me.Label147.TabIndex = 367
        Me.Label147.Text = "所属社区"
        '
        'CmbZy
        '
        Me.CmbZy.Enabled = False
        Me.CmbZy.FormattingEnabled = True
        Me.CmbZy.Location = New System.Drawing.Point(78, 128)
        Me.CmbZy.Name = "CmbZy"
        Me.CmbZy.Size = New System.Drawing.Size(275, 20)
        Me.CmbZy.TabIndex = 13
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(9, 132)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(53, 12)
        Me.Label142.TabIndex = 359
        Me.Label142.Text = "客户职业"
        '
        'dtpClnj
        '
        Me.dtpClnj.CustomFormat = "yyyy-MM-dd"
        Me.dtpClnj.Enabled = False
        Me.dtpClnj.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpClnj.Location = New System.Drawing.Point(415, 43)
        Me.dtpClnj.Name = "dtpClnj"
        Me.dtpClnj.Size = New System.Drawing.Size(101, 21)
        Me.dtpClnj.TabIndex = 5
        Me.dtpClnj.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'dtpBxxb
        '
        Me.dtpBxxb.CustomFormat = "yyyy-MM-dd"
        Me.dtpBxxb.Enabled = False
        Me.dtpBxxb.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBxxb.Location = New System.Drawing.Point(591, 43)
        Me.dtpBxxb.Name = "dtpBxxb"
        Me.dtpBxxb.Size = New System.Drawing.Size(97, 21)
        Me.dtpBxxb.TabIndex = 6
        Me.dtpBxxb.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'TxtSfzh
        '
        Me.TxtSfzh.Location = New System.Drawing.Point(78, 16)
        Me.TxtSfzh.MaxLength = 18
        Me.TxtSfzh.Name = "TxtSfzh"
        Me.TxtSfzh.ReadOnly = True
        Me.TxtSfzh.Size = New System.Drawing.Size(176, 21)
        Me.TxtSfzh.TabIndex = 0
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(9, 70)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 380
        Me.Label37.Text = "备注说明"
        '
        'Txtremark
        '
        Me.Txtremark.Location = New System.Drawing.Point(78, 70)
        Me.Txtremark.MaxLength = 200
        Me.Txtremark.Multiline = True
        Me.Txtremark.Name = "Txtremark"
        Me.Txtremark.ReadOnly = True
        Me.Txtremark.Size = New System.Drawing.Size(788, 38)
        Me.Txtremark.TabIndex = 8
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(9, 20)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(53, 12)
        Me.Label144.TabIndex = 364
        Me.Label144.Text = "身份证号"
        '
        'TxtIsyj
        '
        Me.TxtIsyj.Location = New System.Drawing.Point(225, 45)
        Me.TxtIsyj.Name = "TxtIsyj"
        Me.TxtIsyj.ReadOnly = True
        Me.TxtIsyj.Size = New System.Drawing.Size(116, 21)
        Me.TxtIsyj.TabIndex = 204
        '
        'TxtKkhj
        '
        Me.TxtKkhj.Location = New System.Drawing.Point(225, 72)
        Me.TxtKkhj.Name = "TxtKkhj"
        Me.TxtKkhj.ReadOnly = True
        Me.TxtKkhj.Size = New System.Drawing.Size(113, 21)
        Me.TxtKkhj.TabIndex = 203
        '
        'Txtfkrq
        '
        Me.Txtfkrq.Location = New System.Drawing.Point(421, 72)
        Me.Txtfkrq.Name = "Txtfkrq"
        Me.Txtfkrq.ReadOnly = True
        Me.Txtfkrq.Size = New System.Drawing.Size(132, 21)
        Me.Txtfkrq.TabIndex = 202
        '
        'TxtYxrq
        '
        Me.TxtYxrq.Location = New System.Drawing.Point(621, 72)
        Me.TxtYxrq.Name = "TxtYxrq"
        Me.TxtYxrq.ReadOnly = True
        Me.TxtYxrq.Size = New System.Drawing.Size(242, 21)
        Me.TxtYxrq.TabIndex = 201
        '
        'TxtFkFree
        '
        Me.TxtFkFree.Location = New System.Drawing.Point(771, 17)
        Me.TxtFkFree.Name = "TxtFkFree"
        Me.TxtFkFree.ReadOnly = True
        Me.TxtFkFree.Size = New System.Drawing.Size(92, 21)
        Me.TxtFkFree.TabIndex = 200
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(621, 17)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(84, 21)
        Me.TxtClass.TabIndex = 199
        '
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(79, 17)
        Me.TxtIckh.MaxLength = 11
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.ReadOnly = True
        Me.TxtIckh.Size = New System.Drawing.Size(84, 21)
        Me.TxtIckh.TabIndex = 0
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(11, 21)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 12)
        Me.Label45.TabIndex = 186
        Me.Label45.Text = "会员卡号"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(562, 21)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 187
        Me.Label44.Text = "会员级别"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(362, 76)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 12)
        Me.Label43.TabIndex = 188
        Me.Label43.Text = "发卡日期"
        '
        'Txtgsmoney
        '
        Me.Txtgsmoney.Location = New System.Drawing.Point(772, 45)
        Me.Txtgsmoney.Name = "Txtgsmoney"
        Me.Txtgsmoney.ReadOnly = True
        Me.Txtgsmoney.Size = New System.Drawing.Size(92, 21)
        Me.Txtgsmoney.TabIndex = 176
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(713, 49)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 12)
        Me.Label30.TabIndex = 182
        Me.Label30.Text = "工 时 券"
        '
        'Txtdjmoney
        '
        Me.Txtdjmoney.Location = New System.Drawing.Point(622, 45)
        Me.Txtdjmoney.Name = "Txtdjmoney"
        Me.Txtdjmoney.ReadOnly = True
        Me.Txtdjmoney.Size = New System.Drawing.Size(84, 21)
        Me.Txtdjmoney.TabIndex = 175
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 76)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(53, 12)
        Me.Label38.TabIndex = 183
        Me.Label38.Text = "卡内金额"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(562, 76)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(53, 12)
        Me.Label42.TabIndex = 189
        Me.Label42.Text = "有 效 期"
        '
        'Txtpoint
        '
        Me.Txtpoint.Location = New System.Drawing.Point(421, 17)
        Me.Txtpoint.Name = "Txtpoint"
        Me.Txtpoint.ReadOnly = True
        Me.Txtpoint.Size = New System.Drawing.Size(128, 21)
        Me.Txtpoint.TabIndex = 178
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(362, 21)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 12)
        Me.Label39.TabIndex = 184
        Me.Label39.Text = "卡内积分"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(714, 21)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(53, 12)
        Me.Label41.TabIndex = 190
        Me.Label41.Text = "发卡免费"
        '
        'Txtknje
        '
        Me.Txtknje.Location = New System.Drawing.Point(80, 72)
        Me.Txtknje.Name = "Txtknje"
        Me.Txtknje.ReadOnly = True
        Me.Txtknje.Size = New System.Drawing.Size(85, 21)
        Me.Txtknje.TabIndex = 177
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(11, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 194
        Me.Label19.Text = "发卡费用"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(562, 49)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 12)
        Me.Label40.TabIndex = 185
        Me.Label40.Text = "代 金 券"
        '
        'TxtFkfy
        '
        Me.TxtFkfy.Location = New System.Drawing.Point(79, 45)
        Me.TxtFkfy.Name = "TxtFkfy"
        Me.TxtFkfy.ReadOnly = True
        Me.TxtFkfy.Size = New System.Drawing.Size(84, 21)
        Me.TxtFkfy.TabIndex = 173
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(169, 76)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 12)
        Me.Label23.TabIndex = 191
        Me.Label23.Text = "开卡环节"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(166, 49)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 193
        Me.Label20.Text = "有 押 金"
        '
        'Txtdpstmoney
        '
        Me.Txtdpstmoney.Location = New System.Drawing.Point(421, 45)
        Me.Txtdpstmoney.Name = "Txtdpstmoney"
        Me.Txtdpstmoney.ReadOnly = True
        Me.Txtdpstmoney.Size = New System.Drawing.Size(128, 21)
        Me.Txtdpstmoney.TabIndex = 171
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(362, 49)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 192
        Me.Label21.Text = "办卡押金"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnOk, Me.lblLine1, Me.btnMx, Me.ToolStripSeparator1, Me.btnCar, Me.ln_car, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(881, 25)
        Me.ToolStrip1.TabIndex = 157
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnOk
        '
        Me.BtnOk.Image = CType(resources.GetObject("BtnOk.Image"), System.Drawing.Image)
        Me.BtnOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(49, 22)
        Me.BtnOk.Text = "确定"
        Me.BtnOk.Visible = False
        '
        'lblLine1
        '
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(6, 25)
        Me.lblLine1.Visible = False
        '
        'btnMx
        '
        Me.btnMx.Image = CType(resources.GetObject("btnMx.Image"), System.Drawing.Image)
        Me.btnMx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMx.Name = "btnMx"
        Me.btnMx.Size = New System.Drawing.Size(97, 22)
        Me.btnMx.Text = "卡内套餐历史"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'btnCar
        '
        Me.btnCar.Image = CType(resources.GetObject("btnCar.Image"), System.Drawing.Image)
        Me.btnCar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCar.Name = "btnCar"
        Me.btnCar.Size = New System.Drawing.Size(97, 22)
        Me.btnCar.Text = "会员车辆维护"
        Me.btnCar.Visible = False
        '
        'ln_car
        '
        Me.ln_car.Name = "ln_car"
        Me.ln_car.Size = New System.Drawing.Size(6, 25)
        Me.ln_car.Visible = False
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.txtWxh)
        Me.GroupBox2.Controls.Add(Me.cmbClxz)
        Me.GroupBox2.Controls.Add(Me.txtQQ)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtxqah)
        Me.GroupBox2.Controls.Add(Me.btnXqah)
        Me.GroupBox2.Controls.Add(Me.TxtEmail)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Txtmobile)
        Me.GroupBox2.Controls.Add(Me.CmbZy)
        Me.GroupBox2.Controls.Add(Me.TxtDhqh)
        Me.GroupBox2.Controls.Add(Me.TxtKhmc)
        Me.GroupBox2.Controls.Add(Me.TxtDz)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TxtLxdh)
        Me.GroupBox2.Controls.Add(Me.TxtYb)
        Me.GroupBox2.Controls.Add(Me.Label142)
        Me.GroupBox2.Controls.Add(Me.TxtLzrq)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.TxtLxr)
        Me.GroupBox2.Controls.Add(Me.TxtPzh)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.TxtCllx)
        Me.GroupBox2.Controls.Add(Me.TxtDph)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.TxtFdjh)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(871, 157)
        Me.GroupBox2.TabIndex = 353
        Me.GroupBox2.TabStop = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(9, 104)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 376
        Me.Label49.Text = "微 信 号"
        '
        'txtWxh
        '
        Me.txtWxh.Location = New System.Drawing.Point(78, 100)
        Me.txtWxh.Name = "txtWxh"
        Me.txtWxh.ReadOnly = True
        Me.txtWxh.Size = New System.Drawing.Size(275, 21)
        Me.txtWxh.TabIndex = 375
        '
        'cmbClxz
        '
        Me.cmbClxz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClxz.Enabled = False
        Me.cmbClxz.FormattingEnabled = True
        Me.cmbClxz.Location = New System.Drawing.Point(78, 44)
        Me.cmbClxz.Name = "cmbClxz"
        Me.cmbClxz.Size = New System.Drawing.Size(90, 20)
        Me.cmbClxz.TabIndex = 367
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(9, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(71, 12)
        Me.Label26.TabIndex = 366
        Me.Label26.Text = "车辆性质(*)"
        '
        'txtQQ
        '
        Me.txtQQ.Location = New System.Drawing.Point(746, 128)
        Me.txtQQ.Name = "txtQQ"
        Me.txtQQ.ReadOnly = True
        Me.txtQQ.Size = New System.Drawing.Size(116, 21)
        Me.txtQQ.TabIndex = 365
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(690, 132)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 12)
        Me.Label25.TabIndex = 364
        Me.Label25.Text = "联系QQ"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(361, 132)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 12)
        Me.Label24.TabIndex = 363
        Me.Label24.Text = "兴趣爱好"
        '
        'txtxqah
        '
        Me.txtxqah.Location = New System.Drawing.Point(419, 128)
        Me.txtxqah.MaxLength = 10
        Me.txtxqah.Name = "txtxqah"
        Me.txtxqah.ReadOnly = True
        Me.txtxqah.Size = New System.Drawing.Size(217, 21)
        Me.txtxqah.TabIndex = 14
        '
        'btnXqah
        '
        Me.btnXqah.Enabled = False
        Me.btnXqah.Location = New System.Drawing.Point(641, 128)
        Me.btnXqah.Name = "btnXqah"
        Me.btnXqah.Size = New System.Drawing.Size(41, 21)
        Me.btnXqah.TabIndex = 15
        Me.btnXqah.Text = "选择"
        Me.btnXqah.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cmbFwgw)
        Me.GroupBox1.Controls.Add(Me.CmbSeller)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpJqzz)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblMsg)
        Me.GroupBox1.Controls.Add(Me.btnSet)
        Me.GroupBox1.Controls.Add(Me.lblCzxf)
        Me.GroupBox1.Controls.Add(Me.dtpBxxb)
        Me.GroupBox1.Controls.Add(Me.dtpClnj)
        Me.GroupBox1.Controls.Add(Me.TxtSfzh)
        Me.GroupBox1.Controls.Add(Me.txtCsxfPwd)
        Me.GroupBox1.Controls.Add(Me.Label144)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Txtremark)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 259)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(871, 114)
        Me.GroupBox1.TabIndex = 354
        Me.GroupBox1.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(171, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 392
        Me.Label10.Text = "服务顾问"
        '
        'cmbFwgw
        '
        Me.cmbFwgw.Enabled = False
        Me.cmbFwgw.FormattingEnabled = True
        Me.cmbFwgw.Location = New System.Drawing.Point(230, 43)
        Me.cmbFwgw.Name = "cmbFwgw"
        Me.cmbFwgw.Size = New System.Drawing.Size(120, 20)
        Me.cmbFwgw.TabIndex = 4
        '
        'CmbSeller
        '
        Me.CmbSeller.Enabled = False
        Me.CmbSeller.FormattingEnabled = True
        Me.CmbSeller.Location = New System.Drawing.Point(78, 43)
        Me.CmbSeller.Name = "CmbSeller"
        Me.CmbSeller.Size = New System.Drawing.Size(84, 20)
        Me.CmbSeller.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 391
        Me.Label16.Text = "销 售 员"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(356, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 388
        Me.Label9.Text = "年检日期"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(524, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 387
        Me.Label1.Text = "商业险到期"
        '
        'dtpJqzz
        '
        Me.dtpJqzz.CustomFormat = "yyyy-MM-dd"
        Me.dtpJqzz.Enabled = False
        Me.dtpJqzz.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJqzz.Location = New System.Drawing.Point(762, 43)
        Me.dtpJqzz.Name = "dtpJqzz"
        Me.dtpJqzz.Size = New System.Drawing.Size(100, 21)
        Me.dtpJqzz.TabIndex = 7
        Me.dtpJqzz.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(691, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 386
        Me.Label7.Text = "交强险到期"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(535, 20)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(221, 12)
        Me.lblMsg.TabIndex = 381
        Me.lblMsg.Text = "等待用户输入密码,提醒用户按确认键..."
        Me.lblMsg.Visible = False
        '
        'btnSet
        '
        Me.btnSet.Enabled = False
        Me.btnSet.Location = New System.Drawing.Point(476, 14)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(44, 25)
        Me.btnSet.TabIndex = 2
        Me.btnSet.Text = "修改"
        Me.btnSet.UseVisualStyleBackColor = True
        Me.btnSet.Visible = False
        '
        'lblCzxf
        '
        Me.lblCzxf.AutoSize = True
        Me.lblCzxf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblCzxf.Location = New System.Drawing.Point(274, 20)
        Me.lblCzxf.Name = "lblCzxf"
        Me.lblCzxf.Size = New System.Drawing.Size(77, 12)
        Me.lblCzxf.TabIndex = 357
        Me.lblCzxf.Text = "储值消费密码"
        Me.lblCzxf.Visible = False
        '
        'txtCsxfPwd
        '
        Me.txtCsxfPwd.Enabled = False
        Me.txtCsxfPwd.Location = New System.Drawing.Point(362, 16)
        Me.txtCsxfPwd.MaxLength = 18
        Me.txtCsxfPwd.Name = "txtCsxfPwd"
        Me.txtCsxfPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCsxfPwd.ReadOnly = True
        Me.txtCsxfPwd.Size = New System.Drawing.Size(114, 21)
        Me.txtCsxfPwd.TabIndex = 1
        Me.txtCsxfPwd.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTotalJf)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.TxtKkhj)
        Me.GroupBox3.Controls.Add(Me.TxtIsyj)
        Me.GroupBox3.Controls.Add(Me.Txtfkrq)
        Me.GroupBox3.Controls.Add(Me.Txtpoint)
        Me.GroupBox3.Controls.Add(Me.TxtYxrq)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Txtgsmoney)
        Me.GroupBox3.Controls.Add(Me.TxtIckh)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.TxtFkFree)
        Me.GroupBox3.Controls.Add(Me.Txtdjmoney)
        Me.GroupBox3.Controls.Add(Me.TxtFkfy)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.TxtClass)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Txtknje)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.Txtdpstmoney)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 364)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(871, 106)
        Me.GroupBox3.TabIndex = 355
        Me.GroupBox3.TabStop = False
        '
        'txtTotalJf
        '
        Me.txtTotalJf.Location = New System.Drawing.Point(225, 17)
        Me.txtTotalJf.Name = "txtTotalJf"
        Me.txtTotalJf.ReadOnly = True
        Me.txtTotalJf.Size = New System.Drawing.Size(120, 21)
        Me.txtTotalJf.TabIndex = 363
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(166, 21)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 362
        Me.Label27.Text = "累计积分"
        '
        'btnXsyd
        '
        Me.btnXsyd.Enabled = False
        Me.btnXsyd.Location = New System.Drawing.Point(821, 62)
        Me.btnXsyd.Name = "btnXsyd"
        Me.btnXsyd.Size = New System.Drawing.Size(41, 23)
        Me.btnXsyd.TabIndex = 435
        Me.btnXsyd.Text = "选择"
        Me.btnXsyd.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(361, 67)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(77, 12)
        Me.Label28.TabIndex = 439
        Me.Label28.Text = "希望优惠方式"
        '
        'txthdsj
        '
        Me.txthdsj.Location = New System.Drawing.Point(112, 63)
        Me.txthdsj.MaxLength = 10
        Me.txthdsj.Name = "txthdsj"
        Me.txthdsj.ReadOnly = True
        Me.txthdsj.Size = New System.Drawing.Size(188, 21)
        Me.txthdsj.TabIndex = 433
        '
        'btnHdsj
        '
        Me.btnHdsj.Enabled = False
        Me.btnHdsj.Location = New System.Drawing.Point(312, 62)
        Me.btnHdsj.Name = "btnHdsj"
        Me.btnHdsj.Size = New System.Drawing.Size(41, 23)
        Me.btnHdsj.TabIndex = 434
        Me.btnHdsj.Text = "选择"
        Me.btnHdsj.UseVisualStyleBackColor = True
        '
        'txtcyhd
        '
        Me.txtcyhd.Location = New System.Drawing.Point(445, 38)
        Me.txtcyhd.MaxLength = 10
        Me.txtcyhd.Name = "txtcyhd"
        Me.txtcyhd.ReadOnly = True
        Me.txtcyhd.Size = New System.Drawing.Size(369, 21)
        Me.txtcyhd.TabIndex = 431
        '
        'btnCyhd
        '
        Me.btnCyhd.Enabled = False
        Me.btnCyhd.Location = New System.Drawing.Point(821, 37)
        Me.btnCyhd.Name = "btnCyhd"
        Me.btnCyhd.Size = New System.Drawing.Size(41, 23)
        Me.btnCyhd.TabIndex = 432
        Me.btnCyhd.Text = "选择"
        Me.btnCyhd.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(361, 42)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(77, 12)
        Me.Label35.TabIndex = 438
        Me.Label35.Text = "希望参与活动"
        '
        'txtswxg
        '
        Me.txtswxg.Location = New System.Drawing.Point(90, 38)
        Me.txtswxg.MaxLength = 10
        Me.txtswxg.Name = "txtswxg"
        Me.txtswxg.ReadOnly = True
        Me.txtswxg.Size = New System.Drawing.Size(211, 21)
        Me.txtswxg.TabIndex = 429
        '
        'btnSwxg
        '
        Me.btnSwxg.Enabled = False
        Me.btnSwxg.Location = New System.Drawing.Point(312, 37)
        Me.btnSwxg.Name = "btnSwxg"
        Me.btnSwxg.Size = New System.Drawing.Size(41, 23)
        Me.btnSwxg.TabIndex = 430
        Me.btnSwxg.Text = "选择"
        Me.btnSwxg.UseVisualStyleBackColor = True
        '
        'txtlxfs
        '
        Me.txtlxfs.Location = New System.Drawing.Point(653, 12)
        Me.txtlxfs.MaxLength = 10
        Me.txtlxfs.Name = "txtlxfs"
        Me.txtlxfs.ReadOnly = True
        Me.txtlxfs.Size = New System.Drawing.Size(161, 21)
        Me.txtlxfs.TabIndex = 427
        '
        'btnLxfs
        '
        Me.btnLxfs.Enabled = False
        Me.btnLxfs.Location = New System.Drawing.Point(821, 10)
        Me.btnLxfs.Name = "btnLxfs"
        Me.btnLxfs.Size = New System.Drawing.Size(41, 23)
        Me.btnLxfs.TabIndex = 428
        Me.btnLxfs.Text = "选择"
        Me.btnLxfs.UseVisualStyleBackColor = True
        '
        'cmbHyzk
        '
        Me.cmbHyzk.Enabled = False
        Me.cmbHyzk.FormattingEnabled = True
        Me.cmbHyzk.Items.AddRange(New Object() {"是", "否"})
        Me.cmbHyzk.Location = New System.Drawing.Point(244, 13)
        Me.cmbHyzk.Name = "cmbHyzk"
        Me.cmbHyzk.Size = New System.Drawing.Size(109, 20)
        Me.cmbHyzk.TabIndex = 426
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(183, 17)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 12)
        Me.Label29.TabIndex = 437
        Me.Label29.Text = "婚姻状况"
        '
        'cmbXl
        '
        Me.cmbXl.Enabled = False
        Me.cmbXl.FormattingEnabled = True
        Me.cmbXl.Items.AddRange(New Object() {"是", "否"})
        Me.cmbXl.Location = New System.Drawing.Point(90, 13)
        Me.cmbXl.Name = "cmbXl"
        Me.cmbXl.Size = New System.Drawing.Size(89, 20)
        Me.cmbXl.TabIndex = 425
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbsypl)
        Me.GroupBox4.Controls.Add(Me.btnXsyd)
        Me.GroupBox4.Controls.Add(Me.txthdsj)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.btnHdsj)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.txtcyhd)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.btnCyhd)
        Me.GroupBox4.Controls.Add(Me.Label46)
        Me.GroupBox4.Controls.Add(Me.Label47)
        Me.GroupBox4.Controls.Add(Me.txtswxg)
        Me.GroupBox4.Controls.Add(Me.Label48)
        Me.GroupBox4.Controls.Add(Me.btnSwxg)
        Me.GroupBox4.Controls.Add(Me.txtxsyd)
        Me.GroupBox4.Controls.Add(Me.txtlxfs)
        Me.GroupBox4.Controls.Add(Me.cmbXl)
        Me.GroupBox4.Controls.Add(Me.btnLxfs)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.cmbHyzk)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 178)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(871, 90)
        Me.GroupBox4.TabIndex = 436
        Me.GroupBox4.TabStop = False
        '
        'cmbsypl
        '
        Me.cmbsypl.Enabled = False
        Me.cmbsypl.FormattingEnabled = True
        Me.cmbsypl.Items.AddRange(New Object() {"是", "否"})
        Me.cmbsypl.Location = New System.Drawing.Point(444, 13)
        Me.cmbsypl.Name = "cmbsypl"
        Me.cmbsypl.Size = New System.Drawing.Size(116, 20)
        Me.cmbsypl.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(361, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(77, 12)
        Me.Label31.TabIndex = 425
        Me.Label31.Text = "车辆使用频率"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(280, -425)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(77, 12)
        Me.Label32.TabIndex = 427
        Me.Label32.Text = "希望联系方式"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Location = New System.Drawing.Point(0, -1)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(23, 91)
        Me.GroupBox5.TabIndex = 425
        Me.GroupBox5.TabStop = False
        '
        'Label34
        '
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.Location = New System.Drawing.Point(2, 22)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(16, 55)
        Me.Label34.TabIndex = 419
        Me.Label34.Text = "信息补充"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(28, 67)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(77, 12)
        Me.Label36.TabIndex = 423
        Me.Label36.Text = "希望活动时间"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(27, 42)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 12)
        Me.Label46.TabIndex = 421
        Me.Label46.Text = "上网目的"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(28, 17)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 12)
        Me.Label47.TabIndex = 418
        Me.Label47.Text = "学    历"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(568, 16)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(77, 12)
        Me.Label48.TabIndex = 420
        Me.Label48.Text = "希望联系方式"
        '
        'txtxsyd
        '
        Me.txtxsyd.Location = New System.Drawing.Point(444, 63)
        Me.txtxsyd.MaxLength = 10
        Me.txtxsyd.Name = "txtxsyd"
        Me.txtxsyd.ReadOnly = True
        Me.txtxsyd.Size = New System.Drawing.Size(370, 21)
        Me.txtxsyd.TabIndex = 1
        '
        'FrmIcDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(881, 475)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmIcDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "会员卡明细信息"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NMCC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudChildNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
