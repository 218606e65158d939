Partial Class FrmIcDepositRegister_CZ
    Inherits MC.FormBasePage

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcDepositRegister_CZ))
        Me.BtnRead = New System.Windows.Forms.Button
        Me.TxtConsumeMoney = New System.Windows.Forms.TextBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.btnPackageMx = New System.Windows.Forms.Button
        Me.cmbPackage = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtRemark = New System.Windows.Forms.TextBox
        Me.btnMx = New System.Windows.Forms.Button
        Me.TxtFfdj = New System.Windows.Forms.TextBox
        Me.TxtClass = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.TxtDph = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtPzh = New System.Windows.Forms.TextBox
        Me.TxtCllx = New System.Windows.Forms.TextBox
        Me.LblRecordCount = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.TxtIckh = New System.Windows.Forms.TextBox
        Me.TxtKhmc = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.CmbYwType = New System.Windows.Forms.ComboBox
        Me.TxtLxr = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtDjh = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Txtmobile = New System.Windows.Forms.TextBox
        Me.TxtLxdh = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnLookPackage = New System.Windows.Forms.Button
        Me.CmbXllx = New System.Windows.Forms.ComboBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.TxtZje = New System.Windows.Forms.TextBox
        Me.TxtCount = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtGsf = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Txtxsclf = New System.Windows.Forms.TextBox
        Me.TxtClf = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.TxtZqje = New System.Windows.Forms.TextBox
        Me.Txtyhje = New System.Windows.Forms.TextBox
        Me.TxtZhzje = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.TxtAddJe = New System.Windows.Forms.TextBox
        Me.TxtAddGsq = New System.Windows.Forms.TextBox
        Me.TxtAddDjq = New System.Windows.Forms.TextBox
        Me.TxtAddJf = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.TxtDjq2 = New System.Windows.Forms.TextBox
        Me.TxtJe2 = New System.Windows.Forms.TextBox
        Me.TxtGsq2 = New System.Windows.Forms.TextBox
        Me.TxtJf2 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.TxtJe = New System.Windows.Forms.TextBox
        Me.TxtGsq = New System.Windows.Forms.TextBox
        Me.TxtDjq = New System.Windows.Forms.TextBox
        Me.TxtJf = New System.Windows.Forms.TextBox
        Me.LblDjq = New System.Windows.Forms.Label
        Me.LblJe = New System.Windows.Forms.Label
        Me.Lblgsq = New System.Windows.Forms.Label
        Me.Lblknjf = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnWrite = New System.Windows.Forms.ToolStripButton
        Me.BtnOK = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnCommit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnKnls = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtZsje = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.DgvTcxs = New System.Windows.Forms.DataGridView
        Me.colDjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmsl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCzsj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnRead
        '
        Me.BtnRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.BtnRead.Location = New System.Drawing.Point(169, 13)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(53, 21)
        Me.BtnRead.TabIndex = 1
        Me.BtnRead.Text = "读卡"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'TxtConsumeMoney
        '
        Me.TxtConsumeMoney.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtConsumeMoney.Location = New System.Drawing.Point(77, 13)
        Me.TxtConsumeMoney.Name = "TxtConsumeMoney"
        Me.TxtConsumeMoney.ReadOnly = True
        Me.TxtConsumeMoney.Size = New System.Drawing.Size(145, 21)
        Me.TxtConsumeMoney.TabIndex = 14
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Enabled = False
        Me.NumericUpDown1.Location = New System.Drawing.Point(1101, 295)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(59, 21)
        Me.NumericUpDown1.TabIndex = 3
        '
        'btnPackageMx
        '
        Me.btnPackageMx.Enabled = False
        Me.btnPackageMx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPackageMx.Location = New System.Drawing.Point(1601, 280)
        Me.btnPackageMx.Name = "btnPackageMx"
        Me.btnPackageMx.Size = New System.Drawing.Size(40, 21)
        Me.btnPackageMx.TabIndex = 17
        Me.btnPackageMx.Text = "明细"
        Me.btnPackageMx.UseVisualStyleBackColor = True
        Me.btnPackageMx.Visible = False
        '
        'cmbPackage
        '
        Me.cmbPackage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPackage.Enabled = False
        Me.cmbPackage.FormattingEnabled = True
        Me.cmbPackage.Location = New System.Drawing.Point(1450, 280)
        Me.cmbPackage.Name = "cmbPackage"
        Me.cmbPackage.Size = New System.Drawing.Size(149, 20)
        Me.cmbPackage.TabIndex = 4
        Me.cmbPackage.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "备注说明"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(1381, 284)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 12)
        Me.Label11.TabIndex = 247
        Me.Label11.Text = "发放套餐(*)"
        Me.Label11.Visible = False
        '
        'TxtRemark
        '
        Me.TxtRemark.Location = New System.Drawing.Point(77, 40)
        Me.TxtRemark.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TxtRemark.Name = "TxtRemark"
        Me.TxtRemark.ReadOnly = True
        Me.TxtRemark.Size = New System.Drawing.Size(808, 21)
        Me.TxtRemark.TabIndex = 5
        '
        'btnMx
        '
        Me.btnMx.Enabled = False
        Me.btnMx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMx.Location = New System.Drawing.Point(1118, 248)
        Me.btnMx.Name = "btnMx"
        Me.btnMx.Size = New System.Drawing.Size(42, 22)
        Me.btnMx.TabIndex = 2
        Me.btnMx.Text = "明细"
        Me.btnMx.UseVisualStyleBackColor = True
        Me.btnMx.Visible = False
        '
        'TxtFfdj
        '
        Me.TxtFfdj.Location = New System.Drawing.Point(962, 267)
        Me.TxtFfdj.Name = "TxtFfdj"
        Me.TxtFfdj.Size = New System.Drawing.Size(173, 21)
        Me.TxtFfdj.TabIndex = 10
        Me.TxtFfdj.Visible = False
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(299, 13)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(163, 21)
        Me.TxtClass.TabIndex = 2
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(241, 17)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 240
        Me.Label44.Text = "会员级别"
        '
        'TxtDph
        '
        Me.TxtDph.Location = New System.Drawing.Point(299, 15)
        Me.TxtDph.Name = "TxtDph"
        Me.TxtDph.ReadOnly = True
        Me.TxtDph.Size = New System.Drawing.Size(162, 21)
        Me.TxtDph.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 142
        Me.Label17.Text = "牌 照 号"
        '
        'TxtPzh
        '
        Me.TxtPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPzh.Location = New System.Drawing.Point(77, 15)
        Me.TxtPzh.Name = "TxtPzh"
        Me.TxtPzh.ReadOnly = True
        Me.TxtPzh.Size = New System.Drawing.Size(146, 21)
        Me.TxtPzh.TabIndex = 3
        '
        'TxtCllx
        '
        Me.TxtCllx.Location = New System.Drawing.Point(534, 15)
        Me.TxtCllx.Name = "TxtCllx"
        Me.TxtCllx.ReadOnly = True
        Me.TxtCllx.Size = New System.Drawing.Size(91, 21)
        Me.TxtCllx.TabIndex = 4
        '
        'LblRecordCount
        '
        Me.LblRecordCount.AutoSize = True
        Me.LblRecordCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.LblRecordCount.Location = New System.Drawing.Point(1500, 273)
        Me.LblRecordCount.Name = "LblRecordCount"
        Me.LblRecordCount.Size = New System.Drawing.Size(53, 12)
        Me.LblRecordCount.TabIndex = 20
        Me.LblRecordCount.Text = "记录数："
        Me.LblRecordCount.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(241, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 140
        Me.Label18.Text = "底 盘 号"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(475, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 126
        Me.Label33.Text = "车    型"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(7, 17)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(71, 12)
        Me.Label45.TabIndex = 186
        Me.Label45.Text = "会员卡号(*)"
        '
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(77, 13)
        Me.TxtIckh.MaxLength = 11
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.Size = New System.Drawing.Size(92, 21)
        Me.TxtIckh.TabIndex = 0
        '
        'TxtKhmc
        '
        Me.TxtKhmc.Location = New System.Drawing.Point(77, 42)
        Me.TxtKhmc.MaxLength = 40
        Me.TxtKhmc.Name = "TxtKhmc"
        Me.TxtKhmc.ReadOnly = True
        Me.TxtKhmc.Size = New System.Drawing.Size(386, 21)
        Me.TxtKhmc.TabIndex = 6
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 228
        Me.Label14.Text = "客户名称"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(917, 297)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 12)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "套餐发放环节(*)"
        Me.Label1.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(635, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 229
        Me.Label13.Text = "联 系 人"
        '
        'CmbYwType
        '
        Me.CmbYwType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbYwType.Enabled = False
        Me.CmbYwType.FormattingEnabled = True
        Me.CmbYwType.Location = New System.Drawing.Point(1012, 294)
        Me.CmbYwType.Name = "CmbYwType"
        Me.CmbYwType.Size = New System.Drawing.Size(123, 20)
        Me.CmbYwType.TabIndex = 0
        Me.CmbYwType.Visible = False
        '
        'TxtLxr
        '
        Me.TxtLxr.Location = New System.Drawing.Point(699, 14)
        Me.TxtLxr.MaxLength = 10
        Me.TxtLxr.Name = "TxtLxr"
        Me.TxtLxr.ReadOnly = True
        Me.TxtLxr.Size = New System.Drawing.Size(187, 21)
        Me.TxtLxr.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(931, 252)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "套餐发放依据"
        Me.Label3.Visible = False
        '
        'TxtDjh
        '
        Me.TxtDjh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDjh.Location = New System.Drawing.Point(1014, 248)
        Me.TxtDjh.MaxLength = 30
        Me.TxtDjh.Name = "TxtDjh"
        Me.TxtDjh.ReadOnly = True
        Me.TxtDjh.Size = New System.Drawing.Size(102, 21)
        Me.TxtDjh.TabIndex = 1
        Me.TxtDjh.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(475, 46)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 238
        Me.Label19.Text = "手机号码"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(635, 46)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 231
        Me.Label16.Text = "联系电话"
        '
        'Txtmobile
        '
        Me.Txtmobile.Location = New System.Drawing.Point(534, 43)
        Me.Txtmobile.MaxLength = 12
        Me.Txtmobile.Name = "Txtmobile"
        Me.Txtmobile.ReadOnly = True
        Me.Txtmobile.Size = New System.Drawing.Size(91, 21)
        Me.Txtmobile.TabIndex = 8
        '
        'TxtLxdh
        '
        Me.TxtLxdh.Location = New System.Drawing.Point(699, 41)
        Me.TxtLxdh.MaxLength = 30
        Me.TxtLxdh.Name = "TxtLxdh"
        Me.TxtLxdh.ReadOnly = True
        Me.TxtLxdh.Size = New System.Drawing.Size(187, 21)
        Me.TxtLxdh.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 12)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "储值金额(*)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1146, 297)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "推荐次数"
        '
        'BtnLookPackage
        '
        Me.BtnLookPackage.Enabled = False
        Me.BtnLookPackage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLookPackage.Location = New System.Drawing.Point(1137, 292)
        Me.BtnLookPackage.Name = "BtnLookPackage"
        Me.BtnLookPackage.Size = New System.Drawing.Size(63, 21)
        Me.BtnLookPackage.TabIndex = 14
        Me.BtnLookPackage.Text = "发选择餐(&L)"
        Me.BtnLookPackage.UseVisualStyleBackColor = True
        Me.BtnLookPackage.Visible = False
        '
        'CmbXllx
        '
        Me.CmbXllx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbXllx.Enabled = False
        Me.CmbXllx.FormattingEnabled = True
        Me.CmbXllx.Location = New System.Drawing.Point(1316, 265)
        Me.CmbXllx.Name = "CmbXllx"
        Me.CmbXllx.Size = New System.Drawing.Size(157, 20)
        Me.CmbXllx.TabIndex = 16
        Me.CmbXllx.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(1257, 267)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 12)
        Me.Label46.TabIndex = 242
        Me.Label46.Text = "维修类型"
        Me.Label46.Visible = False
        '
        'TxtZje
        '
        Me.TxtZje.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TxtZje.Location = New System.Drawing.Point(1137, 229)
        Me.TxtZje.Name = "TxtZje"
        Me.TxtZje.ReadOnly = True
        Me.TxtZje.Size = New System.Drawing.Size(119, 21)
        Me.TxtZje.TabIndex = 18
        Me.TxtZje.Visible = False
        '
        'TxtCount
        '
        Me.TxtCount.Location = New System.Drawing.Point(1119, 265)
        Me.TxtCount.Name = "TxtCount"
        Me.TxtCount.ReadOnly = True
        Me.TxtCount.Size = New System.Drawing.Size(81, 21)
        Me.TxtCount.TabIndex = 2
        Me.TxtCount.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(1070, 233)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 166
        Me.Label8.Text = "维修总金额"
        Me.Label8.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(1260, 233)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 165
        Me.Label5.Text = "工 时 费"
        Me.Label5.Visible = False
        '
        'TxtGsf
        '
        Me.TxtGsf.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TxtGsf.Location = New System.Drawing.Point(1316, 229)
        Me.TxtGsf.Name = "TxtGsf"
        Me.TxtGsf.ReadOnly = True
        Me.TxtGsf.Size = New System.Drawing.Size(92, 21)
        Me.TxtGsf.TabIndex = 19
        Me.TxtGsf.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(1559, 233)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 159
        Me.Label7.Text = "销售材料"
        Me.Label7.Visible = False
        '
        'Txtxsclf
        '
        Me.Txtxsclf.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Txtxsclf.Location = New System.Drawing.Point(1598, 229)
        Me.Txtxsclf.Name = "Txtxsclf"
        Me.Txtxsclf.ReadOnly = True
        Me.Txtxsclf.Size = New System.Drawing.Size(157, 21)
        Me.Txtxsclf.TabIndex = 21
        Me.Txtxsclf.Visible = False
        '
        'TxtClf
        '
        Me.TxtClf.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TxtClf.Location = New System.Drawing.Point(1472, 229)
        Me.TxtClf.Name = "TxtClf"
        Me.TxtClf.ReadOnly = True
        Me.TxtClf.Size = New System.Drawing.Size(81, 21)
        Me.TxtClf.TabIndex = 20
        Me.TxtClf.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(1416, 233)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 160
        Me.Label6.Text = "维修材料"
        Me.Label6.Visible = False
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(1148, 312)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 12)
        Me.Label26.TabIndex = 171
        Me.Label26.Text = "折前总金额"
        Me.Label26.Visible = False
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(1490, 307)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(65, 12)
        Me.Label28.TabIndex = 169
        Me.Label28.Text = "折后总金额"
        Me.Label28.Visible = False
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(1314, 312)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 12)
        Me.Label29.TabIndex = 172
        Me.Label29.Text = "优惠总金额"
        Me.Label29.Visible = False
        '
        'TxtZqje
        '
        Me.TxtZqje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtZqje.Location = New System.Drawing.Point(1218, 307)
        Me.TxtZqje.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TxtZqje.Name = "TxtZqje"
        Me.TxtZqje.ReadOnly = True
        Me.TxtZqje.Size = New System.Drawing.Size(89, 21)
        Me.TxtZqje.TabIndex = 173
        Me.TxtZqje.Visible = False
        '
        'Txtyhje
        '
        Me.Txtyhje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txtyhje.Location = New System.Drawing.Point(1384, 307)
        Me.Txtyhje.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Txtyhje.Name = "Txtyhje"
        Me.Txtyhje.ReadOnly = True
        Me.Txtyhje.Size = New System.Drawing.Size(89, 21)
        Me.Txtyhje.TabIndex = 174
        Me.Txtyhje.Visible = False
        '
        'TxtZhzje
        '
        Me.TxtZhzje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtZhzje.Location = New System.Drawing.Point(1549, 307)
        Me.TxtZhzje.Name = "TxtZhzje"
        Me.TxtZhzje.ReadOnly = True
        Me.TxtZhzje.Size = New System.Drawing.Size(100, 21)
        Me.TxtZhzje.TabIndex = 175
        Me.TxtZhzje.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.Label47.Location = New System.Drawing.Point(321, 52)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 12)
        Me.Label47.TabIndex = 27
        Me.Label47.Text = "本次发放"
        '
        'TxtAddJe
        '
        Me.TxtAddJe.Location = New System.Drawing.Point(446, 86)
        Me.TxtAddJe.Name = "TxtAddJe"
        Me.TxtAddJe.ReadOnly = True
        Me.TxtAddJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJe.TabIndex = 10
        '
        'TxtAddGsq
        '
        Me.TxtAddGsq.Location = New System.Drawing.Point(446, 62)
        Me.TxtAddGsq.Name = "TxtAddGsq"
        Me.TxtAddGsq.ReadOnly = True
        Me.TxtAddGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddGsq.TabIndex = 7
        '
        'TxtAddDjq
        '
        Me.TxtAddDjq.Location = New System.Drawing.Point(446, 38)
        Me.TxtAddDjq.Name = "TxtAddDjq"
        Me.TxtAddDjq.ReadOnly = True
        Me.TxtAddDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddDjq.TabIndex = 4
        '
        'TxtAddJf
        '
        Me.TxtAddJf.Location = New System.Drawing.Point(446, 14)
        Me.TxtAddJf.Name = "TxtAddJf"
        Me.TxtAddJf.ReadOnly = True
        Me.TxtAddJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJf.TabIndex = 1
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(381, 41)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 12)
        Me.Label48.TabIndex = 22
        Me.Label48.Text = "代 金 券"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(381, 87)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 21
        Me.Label49.Text = "现    金"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(381, 64)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = "工 时 券"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(382, 18)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(53, 12)
        Me.Label51.TabIndex = 19
        Me.Label51.Text = "积    分"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(694, 39)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "代 金 券"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(694, 85)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "现    金"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(694, 62)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(53, 12)
        Me.Label34.TabIndex = 16
        Me.Label34.Text = "工 时 券"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(694, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 12)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "积    分"
        '
        'TxtDjq2
        '
        Me.TxtDjq2.Location = New System.Drawing.Point(771, 36)
        Me.TxtDjq2.Name = "TxtDjq2"
        Me.TxtDjq2.ReadOnly = True
        Me.TxtDjq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq2.TabIndex = 5
        '
        'TxtJe2
        '
        Me.TxtJe2.Location = New System.Drawing.Point(771, 84)
        Me.TxtJe2.Name = "TxtJe2"
        Me.TxtJe2.ReadOnly = True
        Me.TxtJe2.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe2.TabIndex = 11
        '
        'TxtGsq2
        '
        Me.TxtGsq2.Location = New System.Drawing.Point(771, 60)
        Me.TxtGsq2.Name = "TxtGsq2"
        Me.TxtGsq2.ReadOnly = True
        Me.TxtGsq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq2.TabIndex = 8
        '
        'TxtJf2
        '
        Me.TxtJf2.Location = New System.Drawing.Point(771, 12)
        Me.TxtJf2.Name = "TxtJf2"
        Me.TxtJf2.ReadOnly = True
        Me.TxtJf2.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf2.TabIndex = 2
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.Location = New System.Drawing.Point(622, 52)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(65, 12)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "发放后余额"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(6, 52)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 9
        Me.Label37.Text = "当前余额"
        '
        'TxtJe
        '
        Me.TxtJe.Location = New System.Drawing.Point(129, 86)
        Me.TxtJe.Name = "TxtJe"
        Me.TxtJe.ReadOnly = True
        Me.TxtJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe.TabIndex = 9
        '
        'TxtGsq
        '
        Me.TxtGsq.Location = New System.Drawing.Point(129, 62)
        Me.TxtGsq.Name = "TxtGsq"
        Me.TxtGsq.ReadOnly = True
        Me.TxtGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq.TabIndex = 6
        '
        'TxtDjq
        '
        Me.TxtDjq.Location = New System.Drawing.Point(129, 38)
        Me.TxtDjq.Name = "TxtDjq"
        Me.TxtDjq.ReadOnly = True
        Me.TxtDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq.TabIndex = 3
        '
        'TxtJf
        '
        Me.TxtJf.Location = New System.Drawing.Point(129, 14)
        Me.TxtJf.Name = "TxtJf"
        Me.TxtJf.ReadOnly = True
        Me.TxtJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf.TabIndex = 0
        '
        'LblDjq
        '
        Me.LblDjq.AutoSize = True
        Me.LblDjq.Location = New System.Drawing.Point(64, 41)
        Me.LblDjq.Name = "LblDjq"
        Me.LblDjq.Size = New System.Drawing.Size(53, 12)
        Me.LblDjq.TabIndex = 4
        Me.LblDjq.Text = "代 金 券"
        '
        'LblJe
        '
        Me.LblJe.AutoSize = True
        Me.LblJe.Location = New System.Drawing.Point(64, 87)
        Me.LblJe.Name = "LblJe"
        Me.LblJe.Size = New System.Drawing.Size(53, 12)
        Me.LblJe.TabIndex = 3
        Me.LblJe.Text = "现    金"
        '
        'Lblgsq
        '
        Me.Lblgsq.AutoSize = True
        Me.Lblgsq.Location = New System.Drawing.Point(64, 64)
        Me.Lblgsq.Name = "Lblgsq"
        Me.Lblgsq.Size = New System.Drawing.Size(53, 12)
        Me.Lblgsq.TabIndex = 1
        Me.Lblgsq.Text = "工 时 券"
        '
        'Lblknjf
        '
        Me.Lblknjf.AutoSize = True
        Me.Lblknjf.Location = New System.Drawing.Point(64, 18)
        Me.Lblknjf.Name = "Lblknjf"
        Me.Lblknjf.Size = New System.Drawing.Size(53, 12)
        Me.Lblknjf.TabIndex = 0
        Me.Lblknjf.Text = "积    分"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnWrite, Me.BtnOK, Me.ToolStripSeparator1, Me.BtnCommit, Me.ToolStripSeparator2, Me.ToolStripSeparator3, Me.BtnPrint, Me.ToolStripSeparator4, Me.BtnCancel, Me.ToolStripSeparator5, Me.btnKnls, Me.ToolStripSeparator6, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(902, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnWrite
        '
        Me.BtnWrite.Enabled = False
        Me.BtnWrite.Image = CType(resources.GetObject("BtnWrite.Image"), System.Drawing.Image)
        Me.BtnWrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnWrite.Name = "BtnWrite"
        Me.BtnWrite.Size = New System.Drawing.Size(49, 22)
        Me.BtnWrite.Text = "确定"
        '
        'BtnOK
        '
        Me.BtnOK.Image = CType(resources.GetObject("BtnOK.Image"), System.Drawing.Image)
        Me.BtnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(49, 22)
        Me.BtnOK.Text = "保存"
        Me.BtnOK.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'BtnCommit
        '
        Me.BtnCommit.Image = CType(resources.GetObject("BtnCommit.Image"), System.Drawing.Image)
        Me.BtnCommit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCommit.Name = "BtnCommit"
        Me.BtnCommit.Size = New System.Drawing.Size(49, 22)
        Me.BtnCommit.Text = "提交"
        Me.BtnCommit.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator2.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'BtnPrint
        '
        Me.BtnPrint.Enabled = False
        Me.BtnPrint.Image = CType(resources.GetObject("BtnPrint.Image"), System.Drawing.Image)
        Me.BtnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(49, 22)
        Me.BtnPrint.Text = "打印"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'BtnCancel
        '
        Me.BtnCancel.Enabled = False
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(49, 22)
        Me.BtnCancel.Text = "取消"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnKnls
        '
        Me.btnKnls.Image = CType(resources.GetObject("btnKnls.Image"), System.Drawing.Image)
        Me.btnKnls.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnKnls.Name = "btnKnls"
        Me.btnKnls.Size = New System.Drawing.Size(97, 22)
        Me.btnKnls.Text = "卡内套餐历史"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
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
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.TxtLxdh)
        Me.GroupBox2.Controls.Add(Me.Txtmobile)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.TxtLxr)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TxtDph)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.TxtPzh)
        Me.GroupBox2.Controls.Add(Me.TxtKhmc)
        Me.GroupBox2.Controls.Add(Me.TxtCllx)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 122)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(893, 69)
        Me.GroupBox2.TabIndex = 353
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.TxtGsq)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.TxtAddJe)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.TxtAddGsq)
        Me.GroupBox1.Controls.Add(Me.TxtDjq2)
        Me.GroupBox1.Controls.Add(Me.Lblknjf)
        Me.GroupBox1.Controls.Add(Me.TxtJe2)
        Me.GroupBox1.Controls.Add(Me.TxtGsq2)
        Me.GroupBox1.Controls.Add(Me.TxtAddDjq)
        Me.GroupBox1.Controls.Add(Me.TxtJf2)
        Me.GroupBox1.Controls.Add(Me.Lblgsq)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.TxtAddJf)
        Me.GroupBox1.Controls.Add(Me.LblJe)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.LblDjq)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.TxtJf)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.TxtDjq)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.TxtJe)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 192)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(893, 111)
        Me.GroupBox1.TabIndex = 354
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.TxtIckh)
        Me.GroupBox3.Controls.Add(Me.TxtClass)
        Me.GroupBox3.Controls.Add(Me.BtnRead)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(893, 46)
        Me.GroupBox3.TabIndex = 355
        Me.GroupBox3.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(692, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(125, 12)
        Me.Label12.TabIndex = 356
        Me.Label12.Text = "注: (*) 表示必须输入"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.txtZsje)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.TxtRemark)
        Me.GroupBox4.Controls.Add(Me.TxtConsumeMoney)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 63)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(893, 68)
        Me.GroupBox4.TabIndex = 356
        Me.GroupBox4.TabStop = False
        '
        'txtZsje
        '
        Me.txtZsje.Location = New System.Drawing.Point(299, 13)
        Me.txtZsje.Name = "txtZsje"
        Me.txtZsje.ReadOnly = True
        Me.txtZsje.Size = New System.Drawing.Size(162, 21)
        Me.txtZsje.TabIndex = 248
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(241, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 249
        Me.Label15.Text = "赠送金额"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(9, 312)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 12)
        Me.Label20.TabIndex = 357
        Me.Label20.Text = "储值/消费历史"
        '
        'DgvTcxs
        '
        Me.DgvTcxs.AllowUserToAddRows = False
        Me.DgvTcxs.AllowUserToDeleteRows = False
        Me.DgvTcxs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvTcxs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTcxs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDjh, Me.Colxmmc, Me.Colxmsl, Me.colCzsj, Me.Colbzsm})
        Me.DgvTcxs.Location = New System.Drawing.Point(6, 327)
        Me.DgvTcxs.Name = "DgvTcxs"
        Me.DgvTcxs.ReadOnly = True
        Me.DgvTcxs.RowHeadersWidth = 50
        Me.DgvTcxs.RowTemplate.Height = 23
        Me.DgvTcxs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvTcxs.Size = New System.Drawing.Size(891, 215)
        Me.DgvTcxs.TabIndex = 0
        '
        'colDjh
        '
        Me.colDjh.HeaderText = "单据号"
        Me.colDjh.Name = "colDjh"
        Me.colDjh.ReadOnly = True
        Me.colDjh.Visible = False
        '
        'Colxmmc
        '
        Me.Colxmmc.HeaderText = "储值/消费"
        Me.Colxmmc.Name = "Colxmmc"
        Me.Colxmmc.ReadOnly = True
        Me.Colxmmc.Width = 210
        '
        'Colxmsl
        '
        Me.Colxmsl.HeaderText = "金额"
        Me.Colxmsl.Name = "Colxmsl"
        Me.Colxmsl.ReadOnly = True
        '
        'colCzsj
        '
        Me.colCzsj.HeaderText = "操作时间"
        Me.colCzsj.Name = "colCzsj"
        Me.colCzsj.ReadOnly = True
        '
        'Colbzsm
        '
        Me.Colbzsm.HeaderText = "备注说明"
        Me.Colbzsm.Name = "Colbzsm"
        Me.Colbzsm.ReadOnly = True
        Me.Colbzsm.Width = 400
        '
        'FrmIcDepositRegister_CZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(902, 549)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.DgvTcxs)
        Me.Controls.Add(Me.CmbYwType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblRecordCount)
        Me.Controls.Add(Me.btnPackageMx)
        Me.Controls.Add(Me.TxtDjh)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbPackage)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnMx)
        Me.Controls.Add(Me.CmbXllx)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.TxtZhzje)
        Me.Controls.Add(Me.TxtFfdj)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TxtZqje)
        Me.Controls.Add(Me.Txtyhje)
        Me.Controls.Add(Me.TxtZje)
        Me.Controls.Add(Me.TxtCount)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.BtnLookPackage)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtClf)
        Me.Controls.Add(Me.Txtxsclf)
        Me.Controls.Add(Me.TxtGsf)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmIcDepositRegister_CZ"
        Me.Text = "储值登记"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
