Partial Class frmIcPackageEdit
    Inherits FormBasePage

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim Dgvs_colvaliddays As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcPackageEdit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkTcsel = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtsyyw = New System.Windows.Forms.TextBox
        Me.dtpE = New System.Windows.Forms.DateTimePicker
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtcxdl = New System.Windows.Forms.TextBox
        Me.dtpB = New System.Windows.Forms.DateTimePicker
        Me.btnSyyw = New System.Windows.Forms.Button
        Me.btnHyjb = New System.Windows.Forms.Button
        Me.btnyyry = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.txthyjb = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtsyry = New System.Windows.Forms.TextBox
        Me.dtpzdrq = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbzdr = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txttcmc = New System.Windows.Forms.TextBox
        Me.btncxdl = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnXllxTC = New System.Windows.Forms.Button
        Me.txtXllxTC = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.ckbtcyxqxz = New System.Windows.Forms.CheckBox
        Me.Txttcbh = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnHdbh = New System.Windows.Forms.Button
        Me.txthdbh = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.DGViewQuery = New System.Windows.Forms.DataGridView
        Me.colno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colitemno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colitemtype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colitemname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colyhsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colprice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colqty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colbmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coldiscrate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coldiscmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colamoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colcalctype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colcalcmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colcalcrate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colremark = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colvalidlimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collimittype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colvaliddays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colYxq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collimitdate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colopername = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colxllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colclsno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colminmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmaxmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coljesx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coljexx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCyjflj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ckbxmyxqxz = New System.Windows.Forms.CheckBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtjexx = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtJesx = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtxmlb = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtzdxfje = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtxmremark = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.btnxmhyjb = New System.Windows.Forms.Button
        Me.btnxllx = New System.Windows.Forms.Button
        Me.txtxmhyjb = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtxllx = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.btnxmsyyw = New System.Windows.Forms.Button
        Me.txtxmsyyw = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.dtpjzrq = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbxzfs = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnNew = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.txtzhje = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.txtyhje = New System.Windows.Forms.TextBox
        Me.txtyhbl = New System.Windows.Forms.TextBox
        Me.txtsl = New System.Windows.Forms.TextBox
        Me.txtdj = New System.Windows.Forms.TextBox
        Me.txtxmmc = New System.Windows.Forms.TextBox
        Me.txtxmbh = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TxtTyyy = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtZdjj = New System.Windows.Forms.TextBox
        Me.chkCylj = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnZhDel = New System.Windows.Forms.Button
        Me.btnZhIn = New System.Windows.Forms.Button
        Me.txtmin = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtmax = New System.Windows.Forms.TextBox
        Me.txtCyjeNo = New System.Windows.Forms.TextBox
        Me.txtcyje = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtdcsl = New System.Windows.Forms.TextBox
        Me.txtDcslJe = New System.Windows.Forms.TextBox
        Me.rbtC = New System.Windows.Forms.RadioButton
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.rbtFw = New System.Windows.Forms.RadioButton
        Me.rbtJe = New System.Windows.Forms.RadioButton
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtdcslFw = New System.Windows.Forms.TextBox
        Me.txtdcslbl = New System.Windows.Forms.TextBox
        Me.rbtBl = New System.Windows.Forms.RadioButton
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtminBl = New System.Windows.Forms.TextBox
        Me.txtMaxBl = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnOk = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGViewQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkTcsel)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtRemark)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtsyyw)
        Me.GroupBox1.Controls.Add(Me.dtpE)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtcxdl)
        Me.GroupBox1.Controls.Add(Me.dtpB)
        Me.GroupBox1.Controls.Add(Me.btnSyyw)
        Me.GroupBox1.Controls.Add(Me.btnHyjb)
        Me.GroupBox1.Controls.Add(Me.btnyyry)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txthyjb)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtsyry)
        Me.GroupBox1.Controls.Add(Me.dtpzdrq)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbzdr)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txttcmc)
        Me.GroupBox1.Controls.Add(Me.btncxdl)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(4, 30)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(889, 186)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "基本信息"
        '
        'chkTcsel
        '
        Me.chkTcsel.AutoSize = True
        Me.chkTcsel.ForeColor = System.Drawing.Color.Red
        Me.chkTcsel.Location = New System.Drawing.Point(735, 114)
        Me.chkTcsel.Name = "chkTcsel"
        Me.chkTcsel.Size = New System.Drawing.Size(132, 16)
        Me.chkTcsel.TabIndex = 303
        Me.chkTcsel.Text = "套餐发放时项目可选"
        Me.chkTcsel.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(317, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 12)
        Me.Label9.TabIndex = 296
        Me.Label9.Text = "授权发放人员"
        '
        'txtRemark
        '
        Me.txtRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRemark.Location = New System.Drawing.Point(90, 140)
        Me.txtRemark.MaxLength = 40
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(789, 39)
        Me.txtRemark.TabIndex = 10
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(9, 140)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 12)
        Me.Label23.TabIndex = 292
        Me.Label23.Text = "备注说明"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(749, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(125, 12)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "注: (*) 表示必须输入"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(9, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 12)
        Me.Label19.TabIndex = 295
        Me.Label19.Text = "发放范围(*)"
        '
        'txtsyyw
        '
        Me.txtsyyw.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtsyyw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtsyyw.Location = New System.Drawing.Point(90, 88)
        Me.txtsyyw.MaxLength = 11
        Me.txtsyyw.Name = "txtsyyw"
        Me.txtsyyw.ReadOnly = True
        Me.txtsyyw.Size = New System.Drawing.Size(747, 21)
        Me.txtsyyw.TabIndex = 294
        '
        'dtpE
        '
        Me.dtpE.CustomFormat = "yyyy-MM-dd"
        Me.dtpE.Enabled = False
        Me.dtpE.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpE.Location = New System.Drawing.Point(208, 40)
        Me.dtpE.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpE.Name = "dtpE"
        Me.dtpE.Size = New System.Drawing.Size(98, 21)
        Me.dtpE.TabIndex = 5
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(192, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(11, 12)
        Me.Label22.TabIndex = 290
        Me.Label22.Text = "-"
        '
        'txtcxdl
        '
        Me.txtcxdl.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtcxdl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtcxdl.Location = New System.Drawing.Point(90, 112)
        Me.txtcxdl.MaxLength = 11
        Me.txtcxdl.Name = "txtcxdl"
        Me.txtcxdl.ReadOnly = True
        Me.txtcxdl.Size = New System.Drawing.Size(578, 21)
        Me.txtcxdl.TabIndex = 244
        '
        'dtpB
        '
        Me.dtpB.CustomFormat = "yyyy-MM-dd"
        Me.dtpB.Enabled = False
        Me.dtpB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpB.Location = New System.Drawing.Point(90, 40)
        Me.dtpB.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpB.Name = "dtpB"
        Me.dtpB.Size = New System.Drawing.Size(99, 21)
        Me.dtpB.TabIndex = 4
        '
        'btnSyyw
        '
        Me.btnSyyw.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSyyw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSyyw.Location = New System.Drawing.Point(840, 88)
        Me.btnSyyw.Name = "btnSyyw"
        Me.btnSyyw.Size = New System.Drawing.Size(37, 21)
        Me.btnSyyw.TabIndex = 9
        Me.btnSyyw.Text = "选择"
        Me.btnSyyw.UseVisualStyleBackColor = True
        '
        'btnHyjb
        '
        Me.btnHyjb.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnHyjb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHyjb.Location = New System.Drawing.Point(840, 64)
        Me.btnHyjb.Name = "btnHyjb"
        Me.btnHyjb.Size = New System.Drawing.Size(37, 21)
        Me.btnHyjb.TabIndex = 7
        Me.btnHyjb.Text = "选择"
        Me.btnHyjb.UseVisualStyleBackColor = True
        '
        'btnyyry
        '
        Me.btnyyry.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnyyry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnyyry.Location = New System.Drawing.Point(840, 40)
        Me.btnyyry.Name = "btnyyry"
        Me.btnyyry.Size = New System.Drawing.Size(37, 21)
        Me.btnyyry.TabIndex = 6
        Me.btnyyry.Text = "选择"
        Me.btnyyry.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(9, 92)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 12)
        Me.Label15.TabIndex = 245
        Me.Label15.Text = "适用套餐业务"
        '
        'txthyjb
        '
        Me.txthyjb.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txthyjb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txthyjb.Location = New System.Drawing.Point(90, 64)
        Me.txthyjb.MaxLength = 11
        Me.txthyjb.Name = "txthyjb"
        Me.txthyjb.ReadOnly = True
        Me.txthyjb.Size = New System.Drawing.Size(747, 21)
        Me.txthyjb.TabIndex = 240
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(9, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 12)
        Me.Label12.TabIndex = 239
        Me.Label12.Text = "适用会员级别"
        '
        'txtsyry
        '
        Me.txtsyry.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtsyry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtsyry.Location = New System.Drawing.Point(400, 40)
        Me.txtsyry.MaxLength = 11
        Me.txtsyry.Name = "txtsyry"
        Me.txtsyry.ReadOnly = True
        Me.txtsyry.Size = New System.Drawing.Size(437, 21)
        Me.txtsyry.TabIndex = 238
        '
        'dtpzdrq
        '
        Me.dtpzdrq.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpzdrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpzdrq.Location = New System.Drawing.Point(561, 16)
        Me.dtpzdrq.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpzdrq.Name = "dtpzdrq"
        Me.dtpzdrq.Size = New System.Drawing.Size(163, 21)
        Me.dtpzdrq.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(503, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 228
        Me.Label5.Text = "制定日期"
        '
        'cmbzdr
        '
        Me.cmbzdr.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbzdr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbzdr.FormattingEnabled = True
        Me.cmbzdr.Location = New System.Drawing.Point(400, 16)
        Me.cmbzdr.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbzdr.Name = "cmbzdr"
        Me.cmbzdr.Size = New System.Drawing.Size(94, 20)
        Me.cmbzdr.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(322, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 226
        Me.Label3.Text = "制定人(*)"
        '
        'txttcmc
        '
        Me.txttcmc.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txttcmc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txttcmc.Location = New System.Drawing.Point(90, 16)
        Me.txttcmc.MaxLength = 40
        Me.txttcmc.Name = "txttcmc"
        Me.txttcmc.Size = New System.Drawing.Size(218, 21)
        Me.txttcmc.TabIndex = 0
        '
        'btncxdl
        '
        Me.btncxdl.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btncxdl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btncxdl.Location = New System.Drawing.Point(672, 112)
        Me.btncxdl.Name = "btncxdl"
        Me.btncxdl.Size = New System.Drawing.Size(37, 21)
        Me.btncxdl.TabIndex = 8
        Me.btncxdl.Text = "选择"
        Me.btncxdl.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 224
        Me.Label2.Text = "套餐名称(*)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(9, 116)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.TabIndex = 243
        Me.Label14.Text = "适用车型大类"
        '
        'btnXllxTC
        '
        Me.btnXllxTC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXllxTC.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnXllxTC.Location = New System.Drawing.Point(834, 108)
        Me.btnXllxTC.Name = "btnXllxTC"
        Me.btnXllxTC.Size = New System.Drawing.Size(37, 21)
        Me.btnXllxTC.TabIndex = 298
        Me.btnXllxTC.Text = "..."
        Me.btnXllxTC.UseVisualStyleBackColor = True
        Me.btnXllxTC.Visible = False
        '
        'txtXllxTC
        '
        Me.txtXllxTC.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtXllxTC.Location = New System.Drawing.Point(82, 108)
        Me.txtXllxTC.MaxLength = 11
        Me.txtXllxTC.Name = "txtXllxTC"
        Me.txtXllxTC.ReadOnly = True
        Me.txtXllxTC.Size = New System.Drawing.Size(749, 21)
        Me.txtXllxTC.TabIndex = 299
        Me.txtXllxTC.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label39.Location = New System.Drawing.Point(11, 111)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(77, 12)
        Me.Label39.TabIndex = 297
        Me.Label39.Text = "适用维修类型"
        Me.Label39.Visible = False
        '
        'ckbtcyxqxz
        '
        Me.ckbtcyxqxz.AutoSize = True
        Me.ckbtcyxqxz.Location = New System.Drawing.Point(178, 101)
        Me.ckbtcyxqxz.Margin = New System.Windows.Forms.Padding(2)
        Me.ckbtcyxqxz.Name = "ckbtcyxqxz"
        Me.ckbtcyxqxz.Size = New System.Drawing.Size(96, 16)
        Me.ckbtcyxqxz.TabIndex = 4
        Me.ckbtcyxqxz.Text = "发放时间范围"
        Me.ckbtcyxqxz.UseVisualStyleBackColor = True
        Me.ckbtcyxqxz.Visible = False
        '
        'Txttcbh
        '
        Me.Txttcbh.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Txttcbh.Location = New System.Drawing.Point(298, 102)
        Me.Txttcbh.MaxLength = 11
        Me.Txttcbh.Name = "Txttcbh"
        Me.Txttcbh.ReadOnly = True
        Me.Txttcbh.Size = New System.Drawing.Size(172, 21)
        Me.Txttcbh.TabIndex = 0
        Me.Txttcbh.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(220, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 12)
        Me.Label4.TabIndex = 223
        Me.Label4.Text = "套餐编号(*)"
        Me.Label4.Visible = False
        '
        'btnHdbh
        '
        Me.btnHdbh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHdbh.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnHdbh.Location = New System.Drawing.Point(842, 155)
        Me.btnHdbh.Name = "btnHdbh"
        Me.btnHdbh.Size = New System.Drawing.Size(37, 20)
        Me.btnHdbh.TabIndex = 28
        Me.btnHdbh.Text = "..."
        Me.btnHdbh.UseVisualStyleBackColor = True
        Me.btnHdbh.Visible = False
        '
        'txthdbh
        '
        Me.txthdbh.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txthdbh.Location = New System.Drawing.Point(82, 155)
        Me.txthdbh.MaxLength = 11
        Me.txthdbh.Name = "txthdbh"
        Me.txthdbh.ReadOnly = True
        Me.txthdbh.Size = New System.Drawing.Size(759, 21)
        Me.txthdbh.TabIndex = 242
        Me.txthdbh.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 12)
        Me.Label13.TabIndex = 241
        Me.Label13.Text = "适用活动编号"
        Me.Label13.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DGViewQuery)
        Me.GroupBox2.Controls.Add(Me.ckbtcyxqxz)
        Me.GroupBox2.Controls.Add(Me.btnXllxTC)
        Me.GroupBox2.Controls.Add(Me.Txttcbh)
        Me.GroupBox2.Controls.Add(Me.txtXllxTC)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.ckbxmyxqxz)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtjexx)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.txtJesx)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.txtxmlb)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.txtzdxfje)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.btnHdbh)
        Me.GroupBox2.Controls.Add(Me.txtxmremark)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txthdbh)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.btnxmhyjb)
        Me.GroupBox2.Controls.Add(Me.btnxllx)
        Me.GroupBox2.Controls.Add(Me.txtxmhyjb)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtxllx)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.btnxmsyyw)
        Me.GroupBox2.Controls.Add(Me.txtxmsyyw)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.dtpjzrq)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cmbxzfs)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.btnNew)
        Me.GroupBox2.Controls.Add(Me.BtnCancel)
        Me.GroupBox2.Controls.Add(Me.txtzhje)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label86)
        Me.GroupBox2.Controls.Add(Me.txtyhje)
        Me.GroupBox2.Controls.Add(Me.txtyhbl)
        Me.GroupBox2.Controls.Add(Me.txtsl)
        Me.GroupBox2.Controls.Add(Me.txtdj)
        Me.GroupBox2.Controls.Add(Me.txtxmmc)
        Me.GroupBox2.Controls.Add(Me.txtxmbh)
        Me.GroupBox2.Controls.Add(Me.Label45)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.TxtTyyy)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TxtZdjj)
        Me.GroupBox2.Controls.Add(Me.chkCylj)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 221)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Size = New System.Drawing.Size(890, 220)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "本套餐项目(*)"
        '
        'DGViewQuery
        '
        Me.DGViewQuery.AllowUserToAddRows = False
        Me.DGViewQuery.AllowUserToDeleteRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGViewQuery.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DGViewQuery.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGViewQuery.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colno, Me.colitemno, Me.colitemtype, Me.colitemname, Me.colyhsm, Me.colprice, Me.colqty, Me.colbmoney, Me.coldiscrate, Me.coldiscmoney, Me.colamoney, Me.colcalctype, Me.colcalcmoney, Me.colcalcrate, Me.colremark, Me.colvalidlimit, Me.collimittype, Me.colvaliddays, Me.colYxq, Me.collimitdate, Me.colopername, Me.colxllx, Me.colclsno, Me.colminmoney, Me.colmaxmoney, Me.coljesx, Me.coljexx, Me.colCyjflj})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGViewQuery.DefaultCellStyle = DataGridViewCellStyle8
        Me.DGViewQuery.Location = New System.Drawing.Point(7, 19)
        Me.DGViewQuery.MultiSelect = False
        Me.DGViewQuery.Name = "DGViewQuery"
        Me.DGViewQuery.ReadOnly = True
        Me.DGViewQuery.RowHeadersWidth = 10
        Me.DGViewQuery.RowTemplate.Height = 23
        Me.DGViewQuery.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGViewQuery.Size = New System.Drawing.Size(877, 161)
        Me.DGViewQuery.TabIndex = 33
        '
        'colno
        '
        Me.colno.HeaderText = "序号"
        Me.colno.Name = "colno"
        Me.colno.ReadOnly = True
        Me.colno.Visible = False
        Me.colno.Width = 60
        '
        'colitemno
        '
        Me.colitemno.HeaderText = "项目编号"
        Me.colitemno.Name = "colitemno"
        Me.colitemno.ReadOnly = True
        '
        'colitemtype
        '
        Me.colitemtype.HeaderText = "项目类别"
        Me.colitemtype.Name = "colitemtype"
        Me.colitemtype.ReadOnly = True
        '
        'colitemname
        '
        Me.colitemname.HeaderText = "项目名称"
        Me.colitemname.Name = "colitemname"
        Me.colitemname.ReadOnly = True
        '
        'colyhsm
        '
        Me.colyhsm.HeaderText = "项目数量计算方式"
        Me.colyhsm.Name = "colyhsm"
        Me.colyhsm.ReadOnly = True
        Me.colyhsm.Width = 300
        '
        'colprice
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colprice.DefaultCellStyle = DataGridViewCellStyle1
        Me.colprice.HeaderText = "单价"
        Me.colprice.Name = "colprice"
        Me.colprice.ReadOnly = True
        Me.colprice.Visible = False
        Me.colprice.Width = 80
        '
        'colqty
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colqty.DefaultCellStyle = DataGridViewCellStyle2
        Me.colqty.HeaderText = "数量"
        Me.colqty.Name = "colqty"
        Me.colqty.ReadOnly = True
        Me.colqty.Visible = False
        Me.colqty.Width = 80
        '
        'colbmoney
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colbmoney.DefaultCellStyle = DataGridViewCellStyle3
        Me.colbmoney.HeaderText = "折前金额"
        Me.colbmoney.Name = "colbmoney"
        Me.colbmoney.ReadOnly = True
        Me.colbmoney.Visible = False
        '
        'coldiscrate
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.coldiscrate.DefaultCellStyle = DataGridViewCellStyle4
        Me.coldiscrate.HeaderText = "优惠比率"
        Me.coldiscrate.Name = "coldiscrate"
        Me.coldiscrate.ReadOnly = True
        Me.coldiscrate.Visible = False
        '
        'coldiscmoney
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.coldiscmoney.DefaultCellStyle = DataGridViewCellStyle5
        Me.coldiscmoney.HeaderText = "优惠金额"
        Me.coldiscmoney.Name = "coldiscmoney"
        Me.coldiscmoney.ReadOnly = True
        Me.coldiscmoney.Visible = False
        '
        'colamoney
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colamoney.DefaultCellStyle = DataGridViewCellStyle6
        Me.colamoney.HeaderText = "折后金额"
        Me.colamoney.Name = "colamoney"
        Me.colamoney.ReadOnly = True
        Me.colamoney.Visible = False
        '
        'colcalctype
        '
        Me.colcalctype.HeaderText = "优惠条件"
        Me.colcalctype.Name = "colcalctype"
        Me.colcalctype.ReadOnly = True
        Me.colcalctype.Visible = False
        '
        'colcalcmoney
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colcalcmoney.DefaultCellStyle = DataGridViewCellStyle9
        Me.colcalcmoney.HeaderText = "参与金额"
        Me.colcalcmoney.Name = "colcalcmoney"
        Me.colcalcmoney.ReadOnly = True
        Me.colcalcmoney.Visible = False
        '
        'colcalcrate
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colcalcrate.DefaultCellStyle = DataGridViewCellStyle10
        Me.colcalcrate.HeaderText = "储值数量(比率)"
        Me.colcalcrate.Name = "colcalcrate"
        Me.colcalcrate.ReadOnly = True
        Me.colcalcrate.Visible = False
        Me.colcalcrate.Width = 180
        '
        'colremark
        '
        Me.colremark.HeaderText = "备注说明"
        Me.colremark.Name = "colremark"
        Me.colremark.ReadOnly = True
        Me.colremark.Visible = False
        '
        'colvalidlimit
        '
        Me.colvalidlimit.HeaderText = "有效期限制"
        Me.colvalidlimit.Name = "colvalidlimit"
        Me.colvalidlimit.ReadOnly = True
        Me.colvalidlimit.Visible = False
        Me.colvalidlimit.Width = 120
        '
        'collimittype
        '
        Me.collimittype.HeaderText = "限制方式"
        Me.collimittype.Name = "collimittype"
        Me.collimittype.ReadOnly = True
        Me.collimittype.Visible = False
        '
        'colvaliddays
        '
        Dgvs_colvaliddays.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colvaliddays.DefaultCellStyle = Dgvs_colvaliddays
        Me.colvaliddays.HeaderText = "有效天数"
        Me.colvaliddays.Name = "colvaliddays"
        Me.colvaliddays.ReadOnly = True
        Me.colvaliddays.Visible = False
        '
        'colYxq
        '
        Me.colYxq.HeaderText = "有效期"
        Me.colYxq.Name = "colYxq"
        Me.colYxq.ReadOnly = True
        Me.colYxq.Width = 150
        '
        'collimitdate
        '
        Me.collimitdate.HeaderText = "有效期"
        Me.collimitdate.Name = "collimitdate"
        Me.collimitdate.ReadOnly = True
        Me.collimitdate.Visible = False
        '
        'colopername
        '
        Me.colopername.HeaderText = "消费业务"
        Me.colopername.Name = "colopername"
        Me.colopername.ReadOnly = True
        Me.colopername.Visible = False
        '
        'colxllx
        '
        Me.colxllx.HeaderText = "适用修理修理"
        Me.colxllx.Name = "colxllx"
        Me.colxllx.ReadOnly = True
        Me.colxllx.Visible = False
        '
        'colclsno
        '
        Me.colclsno.HeaderText = "适用级别"
        Me.colclsno.Name = "colclsno"
        Me.colclsno.ReadOnly = True
        Me.colclsno.Visible = False
        '
        'colminmoney
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colminmoney.DefaultCellStyle = DataGridViewCellStyle11
        Me.colminmoney.HeaderText = "参与金额下限"
        Me.colminmoney.Name = "colminmoney"
        Me.colminmoney.ReadOnly = True
        Me.colminmoney.Visible = False
        '
        'colmaxmoney
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colmaxmoney.DefaultCellStyle = DataGridViewCellStyle12
        Me.colmaxmoney.HeaderText = "参与金额上限"
        Me.colmaxmoney.Name = "colmaxmoney"
        Me.colmaxmoney.ReadOnly = True
        Me.colmaxmoney.Visible = False
        '
        'coljesx
        '
        Me.coljesx.HeaderText = "金额上限"
        Me.coljesx.Name = "coljesx"
        Me.coljesx.ReadOnly = True
        Me.coljesx.Visible = False
        '
        'coljexx
        '
        Me.coljexx.HeaderText = "金额下限"
        Me.coljexx.Name = "coljexx"
        Me.coljexx.ReadOnly = True
        Me.coljexx.Visible = False
        '
        'colCyjflj
        '
        Me.colCyjflj.HeaderText = "参与积分累计"
        Me.colCyjflj.Name = "colCyjflj"
        Me.colCyjflj.ReadOnly = True
        '
        'ckbxmyxqxz
        '
        Me.ckbxmyxqxz.AutoSize = True
        Me.ckbxmyxqxz.Checked = True
        Me.ckbxmyxqxz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbxmyxqxz.Location = New System.Drawing.Point(145, 155)
        Me.ckbxmyxqxz.Margin = New System.Windows.Forms.Padding(2)
        Me.ckbxmyxqxz.Name = "ckbxmyxqxz"
        Me.ckbxmyxqxz.Size = New System.Drawing.Size(96, 16)
        Me.ckbxmyxqxz.TabIndex = 5
        Me.ckbxmyxqxz.Text = "发放时间范围"
        Me.ckbxmyxqxz.UseVisualStyleBackColor = True
        Me.ckbxmyxqxz.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(710, 195)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "天内有效"
        '
        'txtjexx
        '
        Me.txtjexx.Location = New System.Drawing.Point(469, 134)
        Me.txtjexx.Margin = New System.Windows.Forms.Padding(2)
        Me.txtjexx.Name = "txtjexx"
        Me.txtjexx.ReadOnly = True
        Me.txtjexx.Size = New System.Drawing.Size(63, 21)
        Me.txtjexx.TabIndex = 27
        Me.txtjexx.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(417, 138)
        Me.Label28.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 300
        Me.Label28.Text = "金额下限"
        Me.Label28.Visible = False
        '
        'txtJesx
        '
        Me.txtJesx.Location = New System.Drawing.Point(352, 134)
        Me.txtJesx.Margin = New System.Windows.Forms.Padding(2)
        Me.txtJesx.Name = "txtJesx"
        Me.txtJesx.ReadOnly = True
        Me.txtJesx.Size = New System.Drawing.Size(63, 21)
        Me.txtJesx.TabIndex = 26
        Me.txtJesx.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label27.Location = New System.Drawing.Point(288, 138)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 298
        Me.Label27.Text = "金额上限"
        Me.Label27.Visible = False
        '
        'txtxmlb
        '
        Me.txtxmlb.Location = New System.Drawing.Point(195, 191)
        Me.txtxmlb.Margin = New System.Windows.Forms.Padding(2)
        Me.txtxmlb.Name = "txtxmlb"
        Me.txtxmlb.ReadOnly = True
        Me.txtxmlb.Size = New System.Drawing.Size(69, 21)
        Me.txtxmlb.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(139, 195)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 297
        Me.Label26.Text = "项目类别"
        '
        'txtzdxfje
        '
        Me.txtzdxfje.Location = New System.Drawing.Point(107, 75)
        Me.txtzdxfje.Margin = New System.Windows.Forms.Padding(2)
        Me.txtzdxfje.Name = "txtzdxfje"
        Me.txtzdxfje.ReadOnly = True
        Me.txtzdxfje.Size = New System.Drawing.Size(68, 21)
        Me.txtzdxfje.TabIndex = 296
        Me.txtzdxfje.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(22, 75)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(77, 12)
        Me.Label25.TabIndex = 295
        Me.Label25.Text = "最低消费金额"
        Me.Label25.Visible = False
        '
        'txtxmremark
        '
        Me.txtxmremark.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.txtxmremark.Location = New System.Drawing.Point(115, 47)
        Me.txtxmremark.MaxLength = 40
        Me.txtxmremark.Name = "txtxmremark"
        Me.txtxmremark.ReadOnly = True
        Me.txtxmremark.Size = New System.Drawing.Size(554, 24)
        Me.txtxmremark.TabIndex = 294
        Me.txtxmremark.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.Label24.Location = New System.Drawing.Point(21, 47)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(97, 15)
        Me.Label24.TabIndex = 287
        Me.Label24.Text = "项目备注说明"
        Me.Label24.Visible = False
        '
        'btnxmhyjb
        '
        Me.btnxmhyjb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnxmhyjb.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnxmhyjb.Location = New System.Drawing.Point(842, 116)
        Me.btnxmhyjb.Name = "btnxmhyjb"
        Me.btnxmhyjb.Size = New System.Drawing.Size(37, 20)
        Me.btnxmhyjb.TabIndex = 29
        Me.btnxmhyjb.Text = "..."
        Me.btnxmhyjb.UseVisualStyleBackColor = True
        Me.btnxmhyjb.Visible = False
        '
        'btnxllx
        '
        Me.btnxllx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnxllx.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnxllx.Location = New System.Drawing.Point(811, 78)
        Me.btnxllx.Name = "btnxllx"
        Me.btnxllx.Size = New System.Drawing.Size(37, 21)
        Me.btnxllx.TabIndex = 20
        Me.btnxllx.Text = "..."
        Me.btnxllx.UseVisualStyleBackColor = True
        Me.btnxllx.Visible = False
        '
        'txtxmhyjb
        '
        Me.txtxmhyjb.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtxmhyjb.Location = New System.Drawing.Point(766, 117)
        Me.txtxmhyjb.MaxLength = 11
        Me.txtxmhyjb.Name = "txtxmhyjb"
        Me.txtxmhyjb.ReadOnly = True
        Me.txtxmhyjb.Size = New System.Drawing.Size(70, 21)
        Me.txtxmhyjb.TabIndex = 281
        Me.txtxmhyjb.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(667, 120)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 12)
        Me.Label18.TabIndex = 280
        Me.Label18.Text = "适用会员级别"
        Me.Label18.Visible = False
        '
        'txtxllx
        '
        Me.txtxllx.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtxllx.Location = New System.Drawing.Point(58, 77)
        Me.txtxllx.MaxLength = 11
        Me.txtxllx.Name = "txtxllx"
        Me.txtxllx.ReadOnly = True
        Me.txtxllx.Size = New System.Drawing.Size(749, 21)
        Me.txtxllx.TabIndex = 24
        Me.txtxllx.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(27, 141)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(149, 12)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "可用于消费抵扣的修理类型"
        Me.Label17.Visible = False
        '
        'btnxmsyyw
        '
        Me.btnxmsyyw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnxmsyyw.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnxmsyyw.Location = New System.Drawing.Point(799, 91)
        Me.btnxmsyyw.Name = "btnxmsyyw"
        Me.btnxmsyyw.Size = New System.Drawing.Size(37, 20)
        Me.btnxmsyyw.TabIndex = 31
        Me.btnxmsyyw.Text = "..."
        Me.btnxmsyyw.UseVisualStyleBackColor = True
        Me.btnxmsyyw.Visible = False
        '
        'txtxmsyyw
        '
        Me.txtxmsyyw.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtxmsyyw.Location = New System.Drawing.Point(94, 91)
        Me.txtxmsyyw.MaxLength = 11
        Me.txtxmsyyw.Name = "txtxmsyyw"
        Me.txtxmsyyw.ReadOnly = True
        Me.txtxmsyyw.Size = New System.Drawing.Size(703, 21)
        Me.txtxmsyyw.TabIndex = 275
        Me.txtxmsyyw.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(15, 95)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 12)
        Me.Label16.TabIndex = 274
        Me.Label16.Text = "可使用消费业务"
        Me.Label16.Visible = False
        '
        'dtpjzrq
        '
        Me.dtpjzrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpjzrq.Enabled = False
        Me.dtpjzrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpjzrq.Location = New System.Drawing.Point(590, 191)
        Me.dtpjzrq.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpjzrq.Name = "dtpjzrq"
        Me.dtpjzrq.Size = New System.Drawing.Size(86, 21)
        Me.dtpjzrq.TabIndex = 4
        Me.dtpjzrq.Value = New Date(2010, 11, 4, 0, 0, 0, 0)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(589, 195)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 267
        Me.Label8.Text = "有效日期"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(655, 191)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(50, 21)
        Me.NumericUpDown1.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(590, 195)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 265
        Me.Label7.Text = "发放套餐后"
        '
        'cmbxzfs
        '
        Me.cmbxzfs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxzfs.Enabled = False
        Me.cmbxzfs.FormattingEnabled = True
        Me.cmbxzfs.Items.AddRange(New Object() {"指定日期", "可变日期"})
        Me.cmbxzfs.Location = New System.Drawing.Point(490, 191)
        Me.cmbxzfs.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbxzfs.Name = "cmbxzfs"
        Me.cmbxzfs.Size = New System.Drawing.Size(90, 20)
        Me.cmbxzfs.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(447, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 263
        Me.Label6.Text = "有效期"
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Location = New System.Drawing.Point(189, 76)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(2)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(54, 21)
        Me.btnNew.TabIndex = 238
        Me.btnNew.Text = "新建(&N)"
        Me.btnNew.UseVisualStyleBackColor = True
        Me.btnNew.Visible = False
        '
        'BtnCancel
        '
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancel.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.BtnCancel.Location = New System.Drawing.Point(262, 75)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(58, 22)
        Me.BtnCancel.TabIndex = 240
        Me.BtnCancel.Text = "取消(&C)"
        Me.BtnCancel.UseVisualStyleBackColor = True
        Me.BtnCancel.Visible = False
        '
        'txtzhje
        '
        Me.txtzhje.Location = New System.Drawing.Point(599, 113)
        Me.txtzhje.Margin = New System.Windows.Forms.Padding(2)
        Me.txtzhje.Name = "txtzhje"
        Me.txtzhje.ReadOnly = True
        Me.txtzhje.Size = New System.Drawing.Size(60, 21)
        Me.txtzhje.TabIndex = 17
        Me.txtzhje.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(542, 116)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 261
        Me.Label1.Text = "折后金额"
        Me.Label1.Visible = False
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label86.Location = New System.Drawing.Point(300, 118)
        Me.Label86.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(11, 12)
        Me.Label86.TabIndex = 19
        Me.Label86.Text = "%"
        Me.Label86.Visible = False
        '
        'txtyhje
        '
        Me.txtyhje.Location = New System.Drawing.Point(477, 110)
        Me.txtyhje.Margin = New System.Windows.Forms.Padding(2)
        Me.txtyhje.Name = "txtyhje"
        Me.txtyhje.ReadOnly = True
        Me.txtyhje.Size = New System.Drawing.Size(61, 21)
        Me.txtyhje.TabIndex = 18
        Me.txtyhje.Visible = False
        '
        'txtyhbl
        '
        Me.txtyhbl.Location = New System.Drawing.Point(223, 114)
        Me.txtyhbl.Margin = New System.Windows.Forms.Padding(2)
        Me.txtyhbl.Name = "txtyhbl"
        Me.txtyhbl.ReadOnly = True
        Me.txtyhbl.Size = New System.Drawing.Size(72, 21)
        Me.txtyhbl.TabIndex = 20
        Me.txtyhbl.Visible = False
        '
        'txtsl
        '
        Me.txtsl.Location = New System.Drawing.Point(718, 47)
        Me.txtsl.Margin = New System.Windows.Forms.Padding(2)
        Me.txtsl.Name = "txtsl"
        Me.txtsl.ReadOnly = True
        Me.txtsl.Size = New System.Drawing.Size(44, 21)
        Me.txtsl.TabIndex = 17
        Me.txtsl.Visible = False
        '
        'txtdj
        '
        Me.txtdj.Location = New System.Drawing.Point(105, 114)
        Me.txtdj.Margin = New System.Windows.Forms.Padding(2)
        Me.txtdj.Name = "txtdj"
        Me.txtdj.ReadOnly = True
        Me.txtdj.Size = New System.Drawing.Size(58, 21)
        Me.txtdj.TabIndex = 25
        Me.txtdj.Visible = False
        '
        'txtxmmc
        '
        Me.txtxmmc.Location = New System.Drawing.Point(321, 191)
        Me.txtxmmc.Margin = New System.Windows.Forms.Padding(2)
        Me.txtxmmc.Name = "txtxmmc"
        Me.txtxmmc.ReadOnly = True
        Me.txtxmmc.Size = New System.Drawing.Size(119, 21)
        Me.txtxmmc.TabIndex = 2
        '
        'txtxmbh
        '
        Me.txtxmbh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtxmbh.Location = New System.Drawing.Point(58, 191)
        Me.txtxmbh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtxmbh.MaxLength = 20
        Me.txtxmbh.Name = "txtxmbh"
        Me.txtxmbh.ReadOnly = True
        Me.txtxmbh.Size = New System.Drawing.Size(77, 21)
        Me.txtxmbh.TabIndex = 0
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label45.Location = New System.Drawing.Point(420, 116)
        Me.Label45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 12)
        Me.Label45.TabIndex = 259
        Me.Label45.Text = "优惠金额"
        Me.Label45.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label46.Location = New System.Drawing.Point(167, 119)
        Me.Label46.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 12)
        Me.Label46.TabIndex = 258
        Me.Label46.Text = "优惠比率"
        Me.Label46.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label47.Location = New System.Drawing.Point(682, 53)
        Me.Label47.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(29, 12)
        Me.Label47.TabIndex = 257
        Me.Label47.Text = "数量"
        Me.Label47.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label48.Location = New System.Drawing.Point(26, 119)
        Me.Label48.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(77, 12)
        Me.Label48.TabIndex = 256
        Me.Label48.Text = "单        价"
        Me.Label48.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label49.Location = New System.Drawing.Point(268, 195)
        Me.Label49.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 255
        Me.Label49.Text = "项目名称"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label50.Location = New System.Drawing.Point(6, 195)
        Me.Label50.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 254
        Me.Label50.Text = "项目编号"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.CheckBox1.Location = New System.Drawing.Point(249, 115)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(56, 19)
        Me.CheckBox1.TabIndex = 250
        Me.CheckBox1.Text = "停用"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'TxtTyyy
        '
        Me.TxtTyyy.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.TxtTyyy.Location = New System.Drawing.Point(352, 114)
        Me.TxtTyyy.Multiline = True
        Me.TxtTyyy.Name = "TxtTyyy"
        Me.TxtTyyy.Size = New System.Drawing.Size(98, 17)
        Me.TxtTyyy.TabIndex = 251
        Me.TxtTyyy.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.Label11.Location = New System.Drawing.Point(296, 116)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 15)
        Me.Label11.TabIndex = 253
        Me.Label11.Text = "停用原因"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(243, 134)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 15)
        Me.Label10.TabIndex = 252
        Me.Label10.Text = "最低进价"
        Me.Label10.Visible = False
        '
        'TxtZdjj
        '
        Me.TxtZdjj.Font = New System.Drawing.Font("宋体", 11.0!)
        Me.TxtZdjj.Location = New System.Drawing.Point(298, 131)
        Me.TxtZdjj.Name = "TxtZdjj"
        Me.TxtZdjj.Size = New System.Drawing.Size(74, 24)
        Me.TxtZdjj.TabIndex = 247
        Me.TxtZdjj.Visible = False
        '
        'chkCylj
        '
        Me.chkCylj.AutoSize = True
        Me.chkCylj.ForeColor = System.Drawing.Color.Red
        Me.chkCylj.Location = New System.Drawing.Point(780, 193)
        Me.chkCylj.Name = "chkCylj"
        Me.chkCylj.Size = New System.Drawing.Size(96, 16)
        Me.chkCylj.TabIndex = 301
        Me.chkCylj.Text = "参与积分累计"
        Me.chkCylj.UseVisualStyleBackColor = True
        Me.chkCylj.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnZhDel)
        Me.GroupBox3.Controls.Add(Me.btnZhIn)
        Me.GroupBox3.Controls.Add(Me.txtmin)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.txtmax)
        Me.GroupBox3.Controls.Add(Me.txtCyjeNo)
        Me.GroupBox3.Controls.Add(Me.txtcyje)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.txtdcsl)
        Me.GroupBox3.Controls.Add(Me.txtDcslJe)
        Me.GroupBox3.Controls.Add(Me.rbtC)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.rbtFw)
        Me.GroupBox3.Controls.Add(Me.rbtJe)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.txtdcslFw)
        Me.GroupBox3.Controls.Add(Me.txtdcslbl)
        Me.GroupBox3.Controls.Add(Me.rbtBl)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.txtminBl)
        Me.GroupBox3.Controls.Add(Me.txtMaxBl)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 451)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(888, 127)
        Me.GroupBox3.TabIndex = 324
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "项目数量计算方式"
        '
        'btnZhDel
        '
        Me.btnZhDel.Enabled = False
        Me.btnZhDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZhDel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnZhDel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnZhDel.Location = New System.Drawing.Point(756, 72)
        Me.btnZhDel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnZhDel.Name = "btnZhDel"
        Me.btnZhDel.Size = New System.Drawing.Size(125, 44)
        Me.btnZhDel.TabIndex = 17
        Me.btnZhDel.Text = "删除(&O)"
        Me.btnZhDel.UseVisualStyleBackColor = True
        '
        'btnZhIn
        '
        Me.btnZhIn.Enabled = False
        Me.btnZhIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZhIn.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnZhIn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnZhIn.Location = New System.Drawing.Point(756, 22)
        Me.btnZhIn.Margin = New System.Windows.Forms.Padding(2)
        Me.btnZhIn.Name = "btnZhIn"
        Me.btnZhIn.Size = New System.Drawing.Size(124, 48)
        Me.btnZhIn.TabIndex = 16
        Me.btnZhIn.Text = "录入(&I)"
        Me.btnZhIn.UseVisualStyleBackColor = True
        '
        'txtmin
        '
        Me.txtmin.Location = New System.Drawing.Point(147, 42)
        Me.txtmin.Margin = New System.Windows.Forms.Padding(2)
        Me.txtmin.Name = "txtmin"
        Me.txtmin.ReadOnly = True
        Me.txtmin.Size = New System.Drawing.Size(74, 21)
        Me.txtmin.TabIndex = 4
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label38.Location = New System.Drawing.Point(477, 98)
        Me.Label38.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(53, 12)
        Me.Label38.TabIndex = 323
        Me.Label38.Text = "元不奖励"
        '
        'txtmax
        '
        Me.txtmax.Location = New System.Drawing.Point(266, 42)
        Me.txtmax.Margin = New System.Windows.Forms.Padding(2)
        Me.txtmax.Name = "txtmax"
        Me.txtmax.ReadOnly = True
        Me.txtmax.Size = New System.Drawing.Size(76, 21)
        Me.txtmax.TabIndex = 5
        '
        'txtCyjeNo
        '
        Me.txtCyjeNo.Location = New System.Drawing.Point(399, 94)
        Me.txtCyjeNo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCyjeNo.Name = "txtCyjeNo"
        Me.txtCyjeNo.ReadOnly = True
        Me.txtCyjeNo.Size = New System.Drawing.Size(74, 21)
        Me.txtCyjeNo.TabIndex = 15
        '
        'txtcyje
        '
        Me.txtcyje.Location = New System.Drawing.Point(147, 94)
        Me.txtcyje.Margin = New System.Windows.Forms.Padding(2)
        Me.txtcyje.Name = "txtcyje"
        Me.txtcyje.ReadOnly = True
        Me.txtcyje.Size = New System.Drawing.Size(74, 21)
        Me.txtcyje.TabIndex = 12
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label37.Location = New System.Drawing.Point(346, 98)
        Me.Label37.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(47, 12)
        Me.Label37.TabIndex = 14
        Me.Label37.Text = "个,不足"
        '
        'txtdcsl
        '
        Me.txtdcsl.Location = New System.Drawing.Point(147, 17)
        Me.txtdcsl.Margin = New System.Windows.Forms.Padding(2)
        Me.txtdcsl.Name = "txtdcsl"
        Me.txtdcsl.ReadOnly = True
        Me.txtdcsl.Size = New System.Drawing.Size(74, 21)
        Me.txtdcsl.TabIndex = 0
        '
        'txtDcslJe
        '
        Me.txtDcslJe.Location = New System.Drawing.Point(267, 94)
        Me.txtDcslJe.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDcslJe.Name = "txtDcslJe"
        Me.txtDcslJe.ReadOnly = True
        Me.txtDcslJe.Size = New System.Drawing.Size(74, 21)
        Me.txtDcslJe.TabIndex = 13
        '
        'rbtC
        '
        Me.rbtC.AutoSize = True
        Me.rbtC.Location = New System.Drawing.Point(12, 19)
        Me.rbtC.Name = "rbtC"
        Me.rbtC.Size = New System.Drawing.Size(101, 16)
        Me.rbtC.TabIndex = 1
        Me.rbtC.TabStop = True
        Me.rbtC.Text = "固定值   每次"
        Me.rbtC.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label29.Location = New System.Drawing.Point(233, 21)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(17, 12)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "个"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label36.Location = New System.Drawing.Point(222, 98)
        Me.Label36.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(41, 12)
        Me.Label36.TabIndex = 319
        Me.Label36.Text = "元奖励"
        '
        'rbtFw
        '
        Me.rbtFw.AutoSize = True
        Me.rbtFw.Location = New System.Drawing.Point(11, 44)
        Me.rbtFw.Name = "rbtFw"
        Me.rbtFw.Size = New System.Drawing.Size(119, 16)
        Me.rbtFw.TabIndex = 3
        Me.rbtFw.TabStop = True
        Me.rbtFw.Text = "业务实际消费金额"
        Me.rbtFw.UseVisualStyleBackColor = True
        '
        'rbtJe
        '
        Me.rbtJe.AutoSize = True
        Me.rbtJe.Location = New System.Drawing.Point(11, 96)
        Me.rbtJe.Name = "rbtJe"
        Me.rbtJe.Size = New System.Drawing.Size(131, 16)
        Me.rbtJe.TabIndex = 11
        Me.rbtJe.TabStop = True
        Me.rbtJe.Text = "业务实际每消费金额"
        Me.rbtJe.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(228, 46)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 306
        Me.Label30.Text = "元至"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label35.Location = New System.Drawing.Point(477, 73)
        Me.Label35.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(11, 12)
        Me.Label35.TabIndex = 317
        Me.Label35.Text = "%"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label31.Location = New System.Drawing.Point(349, 46)
        Me.Label31.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(41, 12)
        Me.Label31.TabIndex = 307
        Me.Label31.Text = "元奖励"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label34.Location = New System.Drawing.Point(476, 46)
        Me.Label34.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(17, 12)
        Me.Label34.TabIndex = 316
        Me.Label34.Text = "个"
        '
        'txtdcslFw
        '
        Me.txtdcslFw.Location = New System.Drawing.Point(399, 42)
        Me.txtdcslFw.Margin = New System.Windows.Forms.Padding(2)
        Me.txtdcslFw.Name = "txtdcslFw"
        Me.txtdcslFw.ReadOnly = True
        Me.txtdcslFw.Size = New System.Drawing.Size(74, 21)
        Me.txtdcslFw.TabIndex = 6
        '
        'txtdcslbl
        '
        Me.txtdcslbl.Location = New System.Drawing.Point(399, 69)
        Me.txtdcslbl.Margin = New System.Windows.Forms.Padding(2)
        Me.txtdcslbl.Name = "txtdcslbl"
        Me.txtdcslbl.ReadOnly = True
        Me.txtdcslbl.Size = New System.Drawing.Size(74, 21)
        Me.txtdcslbl.TabIndex = 10
        '
        'rbtBl
        '
        Me.rbtBl.AutoSize = True
        Me.rbtBl.Location = New System.Drawing.Point(11, 71)
        Me.rbtBl.Name = "rbtBl"
        Me.rbtBl.Size = New System.Drawing.Size(119, 16)
        Me.rbtBl.TabIndex = 7
        Me.rbtBl.TabStop = True
        Me.rbtBl.Text = "业务实际消费金额"
        Me.rbtBl.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label33.Location = New System.Drawing.Point(349, 73)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 12)
        Me.Label33.TabIndex = 314
        Me.Label33.Text = "元奖励"
        '
        'txtminBl
        '
        Me.txtminBl.Location = New System.Drawing.Point(147, 69)
        Me.txtminBl.Margin = New System.Windows.Forms.Padding(2)
        Me.txtminBl.Name = "txtminBl"
        Me.txtminBl.ReadOnly = True
        Me.txtminBl.Size = New System.Drawing.Size(74, 21)
        Me.txtminBl.TabIndex = 8
        '
        'txtMaxBl
        '
        Me.txtMaxBl.Location = New System.Drawing.Point(266, 69)
        Me.txtMaxBl.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMaxBl.Name = "txtMaxBl"
        Me.txtMaxBl.ReadOnly = True
        Me.txtMaxBl.Size = New System.Drawing.Size(76, 21)
        Me.txtMaxBl.TabIndex = 9
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label32.Location = New System.Drawing.Point(227, 73)
        Me.Label32.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 12)
        Me.Label32.TabIndex = 312
        Me.Label32.Text = "元至"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnOk, Me.ToolStripSeparator3, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(898, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnOk
        '
        Me.BtnOk.Image = CType(resources.GetObject("BtnOk.Image"), System.Drawing.Image)
        Me.BtnOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(49, 22)
        Me.BtnOk.Text = "确定"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'frmIcPackageEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(898, 582)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIcPackageEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "套餐信息编辑"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DGViewQuery, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
