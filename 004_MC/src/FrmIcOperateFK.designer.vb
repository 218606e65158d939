Partial Class FrmIcOperateFK
    Inherits FormBasePage

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcOperateFK))
        Me.CmbSeller = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtFkUser = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CmbFkFree = New System.Windows.Forms.ComboBox()
        Me.DtpFkYxrq = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.DtpFkFkrq = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CmbFkClass = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TxtFkfy = New System.Windows.Forms.TextBox()
        Me.CmbFkhj = New System.Windows.Forms.ComboBox()
        Me.CmbFkIsyj = New System.Windows.Forms.ComboBox()
        Me.TxtFkIckh = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TxtFkdpstmoney = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtFkLzrq = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TxtFkCllx = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TxtFkLxr = New System.Windows.Forms.TextBox()
        Me.TxtFkmobile = New System.Windows.Forms.TextBox()
        Me.TxtFkDph = New System.Windows.Forms.TextBox()
        Me.TxtFkPzh = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtFkKhmc = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TxtFkLxdh = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtSfzh = New System.Windows.Forms.TextBox()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Txtfkremark = New System.Windows.Forms.TextBox()
        Me.LblFk = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtWxh = New System.Windows.Forms.TextBox()
        Me.cmbClxz = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtcxmc = New System.Windows.Forms.TextBox()
        Me.txtxqah = New System.Windows.Forms.TextBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbZy = New System.Windows.Forms.ComboBox()
        Me.txtQQ = New System.Windows.Forms.TextBox()
        Me.btnXqah = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbFwgw = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dtpJqzz = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpBxdq = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCsxfPwd = New System.Windows.Forms.TextBox()
        Me.dtpNjrq = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.BtnFK = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnFkCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDxfs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnWxls = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExit = New System.Windows.Forms.ToolStripButton()
        Me.txtxsyd = New System.Windows.Forms.TextBox()
        Me.btnXsyd = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txthdsj = New System.Windows.Forms.TextBox()
        Me.btnHdsj = New System.Windows.Forms.Button()
        Me.txtcyhd = New System.Windows.Forms.TextBox()
        Me.btnCyhd = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtswxg = New System.Windows.Forms.TextBox()
        Me.btnSwxg = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtlxfs = New System.Windows.Forms.TextBox()
        Me.btnLxfs = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbHyzk = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbXl = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbsypl = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmbSeller
        '
        Me.CmbSeller.Enabled = False
        Me.CmbSeller.FormattingEnabled = True
        Me.CmbSeller.Location = New System.Drawing.Point(455, 15)
        Me.CmbSeller.Name = "CmbSeller"
        Me.CmbSeller.Size = New System.Drawing.Size(130, 20)
        Me.CmbSeller.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(395, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 348
        Me.Label7.Text = "销 售 员"
        '
        'TxtFkUser
        '
        Me.TxtFkUser.Location = New System.Drawing.Point(455, 73)
        Me.TxtFkUser.Name = "TxtFkUser"
        Me.TxtFkUser.ReadOnly = True
        Me.TxtFkUser.Size = New System.Drawing.Size(130, 21)
        Me.TxtFkUser.TabIndex = 12
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(395, 77)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 345
        Me.Label28.Text = "发 卡 人"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(7, 47)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(71, 12)
        Me.Label41.TabIndex = 343
        Me.Label41.Text = "发卡免费(*)"
        '
        'CmbFkFree
        '
        Me.CmbFkFree.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFkFree.Enabled = False
        Me.CmbFkFree.FormattingEnabled = True
        Me.CmbFkFree.Items.AddRange(New Object() {"是", "否"})
        Me.CmbFkFree.Location = New System.Drawing.Point(81, 43)
        Me.CmbFkFree.Name = "CmbFkFree"
        Me.CmbFkFree.Size = New System.Drawing.Size(106, 20)
        Me.CmbFkFree.TabIndex = 6
        '
        'DtpFkYxrq
        '
        Me.DtpFkYxrq.CustomFormat = "yyyy-MM-dd"
        Me.DtpFkYxrq.Enabled = False
        Me.DtpFkYxrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpFkYxrq.Location = New System.Drawing.Point(257, 73)
        Me.DtpFkYxrq.Name = "DtpFkYxrq"
        Me.DtpFkYxrq.Size = New System.Drawing.Size(125, 21)
        Me.DtpFkYxrq.TabIndex = 11
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 77)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(71, 12)
        Me.Label21.TabIndex = 336
        Me.Label21.Text = "开卡环节(*)"
        '
        'DtpFkFkrq
        '
        Me.DtpFkFkrq.CustomFormat = "yyyy-MM-dd"
        Me.DtpFkFkrq.Enabled = False
        Me.DtpFkFkrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpFkFkrq.Location = New System.Drawing.Point(653, 73)
        Me.DtpFkFkrq.Name = "DtpFkFkrq"
        Me.DtpFkFkrq.Size = New System.Drawing.Size(167, 21)
        Me.DtpFkFkrq.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(59, 12)
        Me.Label17.TabIndex = 326
        Me.Label17.Text = "牌照号(*)"
        '
        'CmbFkClass
        '
        Me.CmbFkClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFkClass.Enabled = False
        Me.CmbFkClass.FormattingEnabled = True
        Me.CmbFkClass.Location = New System.Drawing.Point(272, 16)
        Me.CmbFkClass.Name = "CmbFkClass"
        Me.CmbFkClass.Size = New System.Drawing.Size(110, 20)
        Me.CmbFkClass.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(193, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(59, 12)
        Me.Label19.TabIndex = 328
        Me.Label19.Text = "联系人(*)"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(193, 19)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(71, 12)
        Me.Label44.TabIndex = 340
        Me.Label44.Text = "会员级别(*)"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(591, 77)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 12)
        Me.Label43.TabIndex = 341
        Me.Label43.Text = "发卡日期"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(193, 77)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(53, 12)
        Me.Label42.TabIndex = 342
        Me.Label42.Text = "有 效 期"
        '
        'TxtFkfy
        '
        Me.TxtFkfy.Location = New System.Drawing.Point(257, 43)
        Me.TxtFkfy.Name = "TxtFkfy"
        Me.TxtFkfy.ReadOnly = True
        Me.TxtFkfy.Size = New System.Drawing.Size(125, 21)
        Me.TxtFkfy.TabIndex = 7
        '
        'CmbFkhj
        '
        Me.CmbFkhj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFkhj.Enabled = False
        Me.CmbFkhj.FormattingEnabled = True
        Me.CmbFkhj.Location = New System.Drawing.Point(81, 73)
        Me.CmbFkhj.Name = "CmbFkhj"
        Me.CmbFkhj.Size = New System.Drawing.Size(106, 20)
        Me.CmbFkhj.TabIndex = 10
        '
        'CmbFkIsyj
        '
        Me.CmbFkIsyj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFkIsyj.Enabled = False
        Me.CmbFkIsyj.FormattingEnabled = True
        Me.CmbFkIsyj.Items.AddRange(New Object() {"无", "有"})
        Me.CmbFkIsyj.Location = New System.Drawing.Point(455, 43)
        Me.CmbFkIsyj.Name = "CmbFkIsyj"
        Me.CmbFkIsyj.Size = New System.Drawing.Size(130, 20)
        Me.CmbFkIsyj.TabIndex = 8
        '
        'TxtFkIckh
        '
        Me.TxtFkIckh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtFkIckh.Location = New System.Drawing.Point(81, 15)
        Me.TxtFkIckh.MaxLength = 11
        Me.TxtFkIckh.Name = "TxtFkIckh"
        Me.TxtFkIckh.ReadOnly = True
        Me.TxtFkIckh.Size = New System.Drawing.Size(106, 21)
        Me.TxtFkIckh.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(395, 47)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(59, 12)
        Me.Label24.TabIndex = 338
        Me.Label24.Text = "有押金(*)"
        '
        'TxtFkdpstmoney
        '
        Me.TxtFkdpstmoney.Location = New System.Drawing.Point(653, 43)
        Me.TxtFkdpstmoney.Name = "TxtFkdpstmoney"
        Me.TxtFkdpstmoney.ReadOnly = True
        Me.TxtFkdpstmoney.Size = New System.Drawing.Size(167, 21)
        Me.TxtFkdpstmoney.TabIndex = 9
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(591, 47)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 337
        Me.Label26.Text = "办卡押金"
        '
        'TxtFkLzrq
        '
        Me.TxtFkLzrq.Location = New System.Drawing.Point(455, 15)
        Me.TxtFkLzrq.Name = "TxtFkLzrq"
        Me.TxtFkLzrq.ReadOnly = True
        Me.TxtFkLzrq.Size = New System.Drawing.Size(130, 21)
        Me.TxtFkLzrq.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(395, 19)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 12)
        Me.Label25.TabIndex = 331
        Me.Label25.Text = "购车日期"
        '
        'TxtFkCllx
        '
        Me.TxtFkCllx.Location = New System.Drawing.Point(81, 41)
        Me.TxtFkCllx.Name = "TxtFkCllx"
        Me.TxtFkCllx.ReadOnly = True
        Me.TxtFkCllx.Size = New System.Drawing.Size(106, 21)
        Me.TxtFkCllx.TabIndex = 3
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(7, 45)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 332
        Me.Label33.Text = "车    型"
        '
        'TxtFkLxr
        '
        Me.TxtFkLxr.Location = New System.Drawing.Point(257, 41)
        Me.TxtFkLxr.MaxLength = 10
        Me.TxtFkLxr.Name = "TxtFkLxr"
        Me.TxtFkLxr.ReadOnly = True
        Me.TxtFkLxr.Size = New System.Drawing.Size(125, 21)
        Me.TxtFkLxr.TabIndex = 4
        '
        'TxtFkmobile
        '
        Me.TxtFkmobile.Location = New System.Drawing.Point(455, 41)
        Me.TxtFkmobile.MaxLength = 12
        Me.TxtFkmobile.Name = "TxtFkmobile"
        Me.TxtFkmobile.ReadOnly = True
        Me.TxtFkmobile.Size = New System.Drawing.Size(130, 21)
        Me.TxtFkmobile.TabIndex = 5
        '
        'TxtFkDph
        '
        Me.TxtFkDph.Location = New System.Drawing.Point(240, 15)
        Me.TxtFkDph.Name = "TxtFkDph"
        Me.TxtFkDph.ReadOnly = True
        Me.TxtFkDph.Size = New System.Drawing.Size(142, 21)
        Me.TxtFkDph.TabIndex = 0
        '
        'TxtFkPzh
        '
        Me.TxtFkPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtFkPzh.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtFkPzh.Location = New System.Drawing.Point(81, 15)
        Me.TxtFkPzh.MaxLength = 14
        Me.TxtFkPzh.Name = "TxtFkPzh"
        Me.TxtFkPzh.Size = New System.Drawing.Size(106, 21)
        Me.TxtFkPzh.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(193, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 325
        Me.Label18.Text = "底盘号"
        '
        'TxtFkKhmc
        '
        Me.TxtFkKhmc.Location = New System.Drawing.Point(81, 67)
        Me.TxtFkKhmc.MaxLength = 40
        Me.TxtFkKhmc.Name = "TxtFkKhmc"
        Me.TxtFkKhmc.ReadOnly = True
        Me.TxtFkKhmc.Size = New System.Drawing.Size(106, 21)
        Me.TxtFkKhmc.TabIndex = 7
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 71)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(71, 12)
        Me.Label20.TabIndex = 327
        Me.Label20.Text = "客户名称(*)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(591, 45)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 329
        Me.Label22.Text = "联系电话"
        '
        'TxtFkLxdh
        '
        Me.TxtFkLxdh.Location = New System.Drawing.Point(653, 41)
        Me.TxtFkLxdh.MaxLength = 30
        Me.TxtFkLxdh.Name = "TxtFkLxdh"
        Me.TxtFkLxdh.ReadOnly = True
        Me.TxtFkLxdh.Size = New System.Drawing.Size(167, 21)
        Me.TxtFkLxdh.TabIndex = 6
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(395, 45)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 12)
        Me.Label23.TabIndex = 330
        Me.Label23.Text = "手机号码"
        '
        'TxtSfzh
        '
        Me.TxtSfzh.Location = New System.Drawing.Point(81, 15)
        Me.TxtSfzh.MaxLength = 18
        Me.TxtSfzh.Name = "TxtSfzh"
        Me.TxtSfzh.ReadOnly = True
        Me.TxtSfzh.Size = New System.Drawing.Size(301, 21)
        Me.TxtSfzh.TabIndex = 14
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(7, 19)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(71, 12)
        Me.Label144.TabIndex = 0
        Me.Label144.Text = "身份证号(*)"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(7, 70)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 16
        Me.Label37.Text = "备注说明"
        '
        'Txtfkremark
        '
        Me.Txtfkremark.Location = New System.Drawing.Point(81, 70)
        Me.Txtfkremark.MaxLength = 200
        Me.Txtfkremark.Multiline = True
        Me.Txtfkremark.Name = "Txtfkremark"
        Me.Txtfkremark.ReadOnly = True
        Me.Txtfkremark.Size = New System.Drawing.Size(735, 44)
        Me.Txtfkremark.TabIndex = 17
        '
        'LblFk
        '
        Me.LblFk.AutoSize = True
        Me.LblFk.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LblFk.Location = New System.Drawing.Point(17, 45)
        Me.LblFk.Name = "LblFk"
        Me.LblFk.Size = New System.Drawing.Size(245, 12)
        Me.LblFk.TabIndex = 303
        Me.LblFk.Text = "说明:会员卡需要和具体的车辆绑定,专卡专用"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(193, 47)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 344
        Me.Label27.Text = "发卡费用"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtWxh)
        Me.GroupBox2.Controls.Add(Me.cmbClxz)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtcxmc)
        Me.GroupBox2.Controls.Add(Me.txtxqah)
        Me.GroupBox2.Controls.Add(Me.txtAddress)
        Me.GroupBox2.Controls.Add(Me.txtEmail)
        Me.GroupBox2.Controls.Add(Me.TxtFkKhmc)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.TxtFkLzrq)
        Me.GroupBox2.Controls.Add(Me.cmbZy)
        Me.GroupBox2.Controls.Add(Me.txtQQ)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.btnXqah)
        Me.GroupBox2.Controls.Add(Me.TxtFkCllx)
        Me.GroupBox2.Controls.Add(Me.TxtFkDph)
        Me.GroupBox2.Controls.Add(Me.TxtFkmobile)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.TxtFkLxdh)
        Me.GroupBox2.Controls.Add(Me.TxtFkLxr)
        Me.GroupBox2.Controls.Add(Me.TxtFkPzh)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 69)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(829, 147)
        Me.GroupBox2.TabIndex = 352
        Me.GroupBox2.TabStop = False
        '
        'txtWxh
        '
        Me.txtWxh.Location = New System.Drawing.Point(83, 119)
        Me.txtWxh.Name = "txtWxh"
        Me.txtWxh.Size = New System.Drawing.Size(299, 21)
        Me.txtWxh.TabIndex = 12
        '
        'cmbClxz
        '
        Me.cmbClxz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClxz.FormattingEnabled = True
        Me.cmbClxz.Location = New System.Drawing.Point(270, 67)
        Me.cmbClxz.Name = "cmbClxz"
        Me.cmbClxz.Size = New System.Drawing.Size(112, 20)
        Me.cmbClxz.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(193, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 12)
        Me.Label14.TabIndex = 370
        Me.Label14.Text = "车辆性质(*)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(591, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 369
        Me.Label13.Text = "车型名称"
        '
        'txtcxmc
        '
        Me.txtcxmc.Location = New System.Drawing.Point(653, 15)
        Me.txtcxmc.Name = "txtcxmc"
        Me.txtcxmc.ReadOnly = True
        Me.txtcxmc.Size = New System.Drawing.Size(167, 21)
        Me.txtcxmc.TabIndex = 2
        '
        'txtxqah
        '
        Me.txtxqah.Location = New System.Drawing.Point(455, 93)
        Me.txtxqah.MaxLength = 10
        Me.txtxqah.Name = "txtxqah"
        Me.txtxqah.ReadOnly = True
        Me.txtxqah.Size = New System.Drawing.Size(320, 21)
        Me.txtxqah.TabIndex = 11
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(455, 67)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(365, 21)
        Me.txtAddress.TabIndex = 9
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(653, 119)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(167, 21)
        Me.txtEmail.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(591, 123)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 12)
        Me.Label11.TabIndex = 364
        Me.Label11.Text = "Email"
        '
        'cmbZy
        '
        Me.cmbZy.Enabled = False
        Me.cmbZy.FormattingEnabled = True
        Me.cmbZy.Items.AddRange(New Object() {"是", "否"})
        Me.cmbZy.Location = New System.Drawing.Point(83, 93)
        Me.cmbZy.Name = "cmbZy"
        Me.cmbZy.Size = New System.Drawing.Size(299, 20)
        Me.cmbZy.TabIndex = 10
        '
        'txtQQ
        '
        Me.txtQQ.Location = New System.Drawing.Point(455, 119)
        Me.txtQQ.Name = "txtQQ"
        Me.txtQQ.Size = New System.Drawing.Size(130, 21)
        Me.txtQQ.TabIndex = 13
        '
        'btnXqah
        '
        Me.btnXqah.Enabled = False
        Me.btnXqah.Location = New System.Drawing.Point(779, 92)
        Me.btnXqah.Name = "btnXqah"
        Me.btnXqah.Size = New System.Drawing.Size(41, 23)
        Me.btnXqah.TabIndex = 4
        Me.btnXqah.Text = "选择"
        Me.btnXqah.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(7, 123)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 374
        Me.Label31.Text = "微 信 号"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 97)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 361
        Me.Label9.Text = "客户职业"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(395, 71)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 366
        Me.Label12.Text = "联系地址"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(395, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 12)
        Me.Label10.TabIndex = 362
        Me.Label10.Text = "联系QQ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(395, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 360
        Me.Label4.Text = "兴趣爱好"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.TxtFkIckh)
        Me.GroupBox3.Controls.Add(Me.CmbFkhj)
        Me.GroupBox3.Controls.Add(Me.CmbFkIsyj)
        Me.GroupBox3.Controls.Add(Me.TxtFkfy)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.TxtFkdpstmoney)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.CmbFkClass)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.cmbFwgw)
        Me.GroupBox3.Controls.Add(Me.DtpFkFkrq)
        Me.GroupBox3.Controls.Add(Me.DtpFkYxrq)
        Me.GroupBox3.Controls.Add(Me.CmbFkFree)
        Me.GroupBox3.Controls.Add(Me.TxtFkUser)
        Me.GroupBox3.Controls.Add(Me.CmbSeller)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Location = New System.Drawing.Point(17, 207)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(829, 102)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(591, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 362
        Me.Label6.Text = "服务顾问"
        '
        'cmbFwgw
        '
        Me.cmbFwgw.Enabled = False
        Me.cmbFwgw.FormattingEnabled = True
        Me.cmbFwgw.Location = New System.Drawing.Point(653, 15)
        Me.cmbFwgw.Name = "cmbFwgw"
        Me.cmbFwgw.Size = New System.Drawing.Size(167, 20)
        Me.cmbFwgw.TabIndex = 5
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(7, 19)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(71, 12)
        Me.Label45.TabIndex = 357
        Me.Label45.Text = "会员卡号(*)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dtpJqzz)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.dtpBxdq)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.lblMsg)
        Me.GroupBox4.Controls.Add(Me.btnSet)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtCsxfPwd)
        Me.GroupBox4.Controls.Add(Me.TxtSfzh)
        Me.GroupBox4.Controls.Add(Me.Txtfkremark)
        Me.GroupBox4.Controls.Add(Me.dtpNjrq)
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.GroupBox4.Controls.Add(Me.Label144)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Location = New System.Drawing.Point(17, 300)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(829, 124)
        Me.GroupBox4.TabIndex = 354
        Me.GroupBox4.TabStop = False
        '
        'dtpJqzz
        '
        Me.dtpJqzz.CustomFormat = "yyyy-MM-dd"
        Me.dtpJqzz.Enabled = False
        Me.dtpJqzz.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJqzz.Location = New System.Drawing.Point(475, 41)
        Me.dtpJqzz.Name = "dtpJqzz"
        Me.dtpJqzz.Size = New System.Drawing.Size(110, 21)
        Me.dtpJqzz.TabIndex = 1
        Me.dtpJqzz.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(395, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 364
        Me.Label8.Text = "交强险到期"
        '
        'dtpBxdq
        '
        Me.dtpBxdq.CustomFormat = "yyyy-MM-dd"
        Me.dtpBxdq.Enabled = False
        Me.dtpBxdq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBxdq.Location = New System.Drawing.Point(272, 41)
        Me.dtpBxdq.Name = "dtpBxdq"
        Me.dtpBxdq.Size = New System.Drawing.Size(110, 21)
        Me.dtpBxdq.TabIndex = 0
        Me.dtpBxdq.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(193, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 362
        Me.Label5.Text = "商业险到期"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(594, 19)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(221, 12)
        Me.lblMsg.TabIndex = 3
        Me.lblMsg.Text = "等待用户输入密码,提醒用户按确认键..."
        '
        'btnSet
        '
        Me.btnSet.Enabled = False
        Me.btnSet.Location = New System.Drawing.Point(547, 13)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(38, 24)
        Me.btnSet.TabIndex = 2
        Me.btnSet.Text = "设定"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(395, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "储值消费密码"
        '
        'txtCsxfPwd
        '
        Me.txtCsxfPwd.Enabled = False
        Me.txtCsxfPwd.Location = New System.Drawing.Point(475, 15)
        Me.txtCsxfPwd.MaxLength = 6
        Me.txtCsxfPwd.Name = "txtCsxfPwd"
        Me.txtCsxfPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCsxfPwd.ReadOnly = True
        Me.txtCsxfPwd.Size = New System.Drawing.Size(70, 21)
        Me.txtCsxfPwd.TabIndex = 15
        '
        'dtpNjrq
        '
        Me.dtpNjrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpNjrq.Enabled = False
        Me.dtpNjrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpNjrq.Location = New System.Drawing.Point(81, 41)
        Me.dtpNjrq.Name = "dtpNjrq"
        Me.dtpNjrq.Size = New System.Drawing.Size(106, 21)
        Me.dtpNjrq.TabIndex = 16
        Me.dtpNjrq.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 358
        Me.Label3.Text = "年检日期"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(721, 518)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 12)
        Me.Label1.TabIndex = 355
        Me.Label1.Text = "注: (*) 表示必须输入"
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnFK, Me.ToolStripSeparator1, Me.BtnFkCancel, Me.ToolStripSeparator4, Me.btnDxfs, Me.ToolStripSeparator3, Me.btnWxls, Me.ToolStripSeparator2, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(855, 27)
        Me.toolStrip1.TabIndex = 14
        Me.toolStrip1.Text = "toolStrip1"
        '
        'BtnFK
        '
        Me.BtnFK.Enabled = False
        Me.BtnFK.Image = CType(resources.GetObject("BtnFK.Image"), System.Drawing.Image)
        Me.BtnFK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFK.Name = "BtnFK"
        Me.BtnFK.Size = New System.Drawing.Size(56, 24)
        Me.BtnFK.Text = "发卡"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'BtnFkCancel
        '
        Me.BtnFkCancel.Enabled = False
        Me.BtnFkCancel.Image = CType(resources.GetObject("BtnFkCancel.Image"), System.Drawing.Image)
        Me.BtnFkCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFkCancel.Name = "BtnFkCancel"
        Me.BtnFkCancel.Size = New System.Drawing.Size(56, 24)
        Me.BtnFkCancel.Text = "取消"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnDxfs
        '
        Me.btnDxfs.Enabled = False
        Me.btnDxfs.Image = Global.MC.My.Resources.Resources.letter
        Me.btnDxfs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDxfs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDxfs.Name = "btnDxfs"
        Me.btnDxfs.Size = New System.Drawing.Size(82, 24)
        Me.btnDxfs.Text = "发送短信"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btnWxls
        '
        Me.btnWxls.Image = CType(resources.GetObject("btnWxls.Image"), System.Drawing.Image)
        Me.btnWxls.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWxls.Name = "btnWxls"
        Me.btnWxls.Size = New System.Drawing.Size(80, 24)
        Me.btnWxls.Text = "维修历史"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(56, 24)
        Me.cmdExit.Text = "关闭"
        '
        'txtxsyd
        '
        Me.txtxsyd.Location = New System.Drawing.Point(432, 62)
        Me.txtxsyd.MaxLength = 10
        Me.txtxsyd.Name = "txtxsyd"
        Me.txtxsyd.ReadOnly = True
        Me.txtxsyd.Size = New System.Drawing.Size(343, 21)
        Me.txtxsyd.TabIndex = 1
        '
        'btnXsyd
        '
        Me.btnXsyd.Enabled = False
        Me.btnXsyd.Location = New System.Drawing.Point(776, 61)
        Me.btnXsyd.Name = "btnXsyd"
        Me.btnXsyd.Size = New System.Drawing.Size(41, 23)
        Me.btnXsyd.TabIndex = 27
        Me.btnXsyd.Text = "选择"
        Me.btnXsyd.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(352, 66)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(77, 12)
        Me.Label38.TabIndex = 424
        Me.Label38.Text = "希望优惠方式"
        '
        'txthdsj
        '
        Me.txthdsj.Location = New System.Drawing.Point(112, 62)
        Me.txthdsj.MaxLength = 10
        Me.txthdsj.Name = "txthdsj"
        Me.txthdsj.ReadOnly = True
        Me.txthdsj.Size = New System.Drawing.Size(188, 21)
        Me.txthdsj.TabIndex = 25
        '
        'btnHdsj
        '
        Me.btnHdsj.Enabled = False
        Me.btnHdsj.Location = New System.Drawing.Point(303, 61)
        Me.btnHdsj.Name = "btnHdsj"
        Me.btnHdsj.Size = New System.Drawing.Size(41, 23)
        Me.btnHdsj.TabIndex = 26
        Me.btnHdsj.Text = "选择"
        Me.btnHdsj.UseVisualStyleBackColor = True
        '
        'txtcyhd
        '
        Me.txtcyhd.Location = New System.Drawing.Point(433, 37)
        Me.txtcyhd.MaxLength = 10
        Me.txtcyhd.Name = "txtcyhd"
        Me.txtcyhd.ReadOnly = True
        Me.txtcyhd.Size = New System.Drawing.Size(342, 21)
        Me.txtcyhd.TabIndex = 23
        '
        'btnCyhd
        '
        Me.btnCyhd.Enabled = False
        Me.btnCyhd.Location = New System.Drawing.Point(776, 36)
        Me.btnCyhd.Name = "btnCyhd"
        Me.btnCyhd.Size = New System.Drawing.Size(41, 23)
        Me.btnCyhd.TabIndex = 24
        Me.btnCyhd.Text = "选择"
        Me.btnCyhd.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(28, 66)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(77, 12)
        Me.Label36.TabIndex = 423
        Me.Label36.Text = "希望活动时间"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(352, 41)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(77, 12)
        Me.Label35.TabIndex = 422
        Me.Label35.Text = "希望参与活动"
        '
        'txtswxg
        '
        Me.txtswxg.Location = New System.Drawing.Point(83, 37)
        Me.txtswxg.MaxLength = 10
        Me.txtswxg.Name = "txtswxg"
        Me.txtswxg.ReadOnly = True
        Me.txtswxg.Size = New System.Drawing.Size(217, 21)
        Me.txtswxg.TabIndex = 21
        '
        'btnSwxg
        '
        Me.btnSwxg.Enabled = False
        Me.btnSwxg.Location = New System.Drawing.Point(304, 36)
        Me.btnSwxg.Name = "btnSwxg"
        Me.btnSwxg.Size = New System.Drawing.Size(41, 23)
        Me.btnSwxg.TabIndex = 22
        Me.btnSwxg.Text = "选择"
        Me.btnSwxg.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(28, 41)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 421
        Me.Label32.Text = "上网目的"
        '
        'txtlxfs
        '
        Me.txtlxfs.Location = New System.Drawing.Point(653, 13)
        Me.txtlxfs.MaxLength = 10
        Me.txtlxfs.Name = "txtlxfs"
        Me.txtlxfs.ReadOnly = True
        Me.txtlxfs.Size = New System.Drawing.Size(122, 21)
        Me.txtlxfs.TabIndex = 20
        '
        'btnLxfs
        '
        Me.btnLxfs.Enabled = False
        Me.btnLxfs.Location = New System.Drawing.Point(777, 12)
        Me.btnLxfs.Name = "btnLxfs"
        Me.btnLxfs.Size = New System.Drawing.Size(41, 23)
        Me.btnLxfs.TabIndex = 20
        Me.btnLxfs.Text = "选择"
        Me.btnLxfs.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(568, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(77, 12)
        Me.Label30.TabIndex = 420
        Me.Label30.Text = "希望联系方式"
        '
        'cmbHyzk
        '
        Me.cmbHyzk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHyzk.Enabled = False
        Me.cmbHyzk.FormattingEnabled = True
        Me.cmbHyzk.Items.AddRange(New Object() {"是", "否"})
        Me.cmbHyzk.Location = New System.Drawing.Point(240, 13)
        Me.cmbHyzk.Name = "cmbHyzk"
        Me.cmbHyzk.Size = New System.Drawing.Size(105, 20)
        Me.cmbHyzk.TabIndex = 19
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(183, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 419
        Me.Label16.Text = "婚姻状况"
        '
        'cmbXl
        '
        Me.cmbXl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbXl.Enabled = False
        Me.cmbXl.FormattingEnabled = True
        Me.cmbXl.Items.AddRange(New Object() {"是", "否"})
        Me.cmbXl.Location = New System.Drawing.Point(83, 13)
        Me.cmbXl.Name = "cmbXl"
        Me.cmbXl.Size = New System.Drawing.Size(92, 20)
        Me.cmbXl.TabIndex = 18
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(28, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 418
        Me.Label15.Text = "学    历"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnXsyd)
        Me.GroupBox1.Controls.Add(Me.cmbsypl)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.txthdsj)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.btnHdsj)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.txtcyhd)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.btnCyhd)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtswxg)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.btnSwxg)
        Me.GroupBox1.Controls.Add(Me.txtxsyd)
        Me.GroupBox1.Controls.Add(Me.txtlxfs)
        Me.GroupBox1.Controls.Add(Me.cmbXl)
        Me.GroupBox1.Controls.Add(Me.btnLxfs)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.cmbHyzk)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 415)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(829, 88)
        Me.GroupBox1.TabIndex = 405
        Me.GroupBox1.TabStop = False
        '
        'cmbsypl
        '
        Me.cmbsypl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbsypl.Enabled = False
        Me.cmbsypl.FormattingEnabled = True
        Me.cmbsypl.Items.AddRange(New Object() {"是", "否"})
        Me.cmbsypl.Location = New System.Drawing.Point(432, 13)
        Me.cmbsypl.Name = "cmbsypl"
        Me.cmbsypl.Size = New System.Drawing.Size(128, 20)
        Me.cmbsypl.TabIndex = 0
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(352, 17)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(77, 12)
        Me.Label40.TabIndex = 425
        Me.Label40.Text = "车辆使用频率"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(280, -425)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(77, 12)
        Me.Label39.TabIndex = 427
        Me.Label39.Text = "希望联系方式"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(23, 88)
        Me.GroupBox5.TabIndex = 425
        Me.GroupBox5.TabStop = False
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(3, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(16, 55)
        Me.Label29.TabIndex = 419
        Me.Label29.Text = "信息补充"
        '
        'FrmIcOperateFK
        '
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(855, 541)
        Me.Controls.Add(Me.LblFk)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcOperateFK"
        Me.ShowInTaskbar = False
        Me.Text = "发卡"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
