Partial Class FrmIcYwjs_WK
    Inherits FormBasePage

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcYwjs_WK))
        DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.txtTotalJf = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Txtpoint = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtXkIckh = New System.Windows.Forms.TextBox()
        Me.TxtXkClass = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPjyhl = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtXsyhl = New System.Windows.Forms.TextBox()
        Me.txtGsyhl = New System.Windows.Forms.TextBox()
        Me.lblGsyhl = New System.Windows.Forms.Label()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.BtnXkRead = New System.Windows.Forms.ToolStripButton()
        Me.lbldk = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnJS = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint_dj = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnXkCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDxfs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdXllx = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnYeQuery = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnKnls = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExit = New System.Windows.Forms.ToolStripButton()
        Me.txtXkpzh = New System.Windows.Forms.TextBox()
        Me.lblDph = New System.Windows.Forms.Label()
        Me.TxtXkkhmc = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TxtXklxdh = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TxtXklzrq = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtXkcllx = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtXklxr = New System.Windows.Forms.TextBox()
        Me.txtxkmobile = New System.Windows.Forms.TextBox()
        Me.txtXkDph = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtClxz = New System.Windows.Forms.TextBox()
        Me.txtDmsPZH = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtclyh = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtGsyh = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txt_cardGsq = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tx_gshj = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tx_xlclhj = New System.Windows.Forms.TextBox()
        Me.tx_qthj = New System.Windows.Forms.TextBox()
        Me.tx_xsclhj = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ED_GSF = New System.Windows.Forms.TextBox()
        Me.ED_XLPJJE = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tx_ssqthj = New System.Windows.Forms.TextBox()
        Me.ED_XSPJJE = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_cardGsqDk = New System.Windows.Forms.TextBox()
        Me.txt_CardXj = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_cardDjq = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtJsdjh = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWtsh = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Ed_Zje = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ED_SKJE = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtql = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtDkhj = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Ed_bcyszk = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ED_YHJE = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmbxllx = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.btnWts = New System.Windows.Forms.Button()
        Me.CmbJslx = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txt_CardJf = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbDph = New System.Windows.Forms.ComboBox()
        Me.tcList = New System.Windows.Forms.TabControl()
        Me.tpKnxx = New System.Windows.Forms.TabPage()
        Me.DgvCardPack = New System.Windows.Forms.DataGridView()
        Me.Colbcsysl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colxmmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColXmlb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTcmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colxmsl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colYxq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBzsm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSSTName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colxmdj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colpackno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colvalidlimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colvaliddays = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.collimittype = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColKjtc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblKyed = New System.Windows.Forms.Label()
        Me.tpWxxm = New System.Windows.Forms.TabPage()
        Me.chkSelAll_Xlgw = New System.Windows.Forms.CheckBox()
        Me.dgvXlgw = New System.Windows.Forms.DataGridView()
        Me.colXlgw_Cyzk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colXlgw_Xllx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colXlgw_Gwh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colXlgw_Gwmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colXlgw_Gsdj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colXlgw_Xlgs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colXlgw_Zqgsf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colXlgw_Zhgsf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpWxpj = New System.Windows.Forms.TabPage()
        Me.chkSelAll_Wxpj = New System.Windows.Forms.CheckBox()
        Me.dgvWxpj = New System.Windows.Forms.DataGridView()
        Me.colWxpj_Cyzk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colWxpj_Xllx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWxpj_Ckdm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWxpj_Pjdm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWxpj_Pjmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWxpj_Dj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWxpj_Sl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWxpj_Jehj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWxpj_Zhje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.tcList.SuspendLayout()
        Me.tpKnxx.SuspendLayout()
        CType(Me.DgvCardPack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpWxxm.SuspendLayout()
        CType(Me.dgvXlgw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpWxpj.SuspendLayout()
        CType(Me.dgvWxpj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblMsg)
        Me.GroupBox3.Controls.Add(Me.txtTotalJf)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Txtpoint)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.TxtXkIckh)
        Me.GroupBox3.Controls.Add(Me.TxtXkClass)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 28)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(884, 45)
        Me.GroupBox3.TabIndex = 990
        Me.GroupBox3.TabStop = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(704, 19)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(0, 15)
        Me.lblMsg.TabIndex = 443
        '
        'txtTotalJf
        '
        Me.txtTotalJf.Location = New System.Drawing.Point(398, 16)
        Me.txtTotalJf.Name = "txtTotalJf"
        Me.txtTotalJf.ReadOnly = True
        Me.txtTotalJf.Size = New System.Drawing.Size(95, 21)
        Me.txtTotalJf.TabIndex = 441
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(342, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 440
        Me.Label28.Text = "累计积分"
        '
        'Txtpoint
        '
        Me.Txtpoint.Location = New System.Drawing.Point(576, 16)
        Me.Txtpoint.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtpoint.Name = "Txtpoint"
        Me.Txtpoint.ReadOnly = True
        Me.Txtpoint.Size = New System.Drawing.Size(124, 21)
        Me.Txtpoint.TabIndex = 438
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(503, 20)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 12)
        Me.Label29.TabIndex = 439
        Me.Label29.Text = "兑换积分"
        '
        'TxtXkIckh
        '
        Me.TxtXkIckh.Location = New System.Drawing.Point(71, 16)
        Me.TxtXkIckh.MaxLength = 11
        Me.TxtXkIckh.Name = "TxtXkIckh"
        Me.TxtXkIckh.ReadOnly = True
        Me.TxtXkIckh.Size = New System.Drawing.Size(98, 21)
        Me.TxtXkIckh.TabIndex = 0
        '
        'TxtXkClass
        '
        Me.TxtXkClass.Location = New System.Drawing.Point(230, 16)
        Me.TxtXkClass.Name = "TxtXkClass"
        Me.TxtXkClass.ReadOnly = True
        Me.TxtXkClass.Size = New System.Drawing.Size(103, 21)
        Me.TxtXkClass.TabIndex = 9
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(9, 20)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 436
        Me.Label31.Text = "会员卡号"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(172, 20)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 437
        Me.Label49.Text = "会员级别"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label13.Location = New System.Drawing.Point(179, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 12)
        Me.Label13.TabIndex = 475
        Me.Label13.Text = "维修配件优惠率"
        '
        'txtPjyhl
        '
        Me.txtPjyhl.Location = New System.Drawing.Point(270, 55)
        Me.txtPjyhl.Name = "txtPjyhl"
        Me.txtPjyhl.ReadOnly = True
        Me.txtPjyhl.Size = New System.Drawing.Size(230, 21)
        Me.txtPjyhl.TabIndex = 23
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label11.Location = New System.Drawing.Point(242, 494)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 12)
        Me.Label11.TabIndex = 479
        Me.Label11.Text = "销售配件优惠率"
        Me.Label11.Visible = False
        '
        'txtXsyhl
        '
        Me.txtXsyhl.Location = New System.Drawing.Point(334, 493)
        Me.txtXsyhl.Name = "txtXsyhl"
        Me.txtXsyhl.ReadOnly = True
        Me.txtXsyhl.Size = New System.Drawing.Size(228, 21)
        Me.txtXsyhl.TabIndex = 35
        Me.txtXsyhl.Visible = False
        '
        'txtGsyhl
        '
        Me.txtGsyhl.Location = New System.Drawing.Point(407, 19)
        Me.txtGsyhl.Name = "txtGsyhl"
        Me.txtGsyhl.ReadOnly = True
        Me.txtGsyhl.Size = New System.Drawing.Size(93, 21)
        Me.txtGsyhl.TabIndex = 21
        '
        'lblGsyhl
        '
        Me.lblGsyhl.AutoSize = True
        Me.lblGsyhl.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblGsyhl.Location = New System.Drawing.Point(342, 23)
        Me.lblGsyhl.Name = "lblGsyhl"
        Me.lblGsyhl.Size = New System.Drawing.Size(65, 12)
        Me.lblGsyhl.TabIndex = 474
        Me.lblGsyhl.Text = "工时优惠率"
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnXkRead, Me.lbldk, Me.BtnJS, Me.ToolStripSeparator2, Me.btnPrint_dj, Me.ToolStripSeparator8, Me.BtnPrint, Me.ToolStripSeparator1, Me.BtnXkCancel, Me.ToolStripSeparator4, Me.btnDxfs, Me.ToolStripSeparator5, Me.cmdXllx, Me.ToolStripSeparator6, Me.BtnYeQuery, Me.ToolStripSeparator3, Me.btnKnls, Me.ToolStripSeparator7, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(959, 27)
        Me.toolStrip1.TabIndex = 17
        Me.toolStrip1.Text = "toolStrip1"
        '
        'BtnXkRead
        '
        Me.BtnXkRead.Image = CType(resources.GetObject("BtnXkRead.Image"), System.Drawing.Image)
        Me.BtnXkRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnXkRead.Name = "BtnXkRead"
        Me.BtnXkRead.Size = New System.Drawing.Size(56, 24)
        Me.BtnXkRead.Text = "读卡"
        '
        'lbldk
        '
        Me.lbldk.Name = "lbldk"
        Me.lbldk.Size = New System.Drawing.Size(6, 27)
        '
        'BtnJS
        '
        Me.BtnJS.Enabled = False
        Me.BtnJS.Image = CType(resources.GetObject("BtnJS.Image"), System.Drawing.Image)
        Me.BtnJS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnJS.Name = "BtnJS"
        Me.BtnJS.Size = New System.Drawing.Size(56, 24)
        Me.BtnJS.Text = "结算"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnPrint_dj
        '
        Me.btnPrint_dj.Enabled = False
        Me.btnPrint_dj.Image = CType(resources.GetObject("btnPrint_dj.Image"), System.Drawing.Image)
        Me.btnPrint_dj.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint_dj.Name = "btnPrint_dj"
        Me.btnPrint_dj.Size = New System.Drawing.Size(80, 24)
        Me.btnPrint_dj.Text = "打印小票"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'BtnPrint
        '
        Me.BtnPrint.Enabled = False
        Me.BtnPrint.Image = CType(resources.GetObject("BtnPrint.Image"), System.Drawing.Image)
        Me.BtnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(92, 24)
        Me.BtnPrint.Text = "打印结算单"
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
        'btnDxfs
        '
        Me.btnDxfs.Enabled = False
        Me.btnDxfs.Image = CType(resources.GetObject("btnDxfs.Image"), System.Drawing.Image)
        Me.btnDxfs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDxfs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDxfs.Name = "btnDxfs"
        Me.btnDxfs.Size = New System.Drawing.Size(82, 24)
        Me.btnDxfs.Text = "发送短信"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'cmdXllx
        '
        Me.cmdXllx.Image = CType(resources.GetObject("cmdXllx.Image"), System.Drawing.Image)
        Me.cmdXllx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdXllx.Name = "cmdXllx"
        Me.cmdXllx.Size = New System.Drawing.Size(104, 24)
        Me.cmdXllx.Text = "同步修理类型"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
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
        'btnKnls
        '
        Me.btnKnls.Image = CType(resources.GetObject("btnKnls.Image"), System.Drawing.Image)
        Me.btnKnls.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnKnls.Name = "btnKnls"
        Me.btnKnls.Size = New System.Drawing.Size(104, 24)
        Me.btnKnls.Text = "卡内套餐历史"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(56, 24)
        Me.cmdExit.Text = "关闭"
        '
        'txtXkpzh
        '
        Me.txtXkpzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtXkpzh.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txtXkpzh.Location = New System.Drawing.Point(71, 14)
        Me.txtXkpzh.MaxLength = 14
        Me.txtXkpzh.Name = "txtXkpzh"
        Me.txtXkpzh.ReadOnly = True
        Me.txtXkpzh.Size = New System.Drawing.Size(98, 21)
        Me.txtXkpzh.TabIndex = 10
        '
        'lblDph
        '
        Me.lblDph.AutoSize = True
        Me.lblDph.Location = New System.Drawing.Point(501, 18)
        Me.lblDph.Name = "lblDph"
        Me.lblDph.Size = New System.Drawing.Size(53, 12)
        Me.lblDph.TabIndex = 442
        Me.lblDph.Text = "底 盘 号"
        '
        'TxtXkkhmc
        '
        Me.TxtXkkhmc.Location = New System.Drawing.Point(397, 42)
        Me.TxtXkkhmc.MaxLength = 40
        Me.TxtXkkhmc.Name = "TxtXkkhmc"
        Me.TxtXkkhmc.ReadOnly = True
        Me.TxtXkkhmc.Size = New System.Drawing.Size(143, 21)
        Me.TxtXkkhmc.TabIndex = 17
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(340, 46)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 444
        Me.Label50.Text = "客户名称"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(175, 46)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(53, 12)
        Me.Label52.TabIndex = 446
        Me.Label52.Text = "联系电话"
        '
        'TxtXklxdh
        '
        Me.TxtXklxdh.Location = New System.Drawing.Point(230, 42)
        Me.TxtXklxdh.MaxLength = 30
        Me.TxtXklxdh.Name = "TxtXklxdh"
        Me.TxtXklxdh.ReadOnly = True
        Me.TxtXklxdh.Size = New System.Drawing.Size(104, 21)
        Me.TxtXklxdh.TabIndex = 16
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(9, 46)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(53, 12)
        Me.Label53.TabIndex = 447
        Me.Label53.Text = "手机号码"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(72, 13)
        Me.txtRemark.MaxLength = 200
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.Size = New System.Drawing.Size(806, 59)
        Me.txtRemark.TabIndex = 8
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
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(709, 18)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 12)
        Me.Label48.TabIndex = 445
        Me.Label48.Text = "联 系 人"
        '
        'TxtXklzrq
        '
        Me.TxtXklzrq.Location = New System.Drawing.Point(396, 14)
        Me.TxtXklzrq.Name = "TxtXklzrq"
        Me.TxtXklzrq.ReadOnly = True
        Me.TxtXklzrq.Size = New System.Drawing.Size(99, 21)
        Me.TxtXklzrq.TabIndex = 12
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(340, 18)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 12)
        Me.Label39.TabIndex = 448
        Me.Label39.Text = "购车日期"
        '
        'txtXkcllx
        '
        Me.txtXkcllx.Location = New System.Drawing.Point(230, 14)
        Me.txtXkcllx.Name = "txtXkcllx"
        Me.txtXkcllx.ReadOnly = True
        Me.txtXkcllx.Size = New System.Drawing.Size(104, 21)
        Me.txtXkcllx.TabIndex = 11
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(175, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 12)
        Me.Label40.TabIndex = 449
        Me.Label40.Text = "车    型"
        '
        'txtXklxr
        '
        Me.txtXklxr.Location = New System.Drawing.Point(767, 14)
        Me.txtXklxr.MaxLength = 10
        Me.txtXklxr.Name = "txtXklxr"
        Me.txtXklxr.ReadOnly = True
        Me.txtXklxr.Size = New System.Drawing.Size(111, 21)
        Me.txtXklxr.TabIndex = 14
        '
        'txtxkmobile
        '
        Me.txtxkmobile.Location = New System.Drawing.Point(71, 42)
        Me.txtxkmobile.MaxLength = 12
        Me.txtxkmobile.Name = "txtxkmobile"
        Me.txtxkmobile.ReadOnly = True
        Me.txtxkmobile.Size = New System.Drawing.Size(98, 21)
        Me.txtxkmobile.TabIndex = 15
        '
        'txtXkDph
        '
        Me.txtXkDph.Location = New System.Drawing.Point(581, 79)
        Me.txtXkDph.Name = "txtXkDph"
        Me.txtXkDph.ReadOnly = True
        Me.txtXkDph.Size = New System.Drawing.Size(126, 21)
        Me.txtXkDph.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label1.Location = New System.Drawing.Point(836, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 12)
        Me.Label1.TabIndex = 452
        Me.Label1.Text = "注: (*)表示必须输入"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.txtClxz)
        Me.GroupBox1.Controls.Add(Me.txtDmsPZH)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.txtXklxr)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.txtxkmobile)
        Me.GroupBox1.Controls.Add(Me.Label53)
        Me.GroupBox1.Controls.Add(Me.TxtXkkhmc)
        Me.GroupBox1.Controls.Add(Me.Label52)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.txtXkpzh)
        Me.GroupBox1.Controls.Add(Me.lblDph)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.txtXkcllx)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.TxtXklzrq)
        Me.GroupBox1.Controls.Add(Me.TxtXklxdh)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(884, 71)
        Me.GroupBox1.TabIndex = 991
        Me.GroupBox1.TabStop = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(546, 46)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(53, 12)
        Me.Label36.TabIndex = 995
        Me.Label36.Text = "车辆性质"
        '
        'txtClxz
        '
        Me.txtClxz.Location = New System.Drawing.Point(601, 42)
        Me.txtClxz.Name = "txtClxz"
        Me.txtClxz.ReadOnly = True
        Me.txtClxz.Size = New System.Drawing.Size(101, 21)
        Me.txtClxz.TabIndex = 994
        '
        'txtDmsPZH
        '
        Me.txtDmsPZH.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDmsPZH.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txtDmsPZH.Location = New System.Drawing.Point(791, 42)
        Me.txtDmsPZH.MaxLength = 14
        Me.txtDmsPZH.Name = "txtDmsPZH"
        Me.txtDmsPZH.ReadOnly = True
        Me.txtDmsPZH.Size = New System.Drawing.Size(85, 21)
        Me.txtDmsPZH.TabIndex = 451
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(708, 46)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(77, 12)
        Me.Label35.TabIndex = 450
        Me.Label35.Text = "新系统牌照号"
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
        Me.GroupBox2.Controls.Add(Me.lblGsyhl)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.tx_gshj)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.tx_xlclhj)
        Me.GroupBox2.Controls.Add(Me.tx_qthj)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 164)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 133)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        '
        'txtclyh
        '
        Me.txtclyh.Location = New System.Drawing.Point(269, 94)
        Me.txtclyh.Name = "txtclyh"
        Me.txtclyh.ReadOnly = True
        Me.txtclyh.Size = New System.Drawing.Size(71, 21)
        Me.txtclyh.TabIndex = 5
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label33.Location = New System.Drawing.Point(179, 98)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 12)
        Me.Label33.TabIndex = 496
        Me.Label33.Text = "材料其他优惠"
        '
        'txtGsyh
        '
        Me.txtGsyh.Location = New System.Drawing.Point(92, 94)
        Me.txtGsyh.Name = "txtGsyh"
        Me.txtGsyh.ReadOnly = True
        Me.txtGsyh.Size = New System.Drawing.Size(73, 21)
        Me.txtGsyh.TabIndex = 4
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label32.Location = New System.Drawing.Point(9, 98)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(77, 12)
        Me.Label32.TabIndex = 494
        Me.Label32.Text = "工时其他优惠"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label6.Location = New System.Drawing.Point(345, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 463
        Me.Label6.Text = "其他费用"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(179, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 12)
        Me.Label21.TabIndex = 492
        Me.Label21.Text = "参与抵扣工时券"
        '
        'txt_cardGsq
        '
        Me.txt_cardGsq.Location = New System.Drawing.Point(270, 19)
        Me.txt_cardGsq.Name = "txt_cardGsq"
        Me.txt_cardGsq.ReadOnly = True
        Me.txt_cardGsq.Size = New System.Drawing.Size(70, 21)
        Me.txt_cardGsq.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label5.Location = New System.Drawing.Point(9, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 461
        Me.Label5.Text = "材料费"
        '
        'tx_gshj
        '
        Me.tx_gshj.Location = New System.Drawing.Point(71, 19)
        Me.tx_gshj.Name = "tx_gshj"
        Me.tx_gshj.ReadOnly = True
        Me.tx_gshj.Size = New System.Drawing.Size(98, 21)
        Me.tx_gshj.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label4.Location = New System.Drawing.Point(9, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 460
        Me.Label4.Text = "工时费"
        '
        'tx_xlclhj
        '
        Me.tx_xlclhj.Location = New System.Drawing.Point(71, 55)
        Me.tx_xlclhj.Name = "tx_xlclhj"
        Me.tx_xlclhj.ReadOnly = True
        Me.tx_xlclhj.Size = New System.Drawing.Size(98, 21)
        Me.tx_xlclhj.TabIndex = 3
        '
        'tx_qthj
        '
        Me.tx_qthj.Location = New System.Drawing.Point(407, 94)
        Me.tx_qthj.Name = "tx_qthj"
        Me.tx_qthj.ReadOnly = True
        Me.tx_qthj.Size = New System.Drawing.Size(93, 21)
        Me.tx_qthj.TabIndex = 6
        '
        'tx_xsclhj
        '
        Me.tx_xsclhj.Location = New System.Drawing.Point(136, 493)
        Me.tx_xsclhj.Name = "tx_xsclhj"
        Me.tx_xsclhj.ReadOnly = True
        Me.tx_xsclhj.Size = New System.Drawing.Size(98, 21)
        Me.tx_xsclhj.TabIndex = 4
        Me.tx_xsclhj.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label10.Location = New System.Drawing.Point(74, 496)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 471
        Me.Label10.Text = "销售配件费"
        Me.Label10.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.ED_GSF)
        Me.GroupBox7.Controls.Add(Me.ED_XLPJJE)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Location = New System.Drawing.Point(514, 164)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(375, 83)
        Me.GroupBox7.TabIndex = 491
        Me.GroupBox7.TabStop = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(192, 192, 255)
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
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
        Me.Label8.Location = New System.Drawing.Point(32, 55)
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
        Me.ED_XLPJJE.Location = New System.Drawing.Point(79, 52)
        Me.ED_XLPJJE.Name = "ED_XLPJJE"
        Me.ED_XLPJJE.ReadOnly = True
        Me.ED_XLPJJE.Size = New System.Drawing.Size(170, 21)
        Me.ED_XLPJJE.TabIndex = 24
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label27.Location = New System.Drawing.Point(251, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(119, 42)
        Me.Label27.TabIndex = 493
        Me.Label27.Text = "注: 工时优惠遵循先      抵扣再打折的原      则"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(353, 462)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 469
        Me.Label7.Text = "销售费"
        Me.Label7.Visible = False
        '
        'tx_ssqthj
        '
        Me.tx_ssqthj.Location = New System.Drawing.Point(593, 457)
        Me.tx_ssqthj.Name = "tx_ssqthj"
        Me.tx_ssqthj.ReadOnly = True
        Me.tx_ssqthj.Size = New System.Drawing.Size(99, 21)
        Me.tx_ssqthj.TabIndex = 27
        Me.tx_ssqthj.Visible = False
        '
        'ED_XSPJJE
        '
        Me.ED_XSPJJE.Location = New System.Drawing.Point(398, 458)
        Me.ED_XSPJJE.Name = "ED_XSPJJE"
        Me.ED_XSPJJE.ReadOnly = True
        Me.ED_XSPJJE.Size = New System.Drawing.Size(123, 21)
        Me.ED_XSPJJE.TabIndex = 26
        Me.ED_XSPJJE.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(536, 462)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 481
        Me.Label12.Text = "其他费用"
        Me.Label12.Visible = False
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
        'txt_cardGsqDk
        '
        Me.txt_cardGsqDk.Location = New System.Drawing.Point(103, 11)
        Me.txt_cardGsqDk.Name = "txt_cardGsqDk"
        Me.txt_cardGsqDk.ReadOnly = True
        Me.txt_cardGsqDk.Size = New System.Drawing.Size(99, 21)
        Me.txt_cardGsqDk.TabIndex = 28
        '
        'txt_CardXj
        '
        Me.txt_CardXj.Location = New System.Drawing.Point(275, 35)
        Me.txt_CardXj.Name = "txt_CardXj"
        Me.txt_CardXj.ReadOnly = True
        Me.txt_CardXj.Size = New System.Drawing.Size(94, 21)
        Me.txt_CardXj.TabIndex = 30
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
        'txt_cardDjq
        '
        Me.txt_cardDjq.Location = New System.Drawing.Point(103, 33)
        Me.txt_cardDjq.Name = "txt_cardDjq"
        Me.txt_cardDjq.ReadOnly = True
        Me.txt_cardDjq.Size = New System.Drawing.Size(99, 21)
        Me.txt_cardDjq.TabIndex = 29
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(32, 38)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 12)
        Me.Label20.TabIndex = 493
        Me.Label20.Text = "代金券抵扣"
        '
        'txtJsdjh
        '
        Me.txtJsdjh.Location = New System.Drawing.Point(71, 15)
        Me.txtJsdjh.MaxLength = 30
        Me.txtJsdjh.Name = "txtJsdjh"
        Me.txtJsdjh.ReadOnly = True
        Me.txtJsdjh.Size = New System.Drawing.Size(98, 21)
        Me.txtJsdjh.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 456
        Me.Label2.Text = "结算单号"
        '
        'txtWtsh
        '
        Me.txtWtsh.Location = New System.Drawing.Point(268, 15)
        Me.txtWtsh.MaxLength = 11
        Me.txtWtsh.Name = "txtWtsh"
        Me.txtWtsh.ReadOnly = True
        Me.txtWtsh.Size = New System.Drawing.Size(183, 21)
        Me.txtWtsh.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(177, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 12)
        Me.Label3.TabIndex = 458
        Me.Label3.Text = "委托工单号(*)"
        '
        'Ed_Zje
        '
        Me.Ed_Zje.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Ed_Zje.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Ed_Zje.Location = New System.Drawing.Point(70, 18)
        Me.Ed_Zje.Name = "Ed_Zje"
        Me.Ed_Zje.ReadOnly = True
        Me.Ed_Zje.Size = New System.Drawing.Size(96, 21)
        Me.Ed_Zje.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label15.Location = New System.Drawing.Point(10, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 15)
        Me.Label15.TabIndex = 483
        Me.Label15.Text = "总金额"
        '
        'ED_SKJE
        '
        Me.ED_SKJE.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ED_SKJE.ForeColor = System.Drawing.Color.Red
        Me.ED_SKJE.Location = New System.Drawing.Point(787, 18)
        Me.ED_SKJE.Name = "ED_SKJE"
        Me.ED_SKJE.ReadOnly = True
        Me.ED_SKJE.Size = New System.Drawing.Size(92, 21)
        Me.ED_SKJE.TabIndex = 7
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(718, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 15)
        Me.Label16.TabIndex = 485
        Me.Label16.Text = "本次收款"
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
        Me.GroupBox4.Location = New System.Drawing.Point(5, 299)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(884, 48)
        Me.GroupBox4.TabIndex = 487
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "合计"
        '
        'txtql
        '
        Me.txtql.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.txtql.Location = New System.Drawing.Point(662, 18)
        Me.txtql.Name = "txtql"
        Me.txtql.ReadOnly = True
        Me.txtql.Size = New System.Drawing.Size(50, 21)
        Me.txtql.TabIndex = 492
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label30.Location = New System.Drawing.Point(624, 21)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 15)
        Me.Label30.TabIndex = 493
        Me.Label30.Text = "去零"
        '
        'txtDkhj
        '
        Me.txtDkhj.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.txtDkhj.Location = New System.Drawing.Point(388, 18)
        Me.txtDkhj.Name = "txtDkhj"
        Me.txtDkhj.ReadOnly = True
        Me.txtDkhj.Size = New System.Drawing.Size(81, 21)
        Me.txtDkhj.TabIndex = 33
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label24.Location = New System.Drawing.Point(314, 21)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(71, 15)
        Me.Label24.TabIndex = 491
        Me.Label24.Text = "抵扣金额"
        '
        'Ed_bcyszk
        '
        Me.Ed_bcyszk.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Ed_bcyszk.Location = New System.Drawing.Point(542, 18)
        Me.Ed_bcyszk.Name = "Ed_bcyszk"
        Me.Ed_bcyszk.ReadOnly = True
        Me.Ed_bcyszk.Size = New System.Drawing.Size(81, 21)
        Me.Ed_bcyszk.TabIndex = 34
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label22.Location = New System.Drawing.Point(468, 21)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 15)
        Me.Label22.TabIndex = 489
        Me.Label22.Text = "应收金额"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.Label17.Location = New System.Drawing.Point(167, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 15)
        Me.Label17.TabIndex = 487
        Me.Label17.Text = "优惠金额"
        '
        'ED_YHJE
        '
        Me.ED_YHJE.ForeColor = System.Drawing.Color.FromArgb(0, 0, 160)
        Me.ED_YHJE.Location = New System.Drawing.Point(237, 18)
        Me.ED_YHJE.Name = "ED_YHJE"
        Me.ED_YHJE.ReadOnly = True
        Me.ED_YHJE.Size = New System.Drawing.Size(72, 21)
        Me.ED_YHJE.TabIndex = 32
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 488
        Me.Label18.Text = "结算说明"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.txtRemark)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 337)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(884, 75)
        Me.GroupBox5.TabIndex = 489
        Me.GroupBox5.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbxllx)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Controls.Add(Me.btnWts)
        Me.GroupBox6.Controls.Add(Me.CmbJslx)
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Controls.Add(Me.txtWtsh)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.txtJsdjh)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 126)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(884, 47)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        '
        'cmbxllx
        '
        Me.cmbxllx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxllx.Enabled = False
        Me.cmbxllx.FormattingEnabled = True
        Me.cmbxllx.Location = New System.Drawing.Point(728, 15)
        Me.cmbxllx.Name = "cmbxllx"
        Me.cmbxllx.Size = New System.Drawing.Size(148, 20)
        Me.cmbxllx.TabIndex = 463
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(673, 19)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(53, 12)
        Me.Label34.TabIndex = 462
        Me.Label34.Text = "修理类型"
        '
        'btnWts
        '
        Me.btnWts.Enabled = False
        Me.btnWts.Location = New System.Drawing.Point(454, 14)
        Me.btnWts.Name = "btnWts"
        Me.btnWts.Size = New System.Drawing.Size(41, 23)
        Me.btnWts.TabIndex = 461
        Me.btnWts.Text = "选择"
        Me.btnWts.UseVisualStyleBackColor = True
        '
        'CmbJslx
        '
        Me.CmbJslx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJslx.Enabled = False
        Me.CmbJslx.FormattingEnabled = True
        Me.CmbJslx.Items.AddRange(New Object() {"维修保养", "钣金油漆"})
        Me.CmbJslx.Location = New System.Drawing.Point(581, 15)
        Me.CmbJslx.Name = "CmbJslx"
        Me.CmbJslx.Size = New System.Drawing.Size(88, 20)
        Me.CmbJslx.TabIndex = 1
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(506, 19)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(71, 12)
        Me.Label44.TabIndex = 460
        Me.Label44.Text = "结算类型(*)"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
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
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txt_CardJf)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.txt_cardDjq)
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.Label23)
        Me.GroupBox8.Controls.Add(Me.txt_CardXj)
        Me.GroupBox8.Controls.Add(Me.txt_cardGsqDk)
        Me.GroupBox8.Location = New System.Drawing.Point(514, 240)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(375, 59)
        Me.GroupBox8.TabIndex = 490
        Me.GroupBox8.TabStop = False
        '
        'txt_CardJf
        '
        Me.txt_CardJf.Location = New System.Drawing.Point(275, 11)
        Me.txt_CardJf.Name = "txt_CardJf"
        Me.txt_CardJf.ReadOnly = True
        Me.txt_CardJf.Size = New System.Drawing.Size(95, 21)
        Me.txt_CardJf.TabIndex = 504
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(213, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 503
        Me.Label14.Text = "积分抵扣"
        '
        'cmbDph
        '
        Me.cmbDph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDph.Enabled = False
        Me.cmbDph.FormattingEnabled = True
        Me.cmbDph.Location = New System.Drawing.Point(581, 79)
        Me.cmbDph.Name = "cmbDph"
        Me.cmbDph.Size = New System.Drawing.Size(124, 20)
        Me.cmbDph.TabIndex = 992
        '
        'tcList
        '
        Me.tcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcList.Controls.Add(Me.tpKnxx)
        Me.tcList.Controls.Add(Me.tpWxxm)
        Me.tcList.Controls.Add(Me.tpWxpj)
        Me.tcList.Location = New System.Drawing.Point(5, 418)
        Me.tcList.Name = "tcList"
        Me.tcList.SelectedIndex = 0
        Me.tcList.Size = New System.Drawing.Size(884, 226)
        Me.tcList.TabIndex = 995
        '
        'tpKnxx
        '
        Me.tpKnxx.BackColor = System.Drawing.SystemColors.Control
        Me.tpKnxx.Controls.Add(Me.DgvCardPack)
        Me.tpKnxx.Controls.Add(Me.lblKyed)
        Me.tpKnxx.Location = New System.Drawing.Point(4, 22)
        Me.tpKnxx.Name = "tpKnxx"
        Me.tpKnxx.Padding = New System.Windows.Forms.Padding(3)
        Me.tpKnxx.Size = New System.Drawing.Size(876, 200)
        Me.tpKnxx.TabIndex = 0
        Me.tpKnxx.Text = "卡内信息"
        '
        'DgvCardPack
        '
        Me.DgvCardPack.AllowUserToAddRows = False
        Me.DgvCardPack.AllowUserToDeleteRows = False
        Me.DgvCardPack.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvCardPack.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvCardPack.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Colbcsysl, Me.Colxmmc, Me.ColXmlb, Me.ColTcmc, Me.Colxmsl, Me.colYxq, Me.colBzsm, Me.colSSTName, Me.Colxmdj, Me.ColNo, Me.colpackno, Me.colItemno, Me.Colvalidlimit, Me.colvaliddays, Me.collimittype, Me.ColKjtc})
        Me.DgvCardPack.Location = New System.Drawing.Point(3, 5)
        Me.DgvCardPack.Name = "DgvCardPack"
        Me.DgvCardPack.RowHeadersWidth = 5
        Me.DgvCardPack.RowTemplate.Height = 23
        Me.DgvCardPack.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DgvCardPack.Size = New System.Drawing.Size(868, 174)
        Me.DgvCardPack.TabIndex = 9
        '
        'Colbcsysl
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(255, 192, 128)
        Me.Colbcsysl.DefaultCellStyle = DataGridViewCellStyle1
        Me.Colbcsysl.HeaderText = "本次使用金额↓"
        Me.Colbcsysl.Name = "Colbcsysl"
        Me.Colbcsysl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Colxmmc
        '
        Me.Colxmmc.HeaderText = "项目名称"
        Me.Colxmmc.Name = "Colxmmc"
        Me.Colxmmc.Width = 90
        '
        'ColXmlb
        '
        Me.ColXmlb.HeaderText = "项目类别"
        Me.ColXmlb.Name = "ColXmlb"
        Me.ColXmlb.Width = 90
        '
        'ColTcmc
        '
        Me.ColTcmc.HeaderText = "套餐名称"
        Me.ColTcmc.Name = "ColTcmc"
        Me.ColTcmc.Width = 200
        '
        'Colxmsl
        '
        Me.Colxmsl.HeaderText = "卡内可用项目数量(金额)"
        Me.Colxmsl.Name = "Colxmsl"
        Me.Colxmsl.Width = 160
        '
        'colYxq
        '
        Me.colYxq.HeaderText = "有效期"
        Me.colYxq.Name = "colYxq"
        Me.colYxq.Width = 90
        '
        'colBzsm
        '
        Me.colBzsm.HeaderText = "备注说明"
        Me.colBzsm.Name = "colBzsm"
        Me.colBzsm.Width = 200
        '
        'colSSTName
        '
        Me.colSSTName.HeaderText = "发放网点"
        Me.colSSTName.Name = "colSSTName"
        Me.colSSTName.Visible = False
        Me.colSSTName.Width = 200
        '
        'Colxmdj
        '
        Me.Colxmdj.HeaderText = "项目单价"
        Me.Colxmdj.Name = "Colxmdj"
        Me.Colxmdj.Visible = False
        '
        'ColNo
        '
        Me.ColNo.HeaderText = "单据"
        Me.ColNo.Name = "ColNo"
        Me.ColNo.Visible = False
        '
        'colpackno
        '
        Me.colpackno.HeaderText = "套餐编号"
        Me.colpackno.Name = "colpackno"
        Me.colpackno.Visible = False
        '
        'colItemno
        '
        Me.colItemno.HeaderText = "项目编号"
        Me.colItemno.Name = "colItemno"
        Me.colItemno.Visible = False
        '
        'Colvalidlimit
        '
        Me.Colvalidlimit.HeaderText = "有效期标识"
        Me.Colvalidlimit.Name = "Colvalidlimit"
        Me.Colvalidlimit.Visible = False
        '
        'colvaliddays
        '
        Me.colvaliddays.HeaderText = "有效天数"
        Me.colvaliddays.Name = "colvaliddays"
        Me.colvaliddays.Visible = False
        '
        'collimittype
        '
        Me.collimittype.HeaderText = "有效期类型"
        Me.collimittype.Name = "collimittype"
        Me.collimittype.Visible = False
        '
        'ColKjtc
        '
        Me.ColKjtc.HeaderText = "快捷套餐标识"
        Me.ColKjtc.Name = "ColKjtc"
        Me.ColKjtc.Visible = False
        '
        'lblKyed
        '
        Me.lblKyed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblKyed.AutoSize = True
        Me.lblKyed.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblKyed.ForeColor = System.Drawing.Color.Red
        Me.lblKyed.Location = New System.Drawing.Point(3, 183)
        Me.lblKyed.Name = "lblKyed"
        Me.lblKyed.Size = New System.Drawing.Size(309, 12)
        Me.lblKyed.TabIndex = 993
        Me.lblKyed.Text = "本次可用工时券额度: 0 元  可用代金券额度: 0 元"
        '
        'tpWxxm
        '
        Me.tpWxxm.BackColor = System.Drawing.SystemColors.Control
        Me.tpWxxm.Controls.Add(Me.chkSelAll_Xlgw)
        Me.tpWxxm.Controls.Add(Me.dgvXlgw)
        Me.tpWxxm.Location = New System.Drawing.Point(4, 22)
        Me.tpWxxm.Name = "tpWxxm"
        Me.tpWxxm.Padding = New System.Windows.Forms.Padding(3)
        Me.tpWxxm.Size = New System.Drawing.Size(876, 200)
        Me.tpWxxm.TabIndex = 1
        Me.tpWxxm.Text = "维修项目(参与折扣:0.00)"
        '
        'chkSelAll_Xlgw
        '
        Me.chkSelAll_Xlgw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSelAll_Xlgw.AutoSize = True
        Me.chkSelAll_Xlgw.Checked = True
        Me.chkSelAll_Xlgw.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelAll_Xlgw.Location = New System.Drawing.Point(7, 179)
        Me.chkSelAll_Xlgw.Name = "chkSelAll_Xlgw"
        Me.chkSelAll_Xlgw.Size = New System.Drawing.Size(48, 16)
        Me.chkSelAll_Xlgw.TabIndex = 13
        Me.chkSelAll_Xlgw.Text = "全选"
        Me.chkSelAll_Xlgw.UseVisualStyleBackColor = True
        '
        'dgvXlgw
        '
        Me.dgvXlgw.AllowUserToAddRows = False
        Me.dgvXlgw.AllowUserToDeleteRows = False
        Me.dgvXlgw.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvXlgw.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvXlgw.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colXlgw_Cyzk, Me.colXlgw_Xllx, Me.colXlgw_Gwh, Me.colXlgw_Gwmc, Me.colXlgw_Gsdj, Me.colXlgw_Xlgs, Me.colXlgw_Zqgsf, Me.colXlgw_Zhgsf})
        Me.dgvXlgw.Location = New System.Drawing.Point(4, 4)
        Me.dgvXlgw.Name = "dgvXlgw"
        Me.dgvXlgw.RowHeadersWidth = 5
        Me.dgvXlgw.RowTemplate.Height = 23
        Me.dgvXlgw.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvXlgw.Size = New System.Drawing.Size(872, 170)
        Me.dgvXlgw.TabIndex = 10
        '
        'colXlgw_Cyzk
        '
        Me.colXlgw_Cyzk.HeaderText = "参与折扣"
        Me.colXlgw_Cyzk.Name = "colXlgw_Cyzk"
        Me.colXlgw_Cyzk.Width = 80
        '
        'colXlgw_Xllx
        '
        Me.colXlgw_Xllx.HeaderText = "修理类型"
        Me.colXlgw_Xllx.Name = "colXlgw_Xllx"
        Me.colXlgw_Xllx.ReadOnly = True
        Me.colXlgw_Xllx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colXlgw_Gwh
        '
        Me.colXlgw_Gwh.HeaderText = "工位号"
        Me.colXlgw_Gwh.Name = "colXlgw_Gwh"
        Me.colXlgw_Gwh.ReadOnly = True
        Me.colXlgw_Gwh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colXlgw_Gwmc
        '
        Me.colXlgw_Gwmc.HeaderText = "工位名称"
        Me.colXlgw_Gwmc.Name = "colXlgw_Gwmc"
        Me.colXlgw_Gwmc.ReadOnly = True
        Me.colXlgw_Gwmc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colXlgw_Gwmc.Width = 140
        '
        'colXlgw_Gsdj
        '
        Me.colXlgw_Gsdj.HeaderText = "工时单价"
        Me.colXlgw_Gsdj.Name = "colXlgw_Gsdj"
        Me.colXlgw_Gsdj.ReadOnly = True
        Me.colXlgw_Gsdj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colXlgw_Gsdj.Width = 80
        '
        'colXlgw_Xlgs
        '
        Me.colXlgw_Xlgs.HeaderText = "修理工时"
        Me.colXlgw_Xlgs.Name = "colXlgw_Xlgs"
        Me.colXlgw_Xlgs.ReadOnly = True
        Me.colXlgw_Xlgs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colXlgw_Xlgs.Width = 80
        '
        'colXlgw_Zqgsf
        '
        Me.colXlgw_Zqgsf.HeaderText = "应收工时费"
        Me.colXlgw_Zqgsf.Name = "colXlgw_Zqgsf"
        Me.colXlgw_Zqgsf.ReadOnly = True
        Me.colXlgw_Zqgsf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colXlgw_Zhgsf
        '
        Me.colXlgw_Zhgsf.HeaderText = "实收工时费"
        Me.colXlgw_Zhgsf.Name = "colXlgw_Zhgsf"
        Me.colXlgw_Zhgsf.ReadOnly = True
        Me.colXlgw_Zhgsf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tpWxpj
        '
        Me.tpWxpj.BackColor = System.Drawing.SystemColors.Control
        Me.tpWxpj.Controls.Add(Me.chkSelAll_Wxpj)
        Me.tpWxpj.Controls.Add(Me.dgvWxpj)
        Me.tpWxpj.Location = New System.Drawing.Point(4, 22)
        Me.tpWxpj.Name = "tpWxpj"
        Me.tpWxpj.Size = New System.Drawing.Size(876, 200)
        Me.tpWxpj.TabIndex = 2
        Me.tpWxpj.Text = "维修配件(参与折扣:0.00)"
        '
        'chkSelAll_Wxpj
        '
        Me.chkSelAll_Wxpj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSelAll_Wxpj.AutoSize = True
        Me.chkSelAll_Wxpj.Checked = True
        Me.chkSelAll_Wxpj.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelAll_Wxpj.Location = New System.Drawing.Point(8, 180)
        Me.chkSelAll_Wxpj.Name = "chkSelAll_Wxpj"
        Me.chkSelAll_Wxpj.Size = New System.Drawing.Size(48, 16)
        Me.chkSelAll_Wxpj.TabIndex = 12
        Me.chkSelAll_Wxpj.Text = "全选"
        Me.chkSelAll_Wxpj.UseVisualStyleBackColor = True
        '
        'dgvWxpj
        '
        Me.dgvWxpj.AllowUserToAddRows = False
        Me.dgvWxpj.AllowUserToDeleteRows = False
        Me.dgvWxpj.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvWxpj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWxpj.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colWxpj_Cyzk, Me.colWxpj_Xllx, Me.colWxpj_Ckdm, Me.colWxpj_Pjdm, Me.colWxpj_Pjmc, Me.colWxpj_Dj, Me.colWxpj_Sl, Me.colWxpj_Jehj, Me.colWxpj_Zhje})
        Me.dgvWxpj.Location = New System.Drawing.Point(4, 5)
        Me.dgvWxpj.Name = "dgvWxpj"
        Me.dgvWxpj.RowHeadersWidth = 5
        Me.dgvWxpj.RowTemplate.Height = 23
        Me.dgvWxpj.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvWxpj.Size = New System.Drawing.Size(872, 169)
        Me.dgvWxpj.TabIndex = 11
        '
        'colWxpj_Cyzk
        '
        Me.colWxpj_Cyzk.HeaderText = "参与折扣"
        Me.colWxpj_Cyzk.Name = "colWxpj_Cyzk"
        Me.colWxpj_Cyzk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colWxpj_Cyzk.Width = 80
        '
        'colWxpj_Xllx
        '
        Me.colWxpj_Xllx.HeaderText = "修理类型"
        Me.colWxpj_Xllx.Name = "colWxpj_Xllx"
        Me.colWxpj_Xllx.ReadOnly = True
        Me.colWxpj_Xllx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colWxpj_Ckdm
        '
        Me.colWxpj_Ckdm.HeaderText = "仓库代码"
        Me.colWxpj_Ckdm.Name = "colWxpj_Ckdm"
        Me.colWxpj_Ckdm.ReadOnly = True
        Me.colWxpj_Ckdm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colWxpj_Pjdm
        '
        Me.colWxpj_Pjdm.HeaderText = "配件代码"
        Me.colWxpj_Pjdm.Name = "colWxpj_Pjdm"
        Me.colWxpj_Pjdm.ReadOnly = True
        Me.colWxpj_Pjdm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colWxpj_Pjdm.Width = 120
        '
        'colWxpj_Pjmc
        '
        Me.colWxpj_Pjmc.HeaderText = "配件名称"
        Me.colWxpj_Pjmc.Name = "colWxpj_Pjmc"
        Me.colWxpj_Pjmc.ReadOnly = True
        Me.colWxpj_Pjmc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colWxpj_Pjmc.Width = 120
        '
        'colWxpj_Dj
        '
        Me.colWxpj_Dj.HeaderText = "发料单价"
        Me.colWxpj_Dj.Name = "colWxpj_Dj"
        Me.colWxpj_Dj.ReadOnly = True
        Me.colWxpj_Dj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colWxpj_Dj.Width = 80
        '
        'colWxpj_Sl
        '
        Me.colWxpj_Sl.HeaderText = "数量"
        Me.colWxpj_Sl.Name = "colWxpj_Sl"
        Me.colWxpj_Sl.ReadOnly = True
        Me.colWxpj_Sl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colWxpj_Sl.Width = 80
        '
        'colWxpj_Jehj
        '
        Me.colWxpj_Jehj.HeaderText = "销售金额"
        Me.colWxpj_Jehj.Name = "colWxpj_Jehj"
        Me.colWxpj_Jehj.ReadOnly = True
        Me.colWxpj_Jehj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colWxpj_Jehj.Width = 80
        '
        'colWxpj_Zhje
        '
        Me.colWxpj_Zhje.HeaderText = "实收金额"
        Me.colWxpj_Zhje.Name = "colWxpj_Zhje"
        Me.colWxpj_Zhje.ReadOnly = True
        Me.colWxpj_Zhje.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colWxpj_Zhje.Width = 80
        '
        'FrmIcYwjs_WK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(959, 646)
        Me.Controls.Add(Me.tcList)
        Me.Controls.Add(Me.cmbDph)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.tx_ssqthj)
        Me.Controls.Add(Me.ED_XSPJJE)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtXsyhl)
        Me.Controls.Add(Me.txtXkDph)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.tx_xsclhj)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox8)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcYwjs_WK"
        Me.ShowInTaskbar = False
        Me.Text = "会员维修结算(无卡)"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.tcList.ResumeLayout(False)
        Me.tpKnxx.ResumeLayout(False)
        Me.tpKnxx.PerformLayout()
        CType(Me.DgvCardPack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWxxm.ResumeLayout(False)
        Me.tpWxxm.PerformLayout()
        CType(Me.dgvXlgw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWxpj.ResumeLayout(False)
        Me.tpWxpj.PerformLayout()
        CType(Me.dgvWxpj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    '''<summary>
    '''GroupBox3 控件。
    '''</summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

    '''<summary>
    '''lblMsg 控件。
    '''</summary>
    Friend WithEvents lblMsg As System.Windows.Forms.Label

    '''<summary>
    '''txtTotalJf 控件。
    '''</summary>
    Friend WithEvents txtTotalJf As System.Windows.Forms.TextBox

    '''<summary>
    '''Label28 控件。
    '''</summary>
    Friend WithEvents Label28 As System.Windows.Forms.Label

    '''<summary>
    '''Txtpoint 控件。
    '''</summary>
    Friend WithEvents Txtpoint As System.Windows.Forms.TextBox

    '''<summary>
    '''Label29 控件。
    '''</summary>
    Friend WithEvents Label29 As System.Windows.Forms.Label

    '''<summary>
    '''TxtXkIckh 控件。
    '''</summary>
    Friend WithEvents TxtXkIckh As System.Windows.Forms.TextBox

    '''<summary>
    '''TxtXkClass 控件。
    '''</summary>
    Friend WithEvents TxtXkClass As System.Windows.Forms.TextBox

    '''<summary>
    '''Label31 控件。
    '''</summary>
    Friend WithEvents Label31 As System.Windows.Forms.Label

    '''<summary>
    '''Label49 控件。
    '''</summary>
    Friend WithEvents Label49 As System.Windows.Forms.Label

    '''<summary>
    '''Label13 控件。
    '''</summary>
    Friend WithEvents Label13 As System.Windows.Forms.Label

    '''<summary>
    '''txtPjyhl 控件。
    '''</summary>
    Friend WithEvents txtPjyhl As System.Windows.Forms.TextBox

    '''<summary>
    '''Label11 控件。
    '''</summary>
    Friend WithEvents Label11 As System.Windows.Forms.Label

    '''<summary>
    '''txtXsyhl 控件。
    '''</summary>
    Friend WithEvents txtXsyhl As System.Windows.Forms.TextBox

    '''<summary>
    '''txtGsyhl 控件。
    '''</summary>
    Friend WithEvents txtGsyhl As System.Windows.Forms.TextBox

    '''<summary>
    '''lblGsyhl 控件。
    '''</summary>
    Friend WithEvents lblGsyhl As System.Windows.Forms.Label

    '''<summary>
    '''btnPrint_dj 控件。
    '''</summary>
    Friend WithEvents btnPrint_dj As System.Windows.Forms.ToolStripButton

    '''<summary>
    '''BtnPrint 控件。
    '''</summary>
    Friend WithEvents BtnPrint As System.Windows.Forms.ToolStripButton

    '''<summary>
    '''btnDxfs 控件。
    '''</summary>
    Friend WithEvents btnDxfs As System.Windows.Forms.ToolStripButton

    '''<summary>
    '''ToolStripSeparator5 控件。
    '''</summary>
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

    '''<summary>
    '''btnKnls 控件。
    '''</summary>
    Friend WithEvents btnKnls As System.Windows.Forms.ToolStripButton

    '''<summary>
    '''cmdExit 控件。
    '''</summary>
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton

    '''<summary>
    '''txtXkpzh 控件。
    '''</summary>
    Friend WithEvents txtXkpzh As System.Windows.Forms.TextBox

    '''<summary>
    '''lblDph 控件。
    '''</summary>
    Friend WithEvents lblDph As System.Windows.Forms.Label

    '''<summary>
    '''TxtXkkhmc 控件。
    '''</summary>
    Friend WithEvents TxtXkkhmc As System.Windows.Forms.TextBox

    '''<summary>
    '''Label50 控件。
    '''</summary>
    Friend WithEvents Label50 As System.Windows.Forms.Label

    '''<summary>
    '''Label52 控件。
    '''</summary>
    Friend WithEvents Label52 As System.Windows.Forms.Label

    '''<summary>
    '''TxtXklxdh 控件。
    '''</summary>
    Friend WithEvents TxtXklxdh As System.Windows.Forms.TextBox

    '''<summary>
    '''Label53 控件。
    '''</summary>
    Friend WithEvents Label53 As System.Windows.Forms.Label

    '''<summary>
    '''txtRemark 控件。
    '''</summary>
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox

    '''<summary>
    '''Label46 控件。
    '''</summary>
    Friend WithEvents Label46 As System.Windows.Forms.Label

    '''<summary>
    '''Label48 控件。
    '''</summary>
    Friend WithEvents Label48 As System.Windows.Forms.Label

    '''<summary>
    '''TxtXklzrq 控件。
    '''</summary>
    Friend WithEvents TxtXklzrq As System.Windows.Forms.TextBox

    '''<summary>
    '''Label39 控件。
    '''</summary>
    Friend WithEvents Label39 As System.Windows.Forms.Label

    '''<summary>
    '''txtXkcllx 控件。
    '''</summary>
    Friend WithEvents txtXkcllx As System.Windows.Forms.TextBox

    '''<summary>
    '''Label40 控件。
    '''</summary>
    Friend WithEvents Label40 As System.Windows.Forms.Label

    '''<summary>
    '''txtXklxr 控件。
    '''</summary>
    Friend WithEvents txtXklxr As System.Windows.Forms.TextBox

    '''<summary>
    '''txtxkmobile 控件。
    '''</summary>
    Friend WithEvents txtxkmobile As System.Windows.Forms.TextBox

    '''<summary>
    '''txtXkDph 控件。
    '''</summary>
    Friend WithEvents txtXkDph As System.Windows.Forms.TextBox

    '''<summary>
    '''Label1 控件。
    '''</summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label

    '''<summary>
    '''GroupBox1 控件。
    '''</summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    '''<summary>
    '''Label36 控件。
    '''</summary>
    Friend WithEvents Label36 As System.Windows.Forms.Label

    '''<summary>
    '''txtClxz 控件。
    '''</summary>
    Friend WithEvents txtClxz As System.Windows.Forms.TextBox

    '''<summary>
    '''txtDmsPZH 控件。
    '''</summary>
    Friend WithEvents txtDmsPZH As System.Windows.Forms.TextBox

    '''<summary>
    '''Label35 控件。
    '''</summary>
    Friend WithEvents Label35 As System.Windows.Forms.Label

    '''<summary>
    '''GroupBox2 控件。
    '''</summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    '''<summary>
    '''txtclyh 控件。
    '''</summary>
    Friend WithEvents txtclyh As System.Windows.Forms.TextBox

    '''<summary>
    '''Label33 控件。
    '''</summary>
    Friend WithEvents Label33 As System.Windows.Forms.Label

    '''<summary>
    '''txtGsyh 控件。
    '''</summary>
    Friend WithEvents txtGsyh As System.Windows.Forms.TextBox

    '''<summary>
    '''Label32 控件。
    '''</summary>
    Friend WithEvents Label32 As System.Windows.Forms.Label

    '''<summary>
    '''Label6 控件。
    '''</summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label

    '''<summary>
    '''Label21 控件。
    '''</summary>
    Friend WithEvents Label21 As System.Windows.Forms.Label

    '''<summary>
    '''txt_cardGsq 控件。
    '''</summary>
    Friend WithEvents txt_cardGsq As System.Windows.Forms.TextBox

    '''<summary>
    '''Label5 控件。
    '''</summary>
    Friend WithEvents Label5 As System.Windows.Forms.Label

    '''<summary>
    '''tx_gshj 控件。
    '''</summary>
    Friend WithEvents tx_gshj As System.Windows.Forms.TextBox

    '''<summary>
    '''Label4 控件。
    '''</summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label

    '''<summary>
    '''tx_xlclhj 控件。
    '''</summary>
    Friend WithEvents tx_xlclhj As System.Windows.Forms.TextBox

    '''<summary>
    '''tx_qthj 控件。
    '''</summary>
    Friend WithEvents tx_qthj As System.Windows.Forms.TextBox

    '''<summary>
    '''tx_xsclhj 控件。
    '''</summary>
    Friend WithEvents tx_xsclhj As System.Windows.Forms.TextBox

    '''<summary>
    '''Label10 控件。
    '''</summary>
    Friend WithEvents Label10 As System.Windows.Forms.Label

    '''<summary>
    '''GroupBox7 控件。
    '''</summary>
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox

    '''<summary>
    '''Label25 控件。
    '''</summary>
    Friend WithEvents Label25 As System.Windows.Forms.Label

    '''<summary>
    '''Label8 控件。
    '''</summary>
    Friend WithEvents Label8 As System.Windows.Forms.Label

    '''<summary>
    '''Label9 控件。
    '''</summary>
    Friend WithEvents Label9 As System.Windows.Forms.Label

    '''<summary>
    '''ED_GSF 控件。
    '''</summary>
    Friend WithEvents ED_GSF As System.Windows.Forms.TextBox

    '''<summary>
    '''ED_XLPJJE 控件。
    '''</summary>
    Friend WithEvents ED_XLPJJE As System.Windows.Forms.TextBox

    '''<summary>
    '''Label27 控件。
    '''</summary>
    Friend WithEvents Label27 As System.Windows.Forms.Label

    '''<summary>
    '''Label7 控件。
    '''</summary>
    Friend WithEvents Label7 As System.Windows.Forms.Label

    '''<summary>
    '''tx_ssqthj 控件。
    '''</summary>
    Friend WithEvents tx_ssqthj As System.Windows.Forms.TextBox

    '''<summary>
    '''ED_XSPJJE 控件。
    '''</summary>
    Friend WithEvents ED_XSPJJE As System.Windows.Forms.TextBox

    '''<summary>
    '''Label12 控件。
    '''</summary>
    Friend WithEvents Label12 As System.Windows.Forms.Label

    '''<summary>
    '''Label23 控件。
    '''</summary>
    Friend WithEvents Label23 As System.Windows.Forms.Label

    '''<summary>
    '''txt_cardGsqDk 控件。
    '''</summary>
    Friend WithEvents txt_cardGsqDk As System.Windows.Forms.TextBox

    '''<summary>
    '''txt_CardXj 控件。
    '''</summary>
    Friend WithEvents txt_CardXj As System.Windows.Forms.TextBox

    '''<summary>
    '''Label19 控件。
    '''</summary>
    Friend WithEvents Label19 As System.Windows.Forms.Label

    '''<summary>
    '''txt_cardDjq 控件。
    '''</summary>
    Friend WithEvents txt_cardDjq As System.Windows.Forms.TextBox

    '''<summary>
    '''Label20 控件。
    '''</summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label

    '''<summary>
    '''txtJsdjh 控件。
    '''</summary>
    Friend WithEvents txtJsdjh As System.Windows.Forms.TextBox

    '''<summary>
    '''Label2 控件。
    '''</summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label

    '''<summary>
    '''txtWtsh 控件。
    '''</summary>
    Friend WithEvents txtWtsh As System.Windows.Forms.TextBox

    '''<summary>
    '''Label3 控件。
    '''</summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label

    '''<summary>
    '''Ed_Zje 控件。
    '''</summary>
    Friend WithEvents Ed_Zje As System.Windows.Forms.TextBox

    '''<summary>
    '''Label15 控件。
    '''</summary>
    Friend WithEvents Label15 As System.Windows.Forms.Label

    '''<summary>
    '''ED_SKJE 控件。
    '''</summary>
    Friend WithEvents ED_SKJE As System.Windows.Forms.TextBox

    '''<summary>
    '''Label16 控件。
    '''</summary>
    Friend WithEvents Label16 As System.Windows.Forms.Label

    '''<summary>
    '''GroupBox4 控件。
    '''</summary>
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

    '''<summary>
    '''txtql 控件。
    '''</summary>
    Friend WithEvents txtql As System.Windows.Forms.TextBox

    '''<summary>
    '''Label30 控件。
    '''</summary>
    Friend WithEvents Label30 As System.Windows.Forms.Label

    '''<summary>
    '''txtDkhj 控件。
    '''</summary>
    Friend WithEvents txtDkhj As System.Windows.Forms.TextBox

    '''<summary>
    '''Label24 控件。
    '''</summary>
    Friend WithEvents Label24 As System.Windows.Forms.Label

    '''<summary>
    '''Ed_bcyszk 控件。
    '''</summary>
    Friend WithEvents Ed_bcyszk As System.Windows.Forms.TextBox

    '''<summary>
    '''Label22 控件。
    '''</summary>
    Friend WithEvents Label22 As System.Windows.Forms.Label

    '''<summary>
    '''Label17 控件。
    '''</summary>
    Friend WithEvents Label17 As System.Windows.Forms.Label

    '''<summary>
    '''ED_YHJE 控件。
    '''</summary>
    Friend WithEvents ED_YHJE As System.Windows.Forms.TextBox

    '''<summary>
    '''Label18 控件。
    '''</summary>
    Friend WithEvents Label18 As System.Windows.Forms.Label

    '''<summary>
    '''GroupBox5 控件。
    '''</summary>
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox

    '''<summary>
    '''GroupBox6 控件。
    '''</summary>
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox

    '''<summary>
    '''cmbxllx 控件。
    '''</summary>
    Friend WithEvents cmbxllx As System.Windows.Forms.ComboBox

    '''<summary>
    '''Label34 控件。
    '''</summary>
    Friend WithEvents Label34 As System.Windows.Forms.Label

    '''<summary>
    '''btnWts 控件。
    '''</summary>
    Friend WithEvents btnWts As System.Windows.Forms.Button

    '''<summary>
    '''CmbJslx 控件。
    '''</summary>
    Friend WithEvents CmbJslx As System.Windows.Forms.ComboBox

    '''<summary>
    '''Label44 控件。
    '''</summary>
    Friend WithEvents Label44 As System.Windows.Forms.Label

    '''<summary>
    '''Label26 控件。
    '''</summary>
    Friend WithEvents Label26 As System.Windows.Forms.Label

    '''<summary>
    '''GroupBox8 控件。
    '''</summary>
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox

    '''<summary>
    '''txt_CardJf 控件。
    '''</summary>
    Friend WithEvents txt_CardJf As System.Windows.Forms.TextBox

    '''<summary>
    '''Label14 控件。
    '''</summary>
    Friend WithEvents Label14 As System.Windows.Forms.Label

    '''<summary>
    '''cmbDph 控件。
    '''</summary>
    Friend WithEvents cmbDph As System.Windows.Forms.ComboBox

    '''<summary>
    '''tcList 控件。
    '''</summary>
    Friend WithEvents tcList As System.Windows.Forms.TabControl

    '''<summary>
    '''tpKnxx 控件。
    '''</summary>
    Friend WithEvents tpKnxx As System.Windows.Forms.TabPage

    '''<summary>
    '''DgvCardPack 控件。
    '''</summary>
    Friend WithEvents DgvCardPack As System.Windows.Forms.DataGridView

    '''<summary>
    '''Colbcsysl 控件。
    '''</summary>
    Friend WithEvents Colbcsysl As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''Colxmmc 控件。
    '''</summary>
    Friend WithEvents Colxmmc As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''ColXmlb 控件。
    '''</summary>
    Friend WithEvents ColXmlb As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''ColTcmc 控件。
    '''</summary>
    Friend WithEvents ColTcmc As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''Colxmsl 控件。
    '''</summary>
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colYxq 控件。
    '''</summary>
    Friend WithEvents colYxq As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colBzsm 控件。
    '''</summary>
    Friend WithEvents colBzsm As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colSSTName 控件。
    '''</summary>
    Friend WithEvents colSSTName As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''Colxmdj 控件。
    '''</summary>
    Friend WithEvents Colxmdj As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''ColNo 控件。
    '''</summary>
    Friend WithEvents ColNo As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colpackno 控件。
    '''</summary>
    Friend WithEvents colpackno As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colItemno 控件。
    '''</summary>
    Friend WithEvents colItemno As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''Colvalidlimit 控件。
    '''</summary>
    Friend WithEvents Colvalidlimit As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colvaliddays 控件。
    '''</summary>
    Friend WithEvents colvaliddays As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''collimittype 控件。
    '''</summary>
    Friend WithEvents collimittype As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''ColKjtc 控件。
    '''</summary>
    Friend WithEvents ColKjtc As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''lblKyed 控件。
    '''</summary>
    Friend WithEvents lblKyed As System.Windows.Forms.Label

    '''<summary>
    '''tpWxxm 控件。
    '''</summary>
    Friend WithEvents tpWxxm As System.Windows.Forms.TabPage

    '''<summary>
    '''chkSelAll_Xlgw 控件。
    '''</summary>
    Friend WithEvents chkSelAll_Xlgw As System.Windows.Forms.CheckBox

    '''<summary>
    '''dgvXlgw 控件。
    '''</summary>
    Friend WithEvents dgvXlgw As System.Windows.Forms.DataGridView

    '''<summary>
    '''colXlgw_Cyzk 控件。
    '''</summary>
    Friend WithEvents colXlgw_Cyzk As System.Windows.Forms.DataGridViewCheckBoxColumn

    '''<summary>
    '''colXlgw_Xllx 控件。
    '''</summary>
    Friend WithEvents colXlgw_Xllx As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colXlgw_Gwh 控件。
    '''</summary>
    Friend WithEvents colXlgw_Gwh As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colXlgw_Gwmc 控件。
    '''</summary>
    Friend WithEvents colXlgw_Gwmc As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colXlgw_Gsdj 控件。
    '''</summary>
    Friend WithEvents colXlgw_Gsdj As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colXlgw_Xlgs 控件。
    '''</summary>
    Friend WithEvents colXlgw_Xlgs As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colXlgw_Zqgsf 控件。
    '''</summary>
    Friend WithEvents colXlgw_Zqgsf As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colXlgw_Zhgsf 控件。
    '''</summary>
    Friend WithEvents colXlgw_Zhgsf As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''tpWxpj 控件。
    '''</summary>
    Friend WithEvents tpWxpj As System.Windows.Forms.TabPage

    '''<summary>
    '''chkSelAll_Wxpj 控件。
    '''</summary>
    Friend WithEvents chkSelAll_Wxpj As System.Windows.Forms.CheckBox

    '''<summary>
    '''dgvWxpj 控件。
    '''</summary>
    Friend WithEvents dgvWxpj As System.Windows.Forms.DataGridView

    '''<summary>
    '''colWxpj_Cyzk 控件。
    '''</summary>
    Friend WithEvents colWxpj_Cyzk As System.Windows.Forms.DataGridViewCheckBoxColumn

    '''<summary>
    '''colWxpj_Xllx 控件。
    '''</summary>
    Friend WithEvents colWxpj_Xllx As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colWxpj_Ckdm 控件。
    '''</summary>
    Friend WithEvents colWxpj_Ckdm As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colWxpj_Pjdm 控件。
    '''</summary>
    Friend WithEvents colWxpj_Pjdm As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colWxpj_Pjmc 控件。
    '''</summary>
    Friend WithEvents colWxpj_Pjmc As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colWxpj_Dj 控件。
    '''</summary>
    Friend WithEvents colWxpj_Dj As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colWxpj_Sl 控件。
    '''</summary>
    Friend WithEvents colWxpj_Sl As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colWxpj_Jehj 控件。
    '''</summary>
    Friend WithEvents colWxpj_Jehj As System.Windows.Forms.DataGridViewTextBoxColumn

    '''<summary>
    '''colWxpj_Zhje 控件。
    '''</summary>
    Friend WithEvents colWxpj_Zhje As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
