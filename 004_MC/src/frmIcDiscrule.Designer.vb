<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcDiscrule
    Inherits FormBasePage

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcDiscrule))
        Me.Dgv = New System.Windows.Forms.DataGridView()
        Me.colruleno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRuleMc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJfsm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colyxts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colyhtj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coljsgs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coljfsl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colminmoney = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colmaxmoney = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colcalcmoney = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCalcMoneyLow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCalcMoneyHigh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colclsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colxllx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colcllx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colcanusemon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colopername = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colstordtype = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDczgjf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colremark = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtXh = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtBzsm = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtzdyw = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtzgyw = New System.Windows.Forms.TextBox()
        Me.txtzgky = New System.Windows.Forms.TextBox()
        Me.txtcyjf = New System.Windows.Forms.TextBox()
        Me.btncxdl = New System.Windows.Forms.Button()
        Me.txtcxdl = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnxllx = New System.Windows.Forms.Button()
        Me.txtxllx = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbjsgs = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnHyjb = New System.Windows.Forms.Button()
        Me.txthyjb = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtCalcMoney = New System.Windows.Forms.TextBox()
        Me.TxtCalcMoneyLow = New System.Windows.Forms.TextBox()
        Me.TxtCalcMoneyHigh = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMc = New System.Windows.Forms.TextBox()
        Me.rbtBl = New System.Windows.Forms.RadioButton()
        Me.rbtJe = New System.Windows.Forms.RadioButton()
        Me.rbtFw = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCyjfJe = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtCalcMoneyNo = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtCyjfFw = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDczgjf = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnOk = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnExit = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Dgv
        '
        Me.Dgv.AllowUserToAddRows = False
        Me.Dgv.AllowUserToDeleteRows = False
        Me.Dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colruleno, Me.colRuleMc, Me.colJfsm, Me.colyxts, Me.colyhtj, Me.coljsgs, Me.coljfsl, Me.colminmoney, Me.colmaxmoney, Me.Colcalcmoney, Me.ColCalcMoneyLow, Me.ColCalcMoneyHigh, Me.colclsno, Me.colxllx, Me.colcllx, Me.colcanusemon, Me.colopername, Me.colstordtype, Me.colDczgjf, Me.colremark})
        Me.Dgv.Location = New System.Drawing.Point(7, 276)
        Me.Dgv.MultiSelect = False
        Me.Dgv.Name = "Dgv"
        Me.Dgv.ReadOnly = True
        Me.Dgv.RowHeadersWidth = 10
        Me.Dgv.RowTemplate.Height = 23
        Me.Dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv.Size = New System.Drawing.Size(928, 252)
        Me.Dgv.TabIndex = 0
        '
        'colruleno
        '
        Me.colruleno.HeaderText = "积分规则编号"
        Me.colruleno.Name = "colruleno"
        Me.colruleno.ReadOnly = True
        '
        'colRuleMc
        '
        Me.colRuleMc.HeaderText = "积分规则名称"
        Me.colRuleMc.Name = "colRuleMc"
        Me.colRuleMc.ReadOnly = True
        '
        'colJfsm
        '
        Me.colJfsm.HeaderText = "积分说明"
        Me.colJfsm.Name = "colJfsm"
        Me.colJfsm.ReadOnly = True
        Me.colJfsm.Width = 400
        '
        'colyxts
        '
        Me.colyxts.HeaderText = "有效天数"
        Me.colyxts.Name = "colyxts"
        Me.colyxts.ReadOnly = True
        '
        'colyhtj
        '
        Me.colyhtj.HeaderText = "积分方式"
        Me.colyhtj.Name = "colyhtj"
        Me.colyhtj.ReadOnly = True
        Me.colyhtj.Visible = False
        '
        'coljsgs
        '
        Me.coljsgs.HeaderText = "积分金额计算依据"
        Me.coljsgs.Name = "coljsgs"
        Me.coljsgs.ReadOnly = True
        Me.coljsgs.Visible = False
        Me.coljsgs.Width = 165
        '
        'coljfsl
        '
        Me.coljfsl.HeaderText = "积分值(比率)"
        Me.coljfsl.Name = "coljfsl"
        Me.coljfsl.ReadOnly = True
        Me.coljfsl.Visible = False
        Me.coljfsl.Width = 150
        '
        'colminmoney
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colminmoney.DefaultCellStyle = DataGridViewCellStyle1
        Me.colminmoney.HeaderText = "金额下限"
        Me.colminmoney.Name = "colminmoney"
        Me.colminmoney.ReadOnly = True
        Me.colminmoney.Visible = False
        Me.colminmoney.Width = 120
        '
        'colmaxmoney
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colmaxmoney.DefaultCellStyle = DataGridViewCellStyle2
        Me.colmaxmoney.HeaderText = "金额上限"
        Me.colmaxmoney.Name = "colmaxmoney"
        Me.colmaxmoney.ReadOnly = True
        Me.colmaxmoney.Visible = False
        Me.colmaxmoney.Width = 120
        '
        'Colcalcmoney
        '
        Me.Colcalcmoney.HeaderText = "参与金额"
        Me.Colcalcmoney.Name = "Colcalcmoney"
        Me.Colcalcmoney.ReadOnly = True
        Me.Colcalcmoney.Visible = False
        '
        'ColCalcMoneyLow
        '
        Me.ColCalcMoneyLow.HeaderText = "参与金额下限"
        Me.ColCalcMoneyLow.Name = "ColCalcMoneyLow"
        Me.ColCalcMoneyLow.ReadOnly = True
        Me.ColCalcMoneyLow.Visible = False
        '
        'ColCalcMoneyHigh
        '
        Me.ColCalcMoneyHigh.HeaderText = "参与金额上限"
        Me.ColCalcMoneyHigh.Name = "ColCalcMoneyHigh"
        Me.ColCalcMoneyHigh.ReadOnly = True
        Me.ColCalcMoneyHigh.Visible = False
        '
        'colclsno
        '
        Me.colclsno.HeaderText = "适用会员级别"
        Me.colclsno.Name = "colclsno"
        Me.colclsno.ReadOnly = True
        '
        'colxllx
        '
        Me.colxllx.HeaderText = "适用修理类型"
        Me.colxllx.Name = "colxllx"
        Me.colxllx.ReadOnly = True
        '
        'colcllx
        '
        Me.colcllx.HeaderText = "适用车型大类"
        Me.colcllx.Name = "colcllx"
        Me.colcllx.ReadOnly = True
        '
        'colcanusemon
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colcanusemon.DefaultCellStyle = DataGridViewCellStyle3
        Me.colcanusemon.HeaderText = "可用最高值"
        Me.colcanusemon.Name = "colcanusemon"
        Me.colcanusemon.ReadOnly = True
        Me.colcanusemon.Visible = False
        Me.colcanusemon.Width = 120
        '
        'colopername
        '
        Me.colopername.HeaderText = "适用业务"
        Me.colopername.Name = "colopername"
        Me.colopername.ReadOnly = True
        Me.colopername.Visible = False
        '
        'colstordtype
        '
        Me.colstordtype.HeaderText = "储蓄类别"
        Me.colstordtype.Name = "colstordtype"
        Me.colstordtype.ReadOnly = True
        Me.colstordtype.Visible = False
        '
        'colDczgjf
        '
        Me.colDczgjf.HeaderText = "单次最高积分"
        Me.colDczgjf.Name = "colDczgjf"
        Me.colDczgjf.ReadOnly = True
        Me.colDczgjf.Visible = False
        '
        'colremark
        '
        Me.colremark.HeaderText = "备注说明"
        Me.colremark.Name = "colremark"
        Me.colremark.ReadOnly = True
        Me.colremark.Width = 200
        '
        'TxtXh
        '
        Me.TxtXh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtXh.Location = New System.Drawing.Point(423, 386)
        Me.TxtXh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtXh.MaxLength = 11
        Me.TxtXh.Name = "TxtXh"
        Me.TxtXh.Size = New System.Drawing.Size(73, 21)
        Me.TxtXh.TabIndex = 17
        Me.TxtXh.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(372, 389)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "限制编号"
        Me.Label4.Visible = False
        '
        'TxtBzsm
        '
        Me.TxtBzsm.Location = New System.Drawing.Point(86, 96)
        Me.TxtBzsm.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtBzsm.MaxLength = 100
        Me.TxtBzsm.Name = "TxtBzsm"
        Me.TxtBzsm.Size = New System.Drawing.Size(832, 21)
        Me.TxtBzsm.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 98)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "备 注 说 明"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(202, 315)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "金额下限"
        Me.Label5.Visible = False
        '
        'txtzdyw
        '
        Me.txtzdyw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtzdyw.Location = New System.Drawing.Point(180, 353)
        Me.txtzdyw.Margin = New System.Windows.Forms.Padding(2)
        Me.txtzdyw.MaxLength = 18
        Me.txtzdyw.Name = "txtzdyw"
        Me.txtzdyw.Size = New System.Drawing.Size(75, 21)
        Me.txtzdyw.TabIndex = 13
        Me.txtzdyw.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(322, 315)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "金额上限"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(383, 353)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "可用最高"
        Me.Label7.Visible = False
        '
        'txtzgyw
        '
        Me.txtzgyw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtzgyw.Location = New System.Drawing.Point(300, 353)
        Me.txtzgyw.Margin = New System.Windows.Forms.Padding(2)
        Me.txtzgyw.MaxLength = 18
        Me.txtzgyw.Name = "txtzgyw"
        Me.txtzgyw.Size = New System.Drawing.Size(75, 21)
        Me.txtzgyw.TabIndex = 12
        Me.txtzgyw.Visible = False
        '
        'txtzgky
        '
        Me.txtzgky.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtzgky.Location = New System.Drawing.Point(438, 349)
        Me.txtzgky.Margin = New System.Windows.Forms.Padding(2)
        Me.txtzgky.MaxLength = 18
        Me.txtzgky.Name = "txtzgky"
        Me.txtzgky.Size = New System.Drawing.Size(112, 21)
        Me.txtzgky.TabIndex = 14
        Me.txtzgky.Visible = False
        '
        'txtcyjf
        '
        Me.txtcyjf.Location = New System.Drawing.Point(130, 16)
        Me.txtcyjf.Margin = New System.Windows.Forms.Padding(2)
        Me.txtcyjf.MaxLength = 18
        Me.txtcyjf.Name = "txtcyjf"
        Me.txtcyjf.Size = New System.Drawing.Size(75, 21)
        Me.txtcyjf.TabIndex = 0
        '
        'btncxdl
        '
        Me.btncxdl.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btncxdl.Location = New System.Drawing.Point(880, 41)
        Me.btncxdl.Name = "btncxdl"
        Me.btncxdl.Size = New System.Drawing.Size(37, 20)
        Me.btncxdl.TabIndex = 6
        Me.btncxdl.Text = "选择"
        Me.btncxdl.UseVisualStyleBackColor = True
        '
        'txtcxdl
        '
        Me.txtcxdl.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtcxdl.Location = New System.Drawing.Point(86, 41)
        Me.txtcxdl.MaxLength = 11
        Me.txtcxdl.Name = "txtcxdl"
        Me.txtcxdl.ReadOnly = True
        Me.txtcxdl.Size = New System.Drawing.Size(792, 21)
        Me.txtcxdl.TabIndex = 247
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label14.Location = New System.Drawing.Point(4, 44)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.TabIndex = 246
        Me.Label14.Text = "适用车型大类"
        '
        'btnxllx
        '
        Me.btnxllx.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnxllx.Location = New System.Drawing.Point(880, 69)
        Me.btnxllx.Name = "btnxllx"
        Me.btnxllx.Size = New System.Drawing.Size(37, 20)
        Me.btnxllx.TabIndex = 7
        Me.btnxllx.Text = "选择"
        Me.btnxllx.UseVisualStyleBackColor = True
        '
        'txtxllx
        '
        Me.txtxllx.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtxllx.Location = New System.Drawing.Point(86, 69)
        Me.txtxllx.MaxLength = 11
        Me.txtxllx.Name = "txtxllx"
        Me.txtxllx.ReadOnly = True
        Me.txtxllx.Size = New System.Drawing.Size(792, 21)
        Me.txtxllx.TabIndex = 281
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label17.Location = New System.Drawing.Point(4, 71)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 12)
        Me.Label17.TabIndex = 280
        Me.Label17.Text = "适用维修类型"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(394, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 12)
        Me.Label1.TabIndex = 282
        Me.Label1.Text = "业务实际金额以(*)"
        '
        'cmbjsgs
        '
        Me.cmbjsgs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbjsgs.FormattingEnabled = True
        Me.cmbjsgs.Items.AddRange(New Object() {"工时费", "工时费+材料费", "工时费+材料费+销售金额", "总金额"})
        Me.cmbjsgs.Location = New System.Drawing.Point(502, 14)
        Me.cmbjsgs.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbjsgs.Name = "cmbjsgs"
        Me.cmbjsgs.Size = New System.Drawing.Size(184, 20)
        Me.cmbjsgs.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(208, 21)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(11, 12)
        Me.Label10.TabIndex = 285
        Me.Label10.Text = "%"
        '
        'btnHyjb
        '
        Me.btnHyjb.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnHyjb.Location = New System.Drawing.Point(880, 12)
        Me.btnHyjb.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHyjb.Name = "btnHyjb"
        Me.btnHyjb.Size = New System.Drawing.Size(37, 21)
        Me.btnHyjb.TabIndex = 5
        Me.btnHyjb.Text = "选择"
        Me.btnHyjb.UseVisualStyleBackColor = True
        '
        'txthyjb
        '
        Me.txthyjb.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txthyjb.Location = New System.Drawing.Point(86, 13)
        Me.txthyjb.Margin = New System.Windows.Forms.Padding(2)
        Me.txthyjb.MaxLength = 11
        Me.txthyjb.Name = "txthyjb"
        Me.txthyjb.ReadOnly = True
        Me.txthyjb.Size = New System.Drawing.Size(792, 21)
        Me.txthyjb.TabIndex = 288
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label12.Location = New System.Drawing.Point(4, 17)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 12)
        Me.Label12.TabIndex = 287
        Me.Label12.Text = "适用会员级别"
        '
        'TxtCalcMoney
        '
        Me.TxtCalcMoney.Location = New System.Drawing.Point(130, 41)
        Me.TxtCalcMoney.Name = "TxtCalcMoney"
        Me.TxtCalcMoney.Size = New System.Drawing.Size(75, 21)
        Me.TxtCalcMoney.TabIndex = 2
        '
        'TxtCalcMoneyLow
        '
        Me.TxtCalcMoneyLow.Location = New System.Drawing.Point(130, 66)
        Me.TxtCalcMoneyLow.Name = "TxtCalcMoneyLow"
        Me.TxtCalcMoneyLow.Size = New System.Drawing.Size(75, 21)
        Me.TxtCalcMoneyLow.TabIndex = 5
        '
        'TxtCalcMoneyHigh
        '
        Me.TxtCalcMoneyHigh.Location = New System.Drawing.Point(257, 66)
        Me.TxtCalcMoneyHigh.Name = "TxtCalcMoneyHigh"
        Me.TxtCalcMoneyHigh.Size = New System.Drawing.Size(75, 21)
        Me.TxtCalcMoneyHigh.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(692, 18)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 295
        Me.Label13.Text = "为准"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 18)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 12)
        Me.Label15.TabIndex = 296
        Me.Label15.Text = "积分规则名称(*)"
        '
        'txtMc
        '
        Me.txtMc.Location = New System.Drawing.Point(105, 14)
        Me.txtMc.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMc.MaxLength = 20
        Me.txtMc.Name = "txtMc"
        Me.txtMc.Size = New System.Drawing.Size(283, 21)
        Me.txtMc.TabIndex = 0
        '
        'rbtBl
        '
        Me.rbtBl.AutoSize = True
        Me.rbtBl.Location = New System.Drawing.Point(8, 18)
        Me.rbtBl.Name = "rbtBl"
        Me.rbtBl.Size = New System.Drawing.Size(95, 16)
        Me.rbtBl.TabIndex = 0
        Me.rbtBl.TabStop = True
        Me.rbtBl.Text = "业务实际金额"
        Me.rbtBl.UseVisualStyleBackColor = True
        '
        'rbtJe
        '
        Me.rbtJe.AutoSize = True
        Me.rbtJe.Location = New System.Drawing.Point(8, 41)
        Me.rbtJe.Name = "rbtJe"
        Me.rbtJe.Size = New System.Drawing.Size(119, 16)
        Me.rbtJe.TabIndex = 2
        Me.rbtJe.TabStop = True
        Me.rbtJe.Text = "业务实际金额每满"
        Me.rbtJe.UseVisualStyleBackColor = True
        '
        'rbtFw
        '
        Me.rbtFw.AutoSize = True
        Me.rbtFw.Location = New System.Drawing.Point(8, 66)
        Me.rbtFw.Name = "rbtFw"
        Me.rbtFw.Size = New System.Drawing.Size(119, 16)
        Me.rbtFw.TabIndex = 7
        Me.rbtFw.TabStop = True
        Me.rbtFw.Text = "业务实际消费金额"
        Me.rbtFw.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(107, 20)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(11, 12)
        Me.Label18.TabIndex = 302
        Me.Label18.Text = "*"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(208, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 303
        Me.Label19.Text = "元奖励"
        '
        'txtCyjfJe
        '
        Me.txtCyjfJe.Location = New System.Drawing.Point(258, 40)
        Me.txtCyjfJe.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCyjfJe.MaxLength = 18
        Me.txtCyjfJe.Name = "txtCyjfJe"
        Me.txtCyjfJe.Size = New System.Drawing.Size(75, 21)
        Me.txtCyjfJe.TabIndex = 3
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(338, 44)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 12)
        Me.Label20.TabIndex = 305
        Me.Label20.Text = "分,不满"
        '
        'txtCalcMoneyNo
        '
        Me.txtCalcMoneyNo.Location = New System.Drawing.Point(388, 40)
        Me.txtCalcMoneyNo.Name = "txtCalcMoneyNo"
        Me.txtCalcMoneyNo.ReadOnly = True
        Me.txtCalcMoneyNo.Size = New System.Drawing.Size(75, 21)
        Me.txtCalcMoneyNo.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(467, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 307
        Me.Label21.Text = "元不积分"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(215, 69)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(17, 12)
        Me.Label22.TabIndex = 308
        Me.Label22.Text = "至"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(338, 69)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 12)
        Me.Label23.TabIndex = 309
        Me.Label23.Text = "元奖励"
        '
        'txtCyjfFw
        '
        Me.txtCyjfFw.Location = New System.Drawing.Point(388, 66)
        Me.txtCyjfFw.Name = "txtCyjfFw"
        Me.txtCyjfFw.Size = New System.Drawing.Size(75, 21)
        Me.txtCyjfFw.TabIndex = 7
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(467, 69)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(17, 12)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "分"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtDczgjf)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtCyjfJe)
        Me.GroupBox1.Controls.Add(Me.rbtFw)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.rbtJe)
        Me.GroupBox1.Controls.Add(Me.rbtBl)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.TxtCalcMoneyHigh)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtCyjfFw)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtCalcMoneyNo)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtcyjf)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TxtCalcMoneyLow)
        Me.GroupBox1.Controls.Add(Me.TxtCalcMoney)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(925, 92)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "积分方式"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(469, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(17, 12)
        Me.Label16.TabIndex = 366
        Me.Label16.Text = "分"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(224, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 12)
        Me.Label9.TabIndex = 365
        Me.Label9.Text = "单次最高积分不能超过"
        '
        'txtDczgjf
        '
        Me.txtDczgjf.Location = New System.Drawing.Point(355, 15)
        Me.txtDczgjf.Name = "txtDczgjf"
        Me.txtDczgjf.Size = New System.Drawing.Size(109, 21)
        Me.txtDczgjf.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(687, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 12)
        Me.Label8.TabIndex = 363
        Me.Label8.Text = "注: (*) 表示必须输入"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(869, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 299
        Me.Label3.Text = "天"
        '
        'Nud
        '
        Me.Nud.Location = New System.Drawing.Point(804, 14)
        Me.Nud.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Nud.Name = "Nud"
        Me.Nud.Size = New System.Drawing.Size(59, 21)
        Me.Nud.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(731, 18)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 12)
        Me.Label11.TabIndex = 297
        Me.Label11.Text = "有效天数(*)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAdd, Me.ToolStripSeparator1, Me.BtnDel, Me.ToolStripSeparator2, Me.BtnEdit, Me.ToolStripSeparator3, Me.BtnOk, Me.ToolStripSeparator4, Me.BtnCancel, Me.ToolStripSeparator5, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(943, 25)
        Me.ToolStrip1.TabIndex = 300
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(49, 22)
        Me.btnAdd.Text = "新增"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BtnDel
        '
        Me.BtnDel.Image = CType(resources.GetObject("BtnDel.Image"), System.Drawing.Image)
        Me.BtnDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnDel.Name = "BtnDel"
        Me.BtnDel.Size = New System.Drawing.Size(49, 22)
        Me.BtnDel.Text = "删除"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'BtnEdit
        '
        Me.BtnEdit.Image = CType(resources.GetObject("BtnEdit.Image"), System.Drawing.Image)
        Me.BtnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.Size = New System.Drawing.Size(49, 22)
        Me.BtnEdit.Text = "修改"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'BtnOk
        '
        Me.BtnOk.Enabled = False
        Me.BtnOk.Image = CType(resources.GetObject("BtnOk.Image"), System.Drawing.Image)
        Me.BtnOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(49, 22)
        Me.BtnOk.Text = "确定"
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
        Me.GroupBox2.Controls.Add(Me.txtMc)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbjsgs)
        Me.GroupBox2.Controls.Add(Me.Nud)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 25)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(925, 41)
        Me.GroupBox2.TabIndex = 301
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txthyjb)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TxtBzsm)
        Me.GroupBox3.Controls.Add(Me.btnHyjb)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtcxdl)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.btncxdl)
        Me.GroupBox3.Controls.Add(Me.btnxllx)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtxllx)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 149)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(925, 121)
        Me.GroupBox3.TabIndex = 302
        Me.GroupBox3.TabStop = False
        '
        'frmIcDiscrule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(943, 532)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtzgky)
        Me.Controls.Add(Me.txtzgyw)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtzdyw)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtXh)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Dgv)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.KeyPreview = True
        Me.Name = "frmIcDiscrule"
        Me.ShowInTaskbar = False
        Me.Text = "积分规则定义"
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Dgv As System.Windows.Forms.DataGridView
    Friend WithEvents TxtXh As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtBzsm As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtzdyw As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtzgyw As System.Windows.Forms.TextBox
    Friend WithEvents txtzgky As System.Windows.Forms.TextBox
    Friend WithEvents txtcyjf As System.Windows.Forms.TextBox
    Friend WithEvents btncxdl As System.Windows.Forms.Button
    Friend WithEvents txtcxdl As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnxllx As System.Windows.Forms.Button
    Friend WithEvents txtxllx As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbjsgs As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnHyjb As System.Windows.Forms.Button
    Friend WithEvents txthyjb As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtCalcMoney As System.Windows.Forms.TextBox
    Friend WithEvents TxtCalcMoneyLow As System.Windows.Forms.TextBox
    Friend WithEvents TxtCalcMoneyHigh As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtMc As System.Windows.Forms.TextBox
    Friend WithEvents rbtBl As System.Windows.Forms.RadioButton
    Friend WithEvents rbtJe As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFw As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtCyjfJe As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtCalcMoneyNo As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtCyjfFw As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDczgjf As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents colruleno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRuleMc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJfsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colyxts As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colyhtj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coljsgs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coljfsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colminmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmaxmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colcalcmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCalcMoneyLow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCalcMoneyHigh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colclsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colxllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcanusemon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colopername As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colstordtype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDczgjf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colremark As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
End Class
