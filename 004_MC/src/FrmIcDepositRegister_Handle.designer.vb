Partial Class FrmIcDepositRegister_Handle
    Inherits MC.FormBasePage

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcDepositRegister_Handle))
        Me.BtnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.txtTotalJf2 = New System.Windows.Forms.TextBox
        Me.btnLsmx = New System.Windows.Forms.ToolStripButton
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnWrite = New System.Windows.Forms.ToolStripButton
        Me.txtAddTotalJf = New System.Windows.Forms.TextBox
        Me.txtTotalJf = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnPrint_dj = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.LblRecordCount = New System.Windows.Forms.Label
        Me.TxtConsumeMoney = New System.Windows.Forms.TextBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.btnKnls = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TxtGsq = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.TxtAddJe = New System.Windows.Forms.TextBox
        Me.BtnRead = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.TxtAddGsq = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtXmmc = New System.Windows.Forms.TextBox
        Me.TxtRemark = New System.Windows.Forms.TextBox
        Me.Lblknjf = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnIn = New System.Windows.Forms.Button
        Me.TxtJe2 = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtLxdh = New System.Windows.Forms.TextBox
        Me.Txtmobile = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtLxr = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtDph = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtPzh = New System.Windows.Forms.TextBox
        Me.TxtKhmc = New System.Windows.Forms.TextBox
        Me.TxtCllx = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.btnDel = New System.Windows.Forms.Button
        Me.dtpjzrq = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSl = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtfksm = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.TxtIckh = New System.Windows.Forms.TextBox
        Me.TxtClass = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.ckbItemType = New System.Windows.Forms.ComboBox
        Me.TxtDjq2 = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbYwType = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtGsq2 = New System.Windows.Forms.TextBox
        Me.TxtAddDjq = New System.Windows.Forms.TextBox
        Me.TxtJf2 = New System.Windows.Forms.TextBox
        Me.Lblgsq = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.TxtAddJf = New System.Windows.Forms.TextBox
        Me.LblJe = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.LblDjq = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.TxtJf = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.TxtDjq = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.TxtJe = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.DgvTcxs = New System.Windows.Forms.DataGridView
        Me.Coltcbh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTcmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmbh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFfhj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Coldj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmsl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colYxq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'txtTotalJf2
        '
        Me.txtTotalJf2.Location = New System.Drawing.Point(755, 14)
        Me.txtTotalJf2.Name = "txtTotalJf2"
        Me.txtTotalJf2.ReadOnly = True
        Me.txtTotalJf2.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalJf2.TabIndex = 33
        '
        'btnLsmx
        '
        Me.btnLsmx.Image = CType(resources.GetObject("btnLsmx.Image"), System.Drawing.Image)
        Me.btnLsmx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLsmx.Name = "btnLsmx"
        Me.btnLsmx.Size = New System.Drawing.Size(97, 22)
        Me.btnLsmx.Text = "会员历史明细"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'BtnWrite
        '
        Me.BtnWrite.Enabled = False
        Me.BtnWrite.Image = CType(resources.GetObject("BtnWrite.Image"), System.Drawing.Image)
        Me.BtnWrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnWrite.Name = "BtnWrite"
        Me.BtnWrite.Size = New System.Drawing.Size(49, 22)
        Me.BtnWrite.Text = "写卡"
        '
        'txtAddTotalJf
        '
        Me.txtAddTotalJf.Location = New System.Drawing.Point(444, 14)
        Me.txtAddTotalJf.Name = "txtAddTotalJf"
        Me.txtAddTotalJf.ReadOnly = True
        Me.txtAddTotalJf.Size = New System.Drawing.Size(100, 21)
        Me.txtAddTotalJf.TabIndex = 32
        '
        'txtTotalJf
        '
        Me.txtTotalJf.Location = New System.Drawing.Point(129, 14)
        Me.txtTotalJf.Name = "txtTotalJf"
        Me.txtTotalJf.ReadOnly = True
        Me.txtTotalJf.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalJf.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(64, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "累计积分"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(693, 64)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "代 金 券"
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(693, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "累计积分"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(383, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "累计积分"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.Label47.Location = New System.Drawing.Point(321, 64)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 12)
        Me.Label47.TabIndex = 27
        Me.Label47.Text = "本次发放"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(693, 110)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "现    金"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnWrite, Me.ToolStripSeparator3, Me.BtnPrint, Me.ToolStripSeparator4, Me.btnPrint_dj, Me.ToolStripSeparator7, Me.BtnCancel, Me.ToolStripSeparator5, Me.btnLsmx, Me.ToolStripSeparator6, Me.btnKnls, Me.ToolStripSeparator1, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(886, 25)
        Me.ToolStrip1.TabIndex = 358
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnPrint_dj
        '
        Me.btnPrint_dj.Enabled = False
        Me.btnPrint_dj.Image = CType(resources.GetObject("btnPrint_dj.Image"), System.Drawing.Image)
        Me.btnPrint_dj.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint_dj.Name = "btnPrint_dj"
        Me.btnPrint_dj.Size = New System.Drawing.Size(73, 22)
        Me.btnPrint_dj.Text = "打印小票"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'btnKnls
        '
        Me.btnKnls.Image = CType(resources.GetObject("btnKnls.Image"), System.Drawing.Image)
        Me.btnKnls.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnKnls.Name = "btnKnls"
        Me.btnKnls.Size = New System.Drawing.Size(97, 22)
        Me.btnKnls.Text = "卡内套餐历史"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TxtGsq
        '
        Me.TxtGsq.Location = New System.Drawing.Point(129, 83)
        Me.TxtGsq.Name = "TxtGsq"
        Me.TxtGsq.ReadOnly = True
        Me.TxtGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq.TabIndex = 6
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(693, 87)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(53, 12)
        Me.Label34.TabIndex = 16
        Me.Label34.Text = "工 时 券"
        '
        'TxtAddJe
        '
        Me.TxtAddJe.Location = New System.Drawing.Point(444, 106)
        Me.TxtAddJe.Name = "TxtAddJe"
        Me.TxtAddJe.ReadOnly = True
        Me.TxtAddJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJe.TabIndex = 10
        '
        'BtnRead
        '
        Me.BtnRead.ForeColor = System.Drawing.Color.Blue
        Me.BtnRead.Location = New System.Drawing.Point(175, 16)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(53, 21)
        Me.BtnRead.TabIndex = 1
        Me.BtnRead.Text = "读卡"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(693, 41)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 12)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "积    分"
        '
        'TxtAddGsq
        '
        Me.TxtAddGsq.Location = New System.Drawing.Point(444, 83)
        Me.TxtAddGsq.Name = "TxtAddGsq"
        Me.TxtAddGsq.ReadOnly = True
        Me.TxtAddGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddGsq.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(550, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 12)
        Me.Label3.TabIndex = 271
        Me.Label3.Text = "项目名称(*)"
        '
        'txtXmmc
        '
        Me.txtXmmc.Location = New System.Drawing.Point(622, 12)
        Me.txtXmmc.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXmmc.Name = "txtXmmc"
        Me.txtXmmc.ReadOnly = True
        Me.txtXmmc.Size = New System.Drawing.Size(248, 21)
        Me.txtXmmc.TabIndex = 2
        '
        'TxtRemark
        '
        Me.TxtRemark.Location = New System.Drawing.Point(390, 38)
        Me.TxtRemark.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TxtRemark.Name = "TxtRemark"
        Me.TxtRemark.ReadOnly = True
        Me.TxtRemark.Size = New System.Drawing.Size(322, 21)
        Me.TxtRemark.TabIndex = 5
        '
        'Lblknjf
        '
        Me.Lblknjf.AutoSize = True
        Me.Lblknjf.Location = New System.Drawing.Point(64, 41)
        Me.Lblknjf.Name = "Lblknjf"
        Me.Lblknjf.Size = New System.Drawing.Size(53, 12)
        Me.Lblknjf.TabIndex = 0
        Me.Lblknjf.Text = "积    分"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(316, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 269
        Me.Label4.Text = "备注说明"
        '
        'btnIn
        '
        Me.btnIn.Enabled = False
        Me.btnIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIn.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnIn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnIn.Location = New System.Drawing.Point(718, 35)
        Me.btnIn.Margin = New System.Windows.Forms.Padding(2)
        Me.btnIn.Name = "btnIn"
        Me.btnIn.Size = New System.Drawing.Size(78, 27)
        Me.btnIn.TabIndex = 6
        Me.btnIn.Text = "录入(&I)"
        Me.btnIn.UseVisualStyleBackColor = True
        '
        'TxtJe2
        '
        Me.TxtJe2.Location = New System.Drawing.Point(755, 106)
        Me.TxtJe2.Name = "TxtJe2"
        Me.TxtJe2.ReadOnly = True
        Me.TxtJe2.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe2.TabIndex = 11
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
        Me.GroupBox2.Location = New System.Drawing.Point(7, 63)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(873, 69)
        Me.GroupBox2.TabIndex = 359
        Me.GroupBox2.TabStop = False
        '
        'TxtLxdh
        '
        Me.TxtLxdh.Location = New System.Drawing.Point(699, 41)
        Me.TxtLxdh.MaxLength = 30
        Me.TxtLxdh.Name = "TxtLxdh"
        Me.TxtLxdh.ReadOnly = True
        Me.TxtLxdh.Size = New System.Drawing.Size(168, 21)
        Me.TxtLxdh.TabIndex = 9
        '
        'Txtmobile
        '
        Me.Txtmobile.Location = New System.Drawing.Point(511, 41)
        Me.Txtmobile.MaxLength = 12
        Me.Txtmobile.Name = "Txtmobile"
        Me.Txtmobile.ReadOnly = True
        Me.Txtmobile.Size = New System.Drawing.Size(114, 21)
        Me.Txtmobile.TabIndex = 8
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(635, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 231
        Me.Label16.Text = "联系电话"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(445, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 238
        Me.Label19.Text = "手机号码"
        '
        'TxtLxr
        '
        Me.TxtLxr.Location = New System.Drawing.Point(699, 14)
        Me.TxtLxr.MaxLength = 10
        Me.TxtLxr.Name = "TxtLxr"
        Me.TxtLxr.ReadOnly = True
        Me.TxtLxr.Size = New System.Drawing.Size(168, 21)
        Me.TxtLxr.TabIndex = 7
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
        'TxtDph
        '
        Me.TxtDph.Location = New System.Drawing.Point(306, 14)
        Me.TxtDph.Name = "TxtDph"
        Me.TxtDph.ReadOnly = True
        Me.TxtDph.Size = New System.Drawing.Size(130, 21)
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
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 45)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 228
        Me.Label14.Text = "客户名称"
        '
        'TxtPzh
        '
        Me.TxtPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPzh.Location = New System.Drawing.Point(76, 14)
        Me.TxtPzh.Name = "TxtPzh"
        Me.TxtPzh.ReadOnly = True
        Me.TxtPzh.Size = New System.Drawing.Size(154, 21)
        Me.TxtPzh.TabIndex = 3
        '
        'TxtKhmc
        '
        Me.TxtKhmc.Location = New System.Drawing.Point(76, 41)
        Me.TxtKhmc.MaxLength = 40
        Me.TxtKhmc.Name = "TxtKhmc"
        Me.TxtKhmc.ReadOnly = True
        Me.TxtKhmc.Size = New System.Drawing.Size(360, 21)
        Me.TxtKhmc.TabIndex = 6
        '
        'TxtCllx
        '
        Me.TxtCllx.Location = New System.Drawing.Point(511, 14)
        Me.TxtCllx.Name = "TxtCllx"
        Me.TxtCllx.ReadOnly = True
        Me.TxtCllx.Size = New System.Drawing.Size(114, 21)
        Me.TxtCllx.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(244, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 140
        Me.Label18.Text = "底 盘 号"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(445, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 126
        Me.Label33.Text = "车    型"
        '
        'btnDel
        '
        Me.btnDel.Enabled = False
        Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDel.Location = New System.Drawing.Point(799, 35)
        Me.btnDel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(69, 27)
        Me.btnDel.TabIndex = 7
        Me.btnDel.Text = "删除(&O)"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'dtpjzrq
        '
        Me.dtpjzrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpjzrq.Enabled = False
        Me.dtpjzrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpjzrq.Location = New System.Drawing.Point(209, 38)
        Me.dtpjzrq.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpjzrq.Name = "dtpjzrq"
        Me.dtpjzrq.Size = New System.Drawing.Size(101, 21)
        Me.dtpjzrq.TabIndex = 4
        Me.dtpjzrq.Value = New Date(2010, 11, 4, 0, 0, 0, 0)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(163, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 265
        Me.Label6.Text = "有效期"
        '
        'txtSl
        '
        Me.txtSl.Location = New System.Drawing.Point(81, 38)
        Me.txtSl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSl.Name = "txtSl"
        Me.txtSl.ReadOnly = True
        Me.txtSl.Size = New System.Drawing.Size(81, 21)
        Me.txtSl.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 185
        Me.Label2.Text = "项目数量(*)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtfksm)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.TxtIckh)
        Me.GroupBox3.Controls.Add(Me.TxtClass)
        Me.GroupBox3.Controls.Add(Me.BtnRead)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 26)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(873, 46)
        Me.GroupBox3.TabIndex = 361
        Me.GroupBox3.TabStop = False
        '
        'txtfksm
        '
        Me.txtfksm.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtfksm.Location = New System.Drawing.Point(511, 16)
        Me.txtfksm.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtfksm.Name = "txtfksm"
        Me.txtfksm.ReadOnly = True
        Me.txtfksm.Size = New System.Drawing.Size(221, 21)
        Me.txtfksm.TabIndex = 359
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(742, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(125, 12)
        Me.Label12.TabIndex = 356
        Me.Label12.Text = "注: (*) 表示必须输入"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(244, 20)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 240
        Me.Label44.Text = "会员级别"
        '
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(76, 16)
        Me.TxtIckh.MaxLength = 11
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.Size = New System.Drawing.Size(94, 21)
        Me.TxtIckh.TabIndex = 0
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(306, 16)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(131, 21)
        Me.TxtClass.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(445, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 360
        Me.Label22.Text = "发卡备注"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(7, 20)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(71, 12)
        Me.Label45.TabIndex = 186
        Me.Label45.Text = "会员卡号(*)"
        '
        'ckbItemType
        '
        Me.ckbItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ckbItemType.Enabled = False
        Me.ckbItemType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ckbItemType.FormattingEnabled = True
        Me.ckbItemType.Location = New System.Drawing.Point(390, 12)
        Me.ckbItemType.Name = "ckbItemType"
        Me.ckbItemType.Size = New System.Drawing.Size(156, 20)
        Me.ckbItemType.TabIndex = 1
        '
        'TxtDjq2
        '
        Me.TxtDjq2.Location = New System.Drawing.Point(755, 60)
        Me.TxtDjq2.Name = "TxtDjq2"
        Me.TxtDjq2.ReadOnly = True
        Me.TxtDjq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq2.TabIndex = 5
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtXmmc)
        Me.GroupBox4.Controls.Add(Me.TxtRemark)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.btnDel)
        Me.GroupBox4.Controls.Add(Me.btnIn)
        Me.GroupBox4.Controls.Add(Me.dtpjzrq)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txtSl)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.ckbItemType)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.CmbYwType)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 421)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(876, 67)
        Me.GroupBox4.TabIndex = 362
        Me.GroupBox4.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(316, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(71, 12)
        Me.Label24.TabIndex = 184
        Me.Label24.Text = "项目类别(*)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "发放环节(*)"
        '
        'CmbYwType
        '
        Me.CmbYwType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbYwType.Enabled = False
        Me.CmbYwType.FormattingEnabled = True
        Me.CmbYwType.Location = New System.Drawing.Point(81, 12)
        Me.CmbYwType.Name = "CmbYwType"
        Me.CmbYwType.Size = New System.Drawing.Size(228, 20)
        Me.CmbYwType.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtTotalJf2)
        Me.GroupBox1.Controls.Add(Me.txtAddTotalJf)
        Me.GroupBox1.Controls.Add(Me.txtTotalJf)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label15)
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
        Me.GroupBox1.Location = New System.Drawing.Point(8, 123)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(873, 133)
        Me.GroupBox1.TabIndex = 360
        Me.GroupBox1.TabStop = False
        '
        'TxtGsq2
        '
        Me.TxtGsq2.Location = New System.Drawing.Point(755, 83)
        Me.TxtGsq2.Name = "TxtGsq2"
        Me.TxtGsq2.ReadOnly = True
        Me.TxtGsq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq2.TabIndex = 8
        '
        'TxtAddDjq
        '
        Me.TxtAddDjq.Location = New System.Drawing.Point(444, 60)
        Me.TxtAddDjq.Name = "TxtAddDjq"
        Me.TxtAddDjq.ReadOnly = True
        Me.TxtAddDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddDjq.TabIndex = 4
        '
        'TxtJf2
        '
        Me.TxtJf2.Location = New System.Drawing.Point(755, 37)
        Me.TxtJf2.Name = "TxtJf2"
        Me.TxtJf2.ReadOnly = True
        Me.TxtJf2.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf2.TabIndex = 2
        '
        'Lblgsq
        '
        Me.Lblgsq.AutoSize = True
        Me.Lblgsq.Location = New System.Drawing.Point(64, 87)
        Me.Lblgsq.Name = "Lblgsq"
        Me.Lblgsq.Size = New System.Drawing.Size(53, 12)
        Me.Lblgsq.TabIndex = 1
        Me.Lblgsq.Text = "工 时 券"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.Location = New System.Drawing.Point(622, 64)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(65, 12)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "发放后余额"
        '
        'TxtAddJf
        '
        Me.TxtAddJf.Location = New System.Drawing.Point(444, 37)
        Me.TxtAddJf.Name = "TxtAddJf"
        Me.TxtAddJf.ReadOnly = True
        Me.TxtAddJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJf.TabIndex = 1
        '
        'LblJe
        '
        Me.LblJe.AutoSize = True
        Me.LblJe.Location = New System.Drawing.Point(64, 110)
        Me.LblJe.Name = "LblJe"
        Me.LblJe.Size = New System.Drawing.Size(53, 12)
        Me.LblJe.TabIndex = 3
        Me.LblJe.Text = "现    金"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(383, 64)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 12)
        Me.Label48.TabIndex = 22
        Me.Label48.Text = "代 金 券"
        '
        'LblDjq
        '
        Me.LblDjq.AutoSize = True
        Me.LblDjq.Location = New System.Drawing.Point(64, 64)
        Me.LblDjq.Name = "LblDjq"
        Me.LblDjq.Size = New System.Drawing.Size(53, 12)
        Me.LblDjq.TabIndex = 4
        Me.LblDjq.Text = "代 金 券"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(383, 110)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 21
        Me.Label49.Text = "现    金"
        '
        'TxtJf
        '
        Me.TxtJf.Location = New System.Drawing.Point(129, 37)
        Me.TxtJf.Name = "TxtJf"
        Me.TxtJf.ReadOnly = True
        Me.TxtJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(383, 87)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = "工 时 券"
        '
        'TxtDjq
        '
        Me.TxtDjq.Location = New System.Drawing.Point(129, 60)
        Me.TxtDjq.Name = "TxtDjq"
        Me.TxtDjq.ReadOnly = True
        Me.TxtDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq.TabIndex = 3
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(383, 41)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(53, 12)
        Me.Label51.TabIndex = 19
        Me.Label51.Text = "积    分"
        '
        'TxtJe
        '
        Me.TxtJe.Location = New System.Drawing.Point(129, 106)
        Me.TxtJe.Name = "TxtJe"
        Me.TxtJe.ReadOnly = True
        Me.TxtJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe.TabIndex = 9
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(6, 64)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 9
        Me.Label37.Text = "当前余额"
        '
        'DgvTcxs
        '
        Me.DgvTcxs.AllowUserToAddRows = False
        Me.DgvTcxs.AllowUserToDeleteRows = False
        Me.DgvTcxs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvTcxs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTcxs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Coltcbh, Me.colTcmc, Me.Colxmbh, Me.colFfhj, Me.Colxmlb, Me.Colxmmc, Me.Coldj, Me.Colxmsl, Me.colYxq, Me.Colbzsm})
        Me.DgvTcxs.Location = New System.Drawing.Point(9, 261)
        Me.DgvTcxs.Name = "DgvTcxs"
        Me.DgvTcxs.ReadOnly = True
        Me.DgvTcxs.RowHeadersWidth = 5
        Me.DgvTcxs.RowTemplate.Height = 23
        Me.DgvTcxs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvTcxs.Size = New System.Drawing.Size(873, 159)
        Me.DgvTcxs.TabIndex = 357
        '
        'Coltcbh
        '
        Me.Coltcbh.HeaderText = "套餐编号"
        Me.Coltcbh.Name = "Coltcbh"
        Me.Coltcbh.ReadOnly = True
        Me.Coltcbh.Visible = False
        '
        'colTcmc
        '
        Me.colTcmc.HeaderText = "套餐名称"
        Me.colTcmc.Name = "colTcmc"
        Me.colTcmc.ReadOnly = True
        Me.colTcmc.Visible = False
        '
        'Colxmbh
        '
        Me.Colxmbh.HeaderText = "项目编号"
        Me.Colxmbh.Name = "Colxmbh"
        Me.Colxmbh.ReadOnly = True
        Me.Colxmbh.Visible = False
        '
        'colFfhj
        '
        Me.colFfhj.HeaderText = "发放环节"
        Me.colFfhj.Name = "colFfhj"
        Me.colFfhj.ReadOnly = True
        '
        'Colxmlb
        '
        Me.Colxmlb.HeaderText = "项目类别"
        Me.Colxmlb.Name = "Colxmlb"
        Me.Colxmlb.ReadOnly = True
        '
        'Colxmmc
        '
        Me.Colxmmc.HeaderText = "项目名称"
        Me.Colxmmc.Name = "Colxmmc"
        Me.Colxmmc.ReadOnly = True
        '
        'Coldj
        '
        Me.Coldj.HeaderText = "单价"
        Me.Coldj.Name = "Coldj"
        Me.Coldj.ReadOnly = True
        Me.Coldj.Visible = False
        '
        'Colxmsl
        '
        Me.Colxmsl.HeaderText = "项目数量"
        Me.Colxmsl.Name = "Colxmsl"
        Me.Colxmsl.ReadOnly = True
        Me.Colxmsl.Width = 120
        '
        'colYxq
        '
        Me.colYxq.HeaderText = "有效期"
        Me.colYxq.Name = "colYxq"
        Me.colYxq.ReadOnly = True
        Me.colYxq.Width = 150
        '
        'Colbzsm
        '
        Me.Colbzsm.HeaderText = "备注说明"
        Me.Colbzsm.Name = "Colbzsm"
        Me.Colbzsm.ReadOnly = True
        Me.Colbzsm.Width = 250
        '
        'LblRecordCount
        '
        Me.LblRecordCount.AutoSize = True
        Me.LblRecordCount.Location = New System.Drawing.Point(12, 498)
        Me.LblRecordCount.Name = "LblRecordCount"
        Me.LblRecordCount.Size = New System.Drawing.Size(47, 12)
        Me.LblRecordCount.Text = "记录数:"
        '
        'TxtConsumeMoney
        '
        Me.TxtConsumeMoney.Location = New System.Drawing.Point(200, 494)
        Me.TxtConsumeMoney.Name = "TxtConsumeMoney"
        Me.TxtConsumeMoney.Size = New System.Drawing.Size(100, 21)
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(320, 494)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(60, 21)
        '
        'FrmIcDepositRegister_Handle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 520)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.TxtConsumeMoney)
        Me.Controls.Add(Me.LblRecordCount)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.DgvTcxs)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmIcDepositRegister_Handle"
        Me.ShowInTaskbar = False
        Me.Text = "套餐快捷发放"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
