Imports DBUtility
Partial Public Class frmCustomerCarManage_Edit
    Inherits FormBasePage


#Region " Windows 窗体设计器生成的代码 "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerCarManage_Edit))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbKhlx = New System.Windows.Forms.ComboBox()
        Me.cmbJtxx = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmbxsj = New System.Windows.Forms.ComboBox()
        Me.txtwxfljjl = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cmbwxfljj = New System.Windows.Forms.ComboBox()
        Me.txtZh = New System.Windows.Forms.TextBox()
        Me.txtsh = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtSFZH = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDhqh = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDz = New System.Windows.Forms.TextBox()
        Me.txtYb = New System.Windows.Forms.TextBox()
        Me.txtLxdh = New System.Windows.Forms.TextBox()
        Me.txtLxr = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbCity = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbArea = New System.Windows.Forms.ComboBox()
        Me.cmbProvince = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtKhmc = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbKhlb = New System.Windows.Forms.ComboBox()
        Me.txtKhh = New System.Windows.Forms.TextBox()
        Me.txtKhpy = New System.Windows.Forms.TextBox()
        Me.chkFwtx = New System.Windows.Forms.CheckBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txt_txbygls = New System.Windows.Forms.TextBox()
        Me.txtBxkh = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txt_txbyrq = New System.Windows.Forms.TextBox()
        Me.lbltxbyrq = New System.Windows.Forms.Label()
        Me.txtXslc = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtHbgls = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.chkEsc = New System.Windows.Forms.CheckBox()
        Me.cmbYs = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkSp = New System.Windows.Forms.CheckBox()
        Me.chkSbbz = New System.Windows.Forms.CheckBox()
        Me.chkxlbz = New System.Windows.Forms.CheckBox()
        Me.chkBzxs = New System.Windows.Forms.CheckBox()
        Me.txtGls = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.dtpSprq = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbCx = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbClyt = New System.Windows.Forms.ComboBox()
        Me.dtpGcrq = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtFDJH = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbCllx = New System.Windows.Forms.ComboBox()
        Me.cmb_clxz = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtVin = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPzh = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtDhqh_cl = New System.Windows.Forms.TextBox()
        Me.txtEmail_CL = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtLxdz_cl = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtYb_CL = New System.Windows.Forms.TextBox()
        Me.cmbCity_CL = New System.Windows.Forms.ComboBox()
        Me.cmbArea_CL = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cmbProvince_CL = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtLxdh_Cl = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtMobile_CL = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSfzh_CL = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtLxr_CL = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.cmbProvinceID = New System.Windows.Forms.ComboBox()
        Me.cmbAreaID = New System.Windows.Forms.ComboBox()
        Me.cmbCityID = New System.Windows.Forms.ComboBox()
        Me.cmbProvince_CLID = New System.Windows.Forms.ComboBox()
        Me.cmbArea_CLID = New System.Windows.Forms.ComboBox()
        Me.cmbCity_CLID = New System.Windows.Forms.ComboBox()
        Me.lblTxbygls = New System.Windows.Forms.Label()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNewKh = New System.Windows.Forms.ToolStripButton()
        Me.line11 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNewcl = New System.Windows.Forms.ToolStripButton()
        Me.line12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOk = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnBack = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Maroon
        Me.Label8.Location = New System.Drawing.Point(9, 203)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "车辆信息"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Maroon
        Me.Label9.Location = New System.Drawing.Point(7, 344)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 12)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "车辆联系人信息"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Maroon
        Me.Label11.Location = New System.Drawing.Point(12, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "客户信息"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.ForeColor = System.Drawing.Color.Maroon
        Me.Label53.Location = New System.Drawing.Point(450, 345)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(329, 12)
        Me.Label53.TabIndex = 296
        Me.Label53.Text = "双击    联系信息左边的标签可以使客户和车辆联系信息一致"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.ForeColor = System.Drawing.Color.Maroon
        Me.Label54.Location = New System.Drawing.Point(449, 47)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(41, 12)
        Me.Label54.TabIndex = 332
        Me.Label54.Text = "注意："
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.ForeColor = System.Drawing.Color.Maroon
        Me.Label55.Location = New System.Drawing.Point(513, 47)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(263, 12)
        Me.Label55.TabIndex = 333
        Me.Label55.Text = "为必填项目,车辆联系人电话和手机可以只填一个"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Panel2.Location = New System.Drawing.Point(488, 47)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(22, 10)
        Me.Panel2.TabIndex = 334
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.Panel3.Location = New System.Drawing.Point(476, 346)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 11)
        Me.Panel3.TabIndex = 335
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbKhlx)
        Me.GroupBox1.Controls.Add(Me.cmbJtxx)
        Me.GroupBox1.Controls.Add(Me.Label61)
        Me.GroupBox1.Controls.Add(Me.txtRate)
        Me.GroupBox1.Controls.Add(Me.Label60)
        Me.GroupBox1.Controls.Add(Me.Label59)
        Me.GroupBox1.Controls.Add(Me.cmbxsj)
        Me.GroupBox1.Controls.Add(Me.txtwxfljjl)
        Me.GroupBox1.Controls.Add(Me.Label58)
        Me.GroupBox1.Controls.Add(Me.Label57)
        Me.GroupBox1.Controls.Add(Me.cmbwxfljj)
        Me.GroupBox1.Controls.Add(Me.txtZh)
        Me.GroupBox1.Controls.Add(Me.txtsh)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.TxtSFZH)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDhqh)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtDz)
        Me.GroupBox1.Controls.Add(Me.txtYb)
        Me.GroupBox1.Controls.Add(Me.txtLxdh)
        Me.GroupBox1.Controls.Add(Me.txtLxr)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.cmbCity)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.cmbArea)
        Me.GroupBox1.Controls.Add(Me.cmbProvince)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtKhmc)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbKhlb)
        Me.GroupBox1.Controls.Add(Me.txtKhh)
        Me.GroupBox1.Controls.Add(Me.txtKhpy)
        Me.GroupBox1.Controls.Add(Me.chkFwtx)
        Me.GroupBox1.Controls.Add(Me.Label65)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(5, 55)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(814, 129)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmbKhlx
        '
        Me.cmbKhlx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKhlx.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbKhlx.FormattingEnabled = True
        Me.cmbKhlx.Location = New System.Drawing.Point(656, 83)
        Me.cmbKhlx.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbKhlx.Name = "cmbKhlx"
        Me.cmbKhlx.Size = New System.Drawing.Size(151, 20)
        Me.cmbKhlx.TabIndex = 16
        '
        'cmbJtxx
        '
        Me.cmbJtxx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJtxx.FormattingEnabled = True
        Me.cmbJtxx.Location = New System.Drawing.Point(594, 105)
        Me.cmbJtxx.Name = "cmbJtxx"
        Me.cmbJtxx.Size = New System.Drawing.Size(213, 20)
        Me.cmbJtxx.TabIndex = 21
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label61.Location = New System.Drawing.Point(542, 109)
        Me.Label61.Margin = New System.Windows.Forms.Padding(0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(53, 12)
        Me.Label61.TabIndex = 344
        Me.Label61.Text = "所属集团"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(486, 105)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(52, 21)
        Me.txtRate.TabIndex = 20
        Me.txtRate.Visible = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label60.Location = New System.Drawing.Point(428, 109)
        Me.Label60.Margin = New System.Windows.Forms.Padding(0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(53, 12)
        Me.Label60.TabIndex = 342
        Me.Label60.Text = "加价比率"
        Me.Label60.Visible = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label59.Location = New System.Drawing.Point(263, 110)
        Me.Label59.Margin = New System.Windows.Forms.Padding(0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(53, 12)
        Me.Label59.TabIndex = 341
        Me.Label59.Text = "销售基价"
        Me.Label59.Visible = False
        '
        'cmbxsj
        '
        Me.cmbxsj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxsj.FormattingEnabled = True
        Me.cmbxsj.Location = New System.Drawing.Point(324, 107)
        Me.cmbxsj.Name = "cmbxsj"
        Me.cmbxsj.Size = New System.Drawing.Size(99, 20)
        Me.cmbxsj.TabIndex = 19
        Me.cmbxsj.Visible = False
        '
        'txtwxfljjl
        '
        Me.txtwxfljjl.Location = New System.Drawing.Point(219, 106)
        Me.txtwxfljjl.Name = "txtwxfljjl"
        Me.txtwxfljjl.Size = New System.Drawing.Size(37, 21)
        Me.txtwxfljjl.TabIndex = 18
        Me.txtwxfljjl.Visible = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label58.Location = New System.Drawing.Point(167, 109)
        Me.Label58.Margin = New System.Windows.Forms.Padding(0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(53, 12)
        Me.Label58.TabIndex = 336
        Me.Label58.Text = "加价比率"
        Me.Label58.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label57.Location = New System.Drawing.Point(6, 109)
        Me.Label57.Margin = New System.Windows.Forms.Padding(0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(53, 12)
        Me.Label57.TabIndex = 334
        Me.Label57.Text = "发料基价"
        Me.Label57.Visible = False
        '
        'cmbwxfljj
        '
        Me.cmbwxfljj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbwxfljj.FormattingEnabled = True
        Me.cmbwxfljj.Location = New System.Drawing.Point(65, 106)
        Me.cmbwxfljj.Name = "cmbwxfljj"
        Me.cmbwxfljj.Size = New System.Drawing.Size(99, 20)
        Me.cmbwxfljj.TabIndex = 17
        Me.cmbwxfljj.Visible = False
        '
        'txtZh
        '
        Me.txtZh.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtZh.Location = New System.Drawing.Point(350, 84)
        Me.txtZh.Margin = New System.Windows.Forms.Padding(0)
        Me.txtZh.MaxLength = 18
        Me.txtZh.Name = "txtZh"
        Me.txtZh.Size = New System.Drawing.Size(72, 21)
        Me.txtZh.TabIndex = 14
        '
        'txtsh
        '
        Me.txtsh.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtsh.Location = New System.Drawing.Point(251, 83)
        Me.txtsh.Margin = New System.Windows.Forms.Padding(0)
        Me.txtsh.MaxLength = 18
        Me.txtsh.Name = "txtsh"
        Me.txtsh.Size = New System.Drawing.Size(47, 21)
        Me.txtsh.TabIndex = 13
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(197, 88)
        Me.Label20.Margin = New System.Windows.Forms.Padding(0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 329
        Me.Label20.Text = "单位税号"
        '
        'TxtSFZH
        '
        Me.TxtSFZH.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtSFZH.Location = New System.Drawing.Point(65, 83)
        Me.TxtSFZH.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtSFZH.MaxLength = 18
        Me.TxtSFZH.Name = "TxtSFZH"
        Me.TxtSFZH.Size = New System.Drawing.Size(132, 21)
        Me.TxtSFZH.TabIndex = 12
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(5, 88)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 327
        Me.Label26.Text = "身份证号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(538, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 296
        Me.Label2.Text = "-"
        '
        'txtDhqh
        '
        Me.txtDhqh.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDhqh.Location = New System.Drawing.Point(486, 60)
        Me.txtDhqh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDhqh.MaxLength = 30
        Me.txtDhqh.Name = "txtDhqh"
        Me.txtDhqh.Size = New System.Drawing.Size(51, 21)
        Me.txtDhqh.TabIndex = 10
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(5, 65)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 291
        Me.Label19.Text = "联系地址"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(600, 42)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 292
        Me.Label18.Text = "邮编编码"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(428, 65)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 293
        Me.Label21.Text = "联系电话"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(263, 65)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 294
        Me.Label17.Text = "联 系 人"
        '
        'txtDz
        '
        Me.txtDz.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDz.Location = New System.Drawing.Point(65, 60)
        Me.txtDz.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDz.MaxLength = 100
        Me.txtDz.Name = "txtDz"
        Me.txtDz.Size = New System.Drawing.Size(191, 21)
        Me.txtDz.TabIndex = 8
        '
        'txtYb
        '
        Me.txtYb.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtYb.Location = New System.Drawing.Point(656, 37)
        Me.txtYb.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtYb.MaxLength = 6
        Me.txtYb.Name = "txtYb"
        Me.txtYb.Size = New System.Drawing.Size(72, 21)
        Me.txtYb.TabIndex = 6
        '
        'txtLxdh
        '
        Me.txtLxdh.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLxdh.Location = New System.Drawing.Point(553, 60)
        Me.txtLxdh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLxdh.MaxLength = 30
        Me.txtLxdh.Name = "txtLxdh"
        Me.txtLxdh.Size = New System.Drawing.Size(254, 21)
        Me.txtLxdh.TabIndex = 11
        '
        'txtLxr
        '
        Me.txtLxr.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLxr.Location = New System.Drawing.Point(324, 60)
        Me.txtLxr.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLxr.MaxLength = 10
        Me.txtLxr.Name = "txtLxr"
        Me.txtLxr.Size = New System.Drawing.Size(99, 21)
        Me.txtLxr.TabIndex = 9
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label31.Location = New System.Drawing.Point(428, 42)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 286
        Me.Label31.Text = "县    市"
        '
        'cmbCity
        '
        Me.cmbCity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCity.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbCity.FormattingEnabled = True
        Me.cmbCity.Location = New System.Drawing.Point(486, 37)
        Me.cmbCity.Name = "cmbCity"
        Me.cmbCity.Size = New System.Drawing.Size(109, 20)
        Me.cmbCity.TabIndex = 5
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(263, 42)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 12)
        Me.Label30.TabIndex = 285
        Me.Label30.Text = "地    市"
        '
        'cmbArea
        '
        Me.cmbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArea.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbArea.FormattingEnabled = True
        Me.cmbArea.Location = New System.Drawing.Point(324, 37)
        Me.cmbArea.Name = "cmbArea"
        Me.cmbArea.Size = New System.Drawing.Size(99, 20)
        Me.cmbArea.TabIndex = 4
        '
        'cmbProvince
        '
        Me.cmbProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProvince.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbProvince.FormattingEnabled = True
        Me.cmbProvince.Location = New System.Drawing.Point(65, 37)
        Me.cmbProvince.Name = "cmbProvince"
        Me.cmbProvince.Size = New System.Drawing.Size(192, 20)
        Me.cmbProvince.TabIndex = 3
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label29.Location = New System.Drawing.Point(5, 42)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 12)
        Me.Label29.TabIndex = 284
        Me.Label29.Text = "省自治区"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(168, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 279
        Me.Label1.Text = "客户名称"
        '
        'txtKhmc
        '
        Me.txtKhmc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKhmc.Location = New System.Drawing.Point(224, 12)
        Me.txtKhmc.Name = "txtKhmc"
        Me.txtKhmc.Size = New System.Drawing.Size(371, 21)
        Me.txtKhmc.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(429, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 278
        Me.Label5.Text = "客户类别"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(5, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 277
        Me.Label4.Text = "客 户 号"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(600, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 274
        Me.Label3.Text = "客户拼音"
        '
        'cmbKhlb
        '
        Me.cmbKhlb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKhlb.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbKhlb.FormattingEnabled = True
        Me.cmbKhlb.Location = New System.Drawing.Point(487, 83)
        Me.cmbKhlb.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbKhlb.Name = "cmbKhlb"
        Me.cmbKhlb.Size = New System.Drawing.Size(105, 20)
        Me.cmbKhlb.TabIndex = 15
        '
        'txtKhh
        '
        Me.txtKhh.Location = New System.Drawing.Point(65, 11)
        Me.txtKhh.Name = "txtKhh"
        Me.txtKhh.ReadOnly = True
        Me.txtKhh.Size = New System.Drawing.Size(98, 21)
        Me.txtKhh.TabIndex = 0
        '
        'txtKhpy
        '
        Me.txtKhpy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKhpy.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtKhpy.Location = New System.Drawing.Point(656, 12)
        Me.txtKhpy.Name = "txtKhpy"
        Me.txtKhpy.Size = New System.Drawing.Size(151, 21)
        Me.txtKhpy.TabIndex = 2
        '
        'chkFwtx
        '
        Me.chkFwtx.AutoSize = True
        Me.chkFwtx.Location = New System.Drawing.Point(736, 39)
        Me.chkFwtx.Name = "chkFwtx"
        Me.chkFwtx.Size = New System.Drawing.Size(72, 16)
        Me.chkFwtx.TabIndex = 7
        Me.chkFwtx.Text = "服务提醒"
        Me.chkFwtx.UseVisualStyleBackColor = True
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label65.Location = New System.Drawing.Point(600, 88)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(53, 12)
        Me.Label65.TabIndex = 346
        Me.Label65.Text = "客户类型"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(300, 90)
        Me.Label23.Margin = New System.Windows.Forms.Padding(0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 12)
        Me.Label23.TabIndex = 331
        Me.Label23.Text = "单位账号"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt_txbygls)
        Me.GroupBox2.Controls.Add(Me.txtBxkh)
        Me.GroupBox2.Controls.Add(Me.Label64)
        Me.GroupBox2.Controls.Add(Me.txt_txbyrq)
        Me.GroupBox2.Controls.Add(Me.lbltxbyrq)
        Me.GroupBox2.Controls.Add(Me.txtXslc)
        Me.GroupBox2.Controls.Add(Me.Label63)
        Me.GroupBox2.Controls.Add(Me.txtHbgls)
        Me.GroupBox2.Controls.Add(Me.Label62)
        Me.GroupBox2.Controls.Add(Me.chkEsc)
        Me.GroupBox2.Controls.Add(Me.cmbYs)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.chkSp)
        Me.GroupBox2.Controls.Add(Me.chkSbbz)
        Me.GroupBox2.Controls.Add(Me.chkxlbz)
        Me.GroupBox2.Controls.Add(Me.chkBzxs)
        Me.GroupBox2.Controls.Add(Me.txtGls)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.dtpSprq)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.cmbCx)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.cmbClyt)
        Me.GroupBox2.Controls.Add(Me.dtpGcrq)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TxtFDJH)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.cmbCllx)
        Me.GroupBox2.Controls.Add(Me.cmb_clxz)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtVin)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtPzh)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(5, 210)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Size = New System.Drawing.Size(814, 114)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'txt_txbygls
        '
        Me.txt_txbygls.Location = New System.Drawing.Point(96, 87)
        Me.txt_txbygls.Name = "txt_txbygls"
        Me.txt_txbygls.Size = New System.Drawing.Size(66, 21)
        Me.txt_txbygls.TabIndex = 14
        '
        'txtBxkh
        '
        Me.txtBxkh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBxkh.Location = New System.Drawing.Point(656, 62)
        Me.txtBxkh.Margin = New System.Windows.Forms.Padding(0)
        Me.txtBxkh.MaxLength = 16
        Me.txtBxkh.Name = "txtBxkh"
        Me.txtBxkh.Size = New System.Drawing.Size(151, 21)
        Me.txtBxkh.TabIndex = 13
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(600, 67)
        Me.Label64.Margin = New System.Windows.Forms.Padding(0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(53, 12)
        Me.Label64.TabIndex = 368
        Me.Label64.Text = "保修卡号"
        '
        'txt_txbyrq
        '
        Me.txt_txbyrq.Location = New System.Drawing.Point(240, 86)
        Me.txt_txbyrq.Name = "txt_txbyrq"
        Me.txt_txbyrq.Size = New System.Drawing.Size(73, 21)
        Me.txt_txbyrq.TabIndex = 15
        '
        'lbltxbyrq
        '
        Me.lbltxbyrq.AutoSize = True
        Me.lbltxbyrq.Location = New System.Drawing.Point(164, 92)
        Me.lbltxbyrq.Name = "lbltxbyrq"
        Me.lbltxbyrq.Size = New System.Drawing.Size(77, 12)
        Me.lbltxbyrq.TabIndex = 366
        Me.lbltxbyrq.Text = "提醒保养日期"
        '
        'txtXslc
        '
        Me.txtXslc.Location = New System.Drawing.Point(486, 61)
        Me.txtXslc.Margin = New System.Windows.Forms.Padding(0)
        Me.txtXslc.MaxLength = 16
        Me.txtXslc.Name = "txtXslc"
        Me.txtXslc.Size = New System.Drawing.Size(109, 21)
        Me.txtXslc.TabIndex = 12
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(429, 65)
        Me.Label63.Margin = New System.Windows.Forms.Padding(0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(53, 12)
        Me.Label63.TabIndex = 362
        Me.Label63.Text = "销售里程"
        '
        'txtHbgls
        '
        Me.txtHbgls.Location = New System.Drawing.Point(352, 60)
        Me.txtHbgls.Margin = New System.Windows.Forms.Padding(0)
        Me.txtHbgls.MaxLength = 16
        Me.txtHbgls.Name = "txtHbgls"
        Me.txtHbgls.Size = New System.Drawing.Size(73, 21)
        Me.txtHbgls.TabIndex = 11
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(299, 66)
        Me.Label62.Margin = New System.Windows.Forms.Padding(0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(53, 12)
        Me.Label62.TabIndex = 360
        Me.Label62.Text = "换表里程"
        '
        'chkEsc
        '
        Me.chkEsc.AutoSize = True
        Me.chkEsc.Location = New System.Drawing.Point(318, 89)
        Me.chkEsc.Name = "chkEsc"
        Me.chkEsc.Size = New System.Drawing.Size(60, 16)
        Me.chkEsc.TabIndex = 16
        Me.chkEsc.Text = "二手车"
        Me.chkEsc.UseVisualStyleBackColor = True
        '
        'cmbYs
        '
        Me.cmbYs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYs.FormattingEnabled = True
        Me.cmbYs.Location = New System.Drawing.Point(65, 61)
        Me.cmbYs.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbYs.Name = "cmbYs"
        Me.cmbYs.Size = New System.Drawing.Size(100, 20)
        Me.cmbYs.TabIndex = 9
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(9, 67)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 357
        Me.Label27.Text = "车辆颜色"
        '
        'chkSp
        '
        Me.chkSp.AutoSize = True
        Me.chkSp.Location = New System.Drawing.Point(686, 88)
        Me.chkSp.Name = "chkSp"
        Me.chkSp.Size = New System.Drawing.Size(84, 16)
        Me.chkSp.TabIndex = 20
        Me.chkSp.Text = "已做过索赔"
        Me.chkSp.UseVisualStyleBackColor = True
        '
        'chkSbbz
        '
        Me.chkSbbz.AutoSize = True
        Me.chkSbbz.Location = New System.Drawing.Point(501, 88)
        Me.chkSbbz.Name = "chkSbbz"
        Me.chkSbbz.Size = New System.Drawing.Size(84, 16)
        Me.chkSbbz.TabIndex = 18
        Me.chkSbbz.Text = "已做过首保"
        Me.chkSbbz.UseVisualStyleBackColor = True
        '
        'chkxlbz
        '
        Me.chkxlbz.AutoSize = True
        Me.chkxlbz.Location = New System.Drawing.Point(589, 88)
        Me.chkxlbz.Name = "chkxlbz"
        Me.chkxlbz.Size = New System.Drawing.Size(84, 16)
        Me.chkxlbz.TabIndex = 19
        Me.chkxlbz.Text = "已做过修理"
        Me.chkxlbz.UseVisualStyleBackColor = True
        '
        'chkBzxs
        '
        Me.chkBzxs.AutoSize = True
        Me.chkBzxs.Location = New System.Drawing.Point(391, 88)
        Me.chkBzxs.Name = "chkBzxs"
        Me.chkBzxs.Size = New System.Drawing.Size(96, 16)
        Me.chkBzxs.TabIndex = 17
        Me.chkBzxs.Text = "本站销售车辆"
        Me.chkBzxs.UseVisualStyleBackColor = True
        '
        'txtGls
        '
        Me.txtGls.Location = New System.Drawing.Point(223, 60)
        Me.txtGls.Margin = New System.Windows.Forms.Padding(0)
        Me.txtGls.MaxLength = 16
        Me.txtGls.Name = "txtGls"
        Me.txtGls.Size = New System.Drawing.Size(75, 21)
        Me.txtGls.TabIndex = 10
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(168, 66)
        Me.Label25.Margin = New System.Windows.Forms.Padding(0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 12)
        Me.Label25.TabIndex = 351
        Me.Label25.Text = "公 里 数"
        '
        'dtpSprq
        '
        Me.dtpSprq.CustomFormat = "yyyy-MM-dd"
        Me.dtpSprq.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtpSprq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSprq.Location = New System.Drawing.Point(656, 39)
        Me.dtpSprq.Margin = New System.Windows.Forms.Padding(0)
        Me.dtpSprq.Name = "dtpSprq"
        Me.dtpSprq.Size = New System.Drawing.Size(151, 21)
        Me.dtpSprq.TabIndex = 8
        Me.dtpSprq.Value = New Date(1900, 1, 1, 18, 16, 0, 0)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(600, 44)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 12)
        Me.Label24.TabIndex = 349
        Me.Label24.Text = "上牌日期"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(356, 19)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 348
        Me.Label16.Text = "车    系"
        '
        'cmbCx
        '
        Me.cmbCx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCx.FormattingEnabled = True
        Me.cmbCx.Items.AddRange(New Object() {"公务车", "出租车", "私家车"})
        Me.cmbCx.Location = New System.Drawing.Point(409, 15)
        Me.cmbCx.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCx.Name = "cmbCx"
        Me.cmbCx.Size = New System.Drawing.Size(89, 20)
        Me.cmbCx.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(299, 44)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 346
        Me.Label13.Text = "车辆用途"
        '
        'cmbClyt
        '
        Me.cmbClyt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClyt.FormattingEnabled = True
        Me.cmbClyt.Items.AddRange(New Object() {"公务用车", "家庭用车", "经营用车"})
        Me.cmbClyt.Location = New System.Drawing.Point(352, 39)
        Me.cmbClyt.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbClyt.Name = "cmbClyt"
        Me.cmbClyt.Size = New System.Drawing.Size(73, 20)
        Me.cmbClyt.TabIndex = 6
        '
        'dtpGcrq
        '
        Me.dtpGcrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpGcrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGcrq.Location = New System.Drawing.Point(486, 39)
        Me.dtpGcrq.Margin = New System.Windows.Forms.Padding(0)
        Me.dtpGcrq.Name = "dtpGcrq"
        Me.dtpGcrq.Size = New System.Drawing.Size(109, 21)
        Me.dtpGcrq.TabIndex = 7
        Me.dtpGcrq.Value = New Date(1900, 1, 1, 18, 13, 0, 0)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(428, 44)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 345
        Me.Label12.Text = "购车日期"
        '
        'TxtFDJH
        '
        Me.TxtFDJH.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtFDJH.Location = New System.Drawing.Point(65, 39)
        Me.TxtFDJH.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtFDJH.MaxLength = 16
        Me.TxtFDJH.Name = "TxtFDJH"
        Me.TxtFDJH.Size = New System.Drawing.Size(100, 21)
        Me.TxtFDJH.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(5, 44)
        Me.Label22.Margin = New System.Windows.Forms.Padding(0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 344
        Me.Label22.Text = "发动机号"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(500, 19)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 343
        Me.Label14.Text = "车辆类型"
        '
        'cmbCllx
        '
        Me.cmbCllx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCllx.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbCllx.FormattingEnabled = True
        Me.cmbCllx.Items.AddRange(New Object() {"公务车", "出租车", "私家车"})
        Me.cmbCllx.Location = New System.Drawing.Point(553, 14)
        Me.cmbCllx.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCllx.Name = "cmbCllx"
        Me.cmbCllx.Size = New System.Drawing.Size(254, 20)
        Me.cmbCllx.TabIndex = 3
        '
        'cmb_clxz
        '
        Me.cmb_clxz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_clxz.FormattingEnabled = True
        Me.cmb_clxz.Items.AddRange(New Object() {"公务车", "出租车", "私家车"})
        Me.cmb_clxz.Location = New System.Drawing.Point(224, 39)
        Me.cmb_clxz.Margin = New System.Windows.Forms.Padding(4)
        Me.cmb_clxz.Name = "cmb_clxz"
        Me.cmb_clxz.Size = New System.Drawing.Size(75, 20)
        Me.cmb_clxz.TabIndex = 5
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(168, 44)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 342
        Me.Label15.Text = "车辆性质"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(168, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 282
        Me.Label7.Text = "底 盘 号"
        '
        'txtVin
        '
        Me.txtVin.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVin.Location = New System.Drawing.Point(224, 15)
        Me.txtVin.MaxLength = 17
        Me.txtVin.Name = "txtVin"
        Me.txtVin.Size = New System.Drawing.Size(129, 21)
        Me.txtVin.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(5, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 279
        Me.Label6.Text = "牌 照 号"
        '
        'txtPzh
        '
        Me.txtPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPzh.Location = New System.Drawing.Point(65, 15)
        Me.txtPzh.MaxLength = 14
        Me.txtPzh.Name = "txtPzh"
        Me.txtPzh.Size = New System.Drawing.Size(100, 21)
        Me.txtPzh.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtDhqh_cl)
        Me.GroupBox3.Controls.Add(Me.txtEmail_CL)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.txtLxdz_cl)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.txtYb_CL)
        Me.GroupBox3.Controls.Add(Me.cmbCity_CL)
        Me.GroupBox3.Controls.Add(Me.cmbArea_CL)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.cmbProvince_CL)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.txtLxdh_Cl)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.txtMobile_CL)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.txtSfzh_CL)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.txtLxr_CL)
        Me.GroupBox3.Controls.Add(Me.Label56)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(5, 358)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Size = New System.Drawing.Size(814, 87)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'txtDhqh_cl
        '
        Me.txtDhqh_cl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.txtDhqh_cl.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDhqh_cl.Location = New System.Drawing.Point(660, 13)
        Me.txtDhqh_cl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDhqh_cl.MaxLength = 30
        Me.txtDhqh_cl.Name = "txtDhqh_cl"
        Me.txtDhqh_cl.Size = New System.Drawing.Size(33, 21)
        Me.txtDhqh_cl.TabIndex = 3
        '
        'txtEmail_CL
        '
        Me.txtEmail_CL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEmail_CL.Location = New System.Drawing.Point(486, 61)
        Me.txtEmail_CL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtEmail_CL.MaxLength = 100
        Me.txtEmail_CL.Name = "txtEmail_CL"
        Me.txtEmail_CL.Size = New System.Drawing.Size(321, 21)
        Me.txtEmail_CL.TabIndex = 9
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label40.Location = New System.Drawing.Point(423, 63)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(59, 12)
        Me.Label40.TabIndex = 344
        Me.Label40.Text = "Email地址"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label39.Location = New System.Drawing.Point(5, 64)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 12)
        Me.Label39.TabIndex = 343
        Me.Label39.Text = "联系地址"
        '
        'txtLxdz_cl
        '
        Me.txtLxdz_cl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.txtLxdz_cl.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLxdz_cl.Location = New System.Drawing.Point(65, 60)
        Me.txtLxdz_cl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLxdz_cl.MaxLength = 100
        Me.txtLxdz_cl.Name = "txtLxdz_cl"
        Me.txtLxdz_cl.Size = New System.Drawing.Size(352, 21)
        Me.txtLxdz_cl.TabIndex = 8
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label38.Location = New System.Drawing.Point(602, 42)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(53, 12)
        Me.Label38.TabIndex = 341
        Me.Label38.Text = "邮编编码"
        '
        'txtYb_CL
        '
        Me.txtYb_CL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.txtYb_CL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtYb_CL.Location = New System.Drawing.Point(660, 37)
        Me.txtYb_CL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtYb_CL.MaxLength = 6
        Me.txtYb_CL.Name = "txtYb_CL"
        Me.txtYb_CL.Size = New System.Drawing.Size(147, 21)
        Me.txtYb_CL.TabIndex = 7
        '
        'cmbCity_CL
        '
        Me.cmbCity_CL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.cmbCity_CL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCity_CL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbCity_CL.FormattingEnabled = True
        Me.cmbCity_CL.Location = New System.Drawing.Point(486, 38)
        Me.cmbCity_CL.Name = "cmbCity_CL"
        Me.cmbCity_CL.Size = New System.Drawing.Size(105, 20)
        Me.cmbCity_CL.TabIndex = 6
        '
        'cmbArea_CL
        '
        Me.cmbArea_CL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.cmbArea_CL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArea_CL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbArea_CL.FormattingEnabled = True
        Me.cmbArea_CL.Location = New System.Drawing.Point(312, 37)
        Me.cmbArea_CL.Name = "cmbArea_CL"
        Me.cmbArea_CL.Size = New System.Drawing.Size(105, 20)
        Me.cmbArea_CL.TabIndex = 5
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label35.Location = New System.Drawing.Point(426, 42)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 12)
        Me.Label35.TabIndex = 337
        Me.Label35.Text = "县    市"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label36.Location = New System.Drawing.Point(252, 42)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(61, 13)
        Me.Label36.TabIndex = 336
        Me.Label36.Text = "地    市"
        '
        'cmbProvince_CL
        '
        Me.cmbProvince_CL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.cmbProvince_CL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProvince_CL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbProvince_CL.FormattingEnabled = True
        Me.cmbProvince_CL.Location = New System.Drawing.Point(65, 38)
        Me.cmbProvince_CL.Name = "cmbProvince_CL"
        Me.cmbProvince_CL.Size = New System.Drawing.Size(185, 20)
        Me.cmbProvince_CL.TabIndex = 4
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label37.Location = New System.Drawing.Point(5, 42)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 335
        Me.Label37.Text = "省自治区"
        '
        'txtLxdh_Cl
        '
        Me.txtLxdh_Cl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.txtLxdh_Cl.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLxdh_Cl.Location = New System.Drawing.Point(702, 13)
        Me.txtLxdh_Cl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLxdh_Cl.MaxLength = 30
        Me.txtLxdh_Cl.Name = "txtLxdh_Cl"
        Me.txtLxdh_Cl.Size = New System.Drawing.Size(105, 21)
        Me.txtLxdh_Cl.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(599, 17)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(59, 13)
        Me.Label34.TabIndex = 332
        Me.Label34.Text = "联系电话"
        '
        'txtMobile_CL
        '
        Me.txtMobile_CL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMobile_CL.Location = New System.Drawing.Point(485, 13)
        Me.txtMobile_CL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMobile_CL.MaxLength = 30
        Me.txtMobile_CL.Name = "txtMobile_CL"
        Me.txtMobile_CL.Size = New System.Drawing.Size(105, 21)
        Me.txtMobile_CL.TabIndex = 2
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(426, 18)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 330
        Me.Label33.Text = "手机号码"
        '
        'txtSfzh_CL
        '
        Me.txtSfzh_CL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.txtSfzh_CL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSfzh_CL.Location = New System.Drawing.Point(224, 13)
        Me.txtSfzh_CL.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSfzh_CL.MaxLength = 18
        Me.txtSfzh_CL.Name = "txtSfzh_CL"
        Me.txtSfzh_CL.Size = New System.Drawing.Size(195, 21)
        Me.txtSfzh_CL.TabIndex = 1
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(168, 18)
        Me.Label32.Margin = New System.Windows.Forms.Padding(0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 329
        Me.Label32.Text = "身份证号"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(5, 18)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 296
        Me.Label28.Text = "联 系 人"
        '
        'txtLxr_CL
        '
        Me.txtLxr_CL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.txtLxr_CL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLxr_CL.Location = New System.Drawing.Point(65, 13)
        Me.txtLxr_CL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLxr_CL.MaxLength = 5
        Me.txtLxr_CL.Name = "txtLxr_CL"
        Me.txtLxr_CL.Size = New System.Drawing.Size(102, 21)
        Me.txtLxr_CL.TabIndex = 0
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Location = New System.Drawing.Point(693, 18)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(11, 12)
        Me.Label56.TabIndex = 347
        Me.Label56.Text = "-"
        '
        'cmbProvinceID
        '
        Me.cmbProvinceID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProvinceID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbProvinceID.FormattingEnabled = True
        Me.cmbProvinceID.Location = New System.Drawing.Point(9, 510)
        Me.cmbProvinceID.Name = "cmbProvinceID"
        Me.cmbProvinceID.Size = New System.Drawing.Size(42, 20)
        Me.cmbProvinceID.TabIndex = 332
        Me.cmbProvinceID.Visible = False
        '
        'cmbAreaID
        '
        Me.cmbAreaID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAreaID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbAreaID.FormattingEnabled = True
        Me.cmbAreaID.Location = New System.Drawing.Point(57, 510)
        Me.cmbAreaID.Name = "cmbAreaID"
        Me.cmbAreaID.Size = New System.Drawing.Size(39, 20)
        Me.cmbAreaID.TabIndex = 332
        Me.cmbAreaID.Visible = False
        '
        'cmbCityID
        '
        Me.cmbCityID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCityID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbCityID.FormattingEnabled = True
        Me.cmbCityID.Location = New System.Drawing.Point(102, 510)
        Me.cmbCityID.Name = "cmbCityID"
        Me.cmbCityID.Size = New System.Drawing.Size(37, 20)
        Me.cmbCityID.TabIndex = 332
        Me.cmbCityID.Visible = False
        '
        'cmbProvince_CLID
        '
        Me.cmbProvince_CLID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.cmbProvince_CLID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProvince_CLID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbProvince_CLID.FormattingEnabled = True
        Me.cmbProvince_CLID.Location = New System.Drawing.Point(145, 510)
        Me.cmbProvince_CLID.Name = "cmbProvince_CLID"
        Me.cmbProvince_CLID.Size = New System.Drawing.Size(28, 20)
        Me.cmbProvince_CLID.TabIndex = 346
        Me.cmbProvince_CLID.Visible = False
        '
        'cmbArea_CLID
        '
        Me.cmbArea_CLID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.cmbArea_CLID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArea_CLID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbArea_CLID.FormattingEnabled = True
        Me.cmbArea_CLID.Location = New System.Drawing.Point(179, 513)
        Me.cmbArea_CLID.Name = "cmbArea_CLID"
        Me.cmbArea_CLID.Size = New System.Drawing.Size(28, 20)
        Me.cmbArea_CLID.TabIndex = 363
        Me.cmbArea_CLID.Visible = False
        '
        'cmbCity_CLID
        '
        Me.cmbCity_CLID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.cmbCity_CLID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCity_CLID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbCity_CLID.FormattingEnabled = True
        Me.cmbCity_CLID.Location = New System.Drawing.Point(213, 514)
        Me.cmbCity_CLID.Name = "cmbCity_CLID"
        Me.cmbCity_CLID.Size = New System.Drawing.Size(28, 20)
        Me.cmbCity_CLID.TabIndex = 364
        Me.cmbCity_CLID.Visible = False
        '
        'lblTxbygls
        '
        Me.lblTxbygls.AutoSize = True
        Me.lblTxbygls.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTxbygls.Location = New System.Drawing.Point(11, 301)
        Me.lblTxbygls.Name = "lblTxbygls"
        Me.lblTxbygls.Size = New System.Drawing.Size(89, 12)
        Me.lblTxbygls.TabIndex = 365
        Me.lblTxbygls.Text = "提醒保养公里数"
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewKh, Me.line11, Me.btnNewcl, Me.line12, Me.btnOk, Me.ToolStripSeparator1, Me.btnBack})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(824, 27)
        Me.toolStrip1.TabIndex = 366
        Me.toolStrip1.Text = "toolStrip1"
        '
        'btnNewKh
        '
        Me.btnNewKh.Enabled = False
        Me.btnNewKh.Image = CType(resources.GetObject("btnNewKh.Image"), System.Drawing.Image)
        Me.btnNewKh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewKh.Name = "btnNewKh"
        Me.btnNewKh.Size = New System.Drawing.Size(80, 24)
        Me.btnNewKh.Text = "新建客户"
        '
        'line11
        '
        Me.line11.Name = "line11"
        Me.line11.Size = New System.Drawing.Size(6, 27)
        '
        'btnNewcl
        '
        Me.btnNewcl.Enabled = False
        Me.btnNewcl.Image = CType(resources.GetObject("btnNewcl.Image"), System.Drawing.Image)
        Me.btnNewcl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewcl.Name = "btnNewcl"
        Me.btnNewcl.Size = New System.Drawing.Size(80, 24)
        Me.btnNewcl.Text = "新建车辆"
        '
        'line12
        '
        Me.line12.Name = "line12"
        Me.line12.Size = New System.Drawing.Size(6, 27)
        '
        'btnOk
        '
        Me.btnOk.Enabled = False
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(56, 24)
        Me.btnOk.Text = "确定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnBack
        '
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(56, 24)
        Me.btnBack.Text = "关闭"
        '
        'frmCustomerCarManage_Edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(824, 479)
        Me.ControlBox = False
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.lblTxbygls)
        Me.Controls.Add(Me.cmbCity_CLID)
        Me.Controls.Add(Me.cmbArea_CLID)
        Me.Controls.Add(Me.cmbProvince_CLID)
        Me.Controls.Add(Me.cmbCityID)
        Me.Controls.Add(Me.cmbAreaID)
        Me.Controls.Add(Me.cmbProvinceID)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomerCarManage_Edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "客户车辆信息编辑"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
