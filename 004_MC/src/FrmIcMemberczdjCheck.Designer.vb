<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcMemberczdjCheck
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcMemberczdjCheck))
        Me.dtpKsrq = New System.Windows.Forms.DateTimePicker
        Me.dtpjsrq = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtXsdh = New System.Windows.Forms.TextBox
        Me.dgvdj = New System.Windows.Forms.DataGridView
        Me.coldjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmcardno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colpzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colkhmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collsno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colstate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colywlx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colczy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colfsrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colczlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coldyywdh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colywje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colcs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colgsf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colwxclf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colxsclf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colxllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblMsg = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ckbrk = New System.Windows.Forms.CheckBox
        Me.dtprkrqd = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.dptrkrqc = New System.Windows.Forms.DateTimePicker
        Me.ckbYxq = New System.Windows.Forms.CheckBox
        Me.dtpYxqE = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpYxqB = New System.Windows.Forms.DateTimePicker
        Me.cmbfkr = New System.Windows.Forms.ComboBox
        Me.btnRead = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPzh = New System.Windows.Forms.TextBox
        Me.txtJfB = New System.Windows.Forms.TextBox
        Me.txtJfE = New System.Windows.Forms.TextBox
        Me.txtfkhj = New System.Windows.Forms.TextBox
        Me.txtHyjb = New System.Windows.Forms.TextBox
        Me.txtHyzt = New System.Windows.Forms.TextBox
        Me.btnFkhj = New System.Windows.Forms.Button
        Me.btnHyjb = New System.Windows.Forms.Button
        Me.btnHyzt = New System.Windows.Forms.Button
        Me.ckbPoint = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtYwlx = New System.Windows.Forms.TextBox
        Me.btnYwlx = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnMx = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.dgvdj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpKsrq
        '
        Me.dtpKsrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpKsrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpKsrq.Location = New System.Drawing.Point(250, 262)
        Me.dtpKsrq.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpKsrq.Name = "dtpKsrq"
        Me.dtpKsrq.Size = New System.Drawing.Size(83, 21)
        Me.dtpKsrq.TabIndex = 28
        Me.dtpKsrq.Visible = False
        '
        'dtpjsrq
        '
        Me.dtpjsrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpjsrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpjsrq.Location = New System.Drawing.Point(360, 263)
        Me.dtpjsrq.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpjsrq.Name = "dtpjsrq"
        Me.dtpjsrq.Size = New System.Drawing.Size(81, 21)
        Me.dtpjsrq.TabIndex = 23
        Me.dtpjsrq.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(191, 266)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "结算日期"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(339, 266)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "到"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(206, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "会员级别"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(448, 18)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "会员状态"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 18)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "会员卡号"
        '
        'txtXsdh
        '
        Me.txtXsdh.Location = New System.Drawing.Point(66, 14)
        Me.txtXsdh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtXsdh.MaxLength = 11
        Me.txtXsdh.Name = "txtXsdh"
        Me.txtXsdh.Size = New System.Drawing.Size(83, 21)
        Me.txtXsdh.TabIndex = 0
        '
        'dgvdj
        '
        Me.dgvdj.AllowUserToAddRows = False
        Me.dgvdj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvdj.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvdj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvdj.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.coldjh, Me.colmcardno, Me.colpzh, Me.colkhmc, Me.collsno, Me.colstate, Me.colywlx, Me.colczy, Me.colfsrq, Me.colczlb, Me.colbzsm, Me.coldyywdh, Me.colywje, Me.colcs, Me.colgsf, Me.colwxclf, Me.colxsclf, Me.colxllx})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvdj.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvdj.Location = New System.Drawing.Point(3, 94)
        Me.dgvdj.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvdj.MultiSelect = False
        Me.dgvdj.Name = "dgvdj"
        Me.dgvdj.ReadOnly = True
        Me.dgvdj.RowHeadersWidth = 10
        Me.dgvdj.RowTemplate.Height = 23
        Me.dgvdj.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvdj.Size = New System.Drawing.Size(914, 409)
        Me.dgvdj.TabIndex = 10
        '
        'coldjh
        '
        Me.coldjh.HeaderText = "单据号"
        Me.coldjh.Name = "coldjh"
        Me.coldjh.ReadOnly = True
        '
        'colmcardno
        '
        Me.colmcardno.HeaderText = "会员卡号"
        Me.colmcardno.Name = "colmcardno"
        Me.colmcardno.ReadOnly = True
        '
        'colpzh
        '
        Me.colpzh.HeaderText = "牌照号"
        Me.colpzh.Name = "colpzh"
        Me.colpzh.ReadOnly = True
        '
        'colkhmc
        '
        Me.colkhmc.HeaderText = "客户名称"
        Me.colkhmc.Name = "colkhmc"
        Me.colkhmc.ReadOnly = True
        '
        'collsno
        '
        Me.collsno.HeaderText = "会员级别"
        Me.collsno.Name = "collsno"
        Me.collsno.ReadOnly = True
        '
        'colstate
        '
        Me.colstate.HeaderText = "会员状态"
        Me.colstate.Name = "colstate"
        Me.colstate.ReadOnly = True
        '
        'colywlx
        '
        Me.colywlx.HeaderText = "业务类型"
        Me.colywlx.Name = "colywlx"
        Me.colywlx.ReadOnly = True
        '
        'colczy
        '
        Me.colczy.HeaderText = "操作员"
        Me.colczy.Name = "colczy"
        Me.colczy.ReadOnly = True
        '
        'colfsrq
        '
        Me.colfsrq.HeaderText = "发生日期"
        Me.colfsrq.Name = "colfsrq"
        Me.colfsrq.ReadOnly = True
        '
        'colczlb
        '
        Me.colczlb.HeaderText = "储值类别"
        Me.colczlb.Name = "colczlb"
        Me.colczlb.ReadOnly = True
        '
        'colbzsm
        '
        Me.colbzsm.HeaderText = "备注说明"
        Me.colbzsm.Name = "colbzsm"
        Me.colbzsm.ReadOnly = True
        '
        'coldyywdh
        '
        Me.coldyywdh.HeaderText = "对应业务单号"
        Me.coldyywdh.Name = "coldyywdh"
        Me.coldyywdh.ReadOnly = True
        Me.coldyywdh.Width = 150
        '
        'colywje
        '
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colywje.DefaultCellStyle = DataGridViewCellStyle2
        Me.colywje.HeaderText = "业务金额"
        Me.colywje.Name = "colywje"
        Me.colywje.ReadOnly = True
        '
        'colcs
        '
        Me.colcs.HeaderText = "次数"
        Me.colcs.Name = "colcs"
        Me.colcs.ReadOnly = True
        Me.colcs.Visible = False
        '
        'colgsf
        '
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colgsf.DefaultCellStyle = DataGridViewCellStyle3
        Me.colgsf.HeaderText = "工时费"
        Me.colgsf.Name = "colgsf"
        Me.colgsf.ReadOnly = True
        Me.colgsf.Visible = False
        '
        'colwxclf
        '
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colwxclf.DefaultCellStyle = DataGridViewCellStyle4
        Me.colwxclf.HeaderText = "维修材料费"
        Me.colwxclf.Name = "colwxclf"
        Me.colwxclf.ReadOnly = True
        Me.colwxclf.Visible = False
        Me.colwxclf.Width = 120
        '
        'colxsclf
        '
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colxsclf.DefaultCellStyle = DataGridViewCellStyle6
        Me.colxsclf.HeaderText = "销售材料费"
        Me.colxsclf.Name = "colxsclf"
        Me.colxsclf.ReadOnly = True
        Me.colxsclf.Visible = False
        Me.colxsclf.Width = 120
        '
        'colxllx
        '
        Me.colxllx.HeaderText = "修理类型"
        Me.colxllx.Name = "colxllx"
        Me.colxllx.ReadOnly = True
        Me.colxllx.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMsg.AutoSize = True
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(9, 511)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(0, 12)
        Me.lblMsg.TabIndex = 49
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(176, 235)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "发 卡 人"
        Me.Label5.Visible = False
        '
        'ckbrk
        '
        Me.ckbrk.AutoSize = True
        Me.ckbrk.Location = New System.Drawing.Point(580, 42)
        Me.ckbrk.Margin = New System.Windows.Forms.Padding(2)
        Me.ckbrk.Name = "ckbrk"
        Me.ckbrk.Size = New System.Drawing.Size(72, 16)
        Me.ckbrk.TabIndex = 7
        Me.ckbrk.Text = "发生日期"
        Me.ckbrk.UseVisualStyleBackColor = True
        '
        'dtprkrqd
        '
        Me.dtprkrqd.CustomFormat = "yyyy-MM-dd"
        Me.dtprkrqd.Enabled = False
        Me.dtprkrqd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtprkrqd.Location = New System.Drawing.Point(777, 40)
        Me.dtprkrqd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtprkrqd.Name = "dtprkrqd"
        Me.dtprkrqd.Size = New System.Drawing.Size(97, 21)
        Me.dtprkrqd.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(757, 44)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "到"
        '
        'dptrkrqc
        '
        Me.dptrkrqc.CustomFormat = "yyyy-MM-dd"
        Me.dptrkrqc.Enabled = False
        Me.dptrkrqc.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dptrkrqc.Location = New System.Drawing.Point(653, 40)
        Me.dptrkrqc.Margin = New System.Windows.Forms.Padding(2)
        Me.dptrkrqc.Name = "dptrkrqc"
        Me.dptrkrqc.Size = New System.Drawing.Size(97, 21)
        Me.dptrkrqc.TabIndex = 8
        '
        'ckbYxq
        '
        Me.ckbYxq.AutoSize = True
        Me.ckbYxq.Location = New System.Drawing.Point(179, 186)
        Me.ckbYxq.Margin = New System.Windows.Forms.Padding(2)
        Me.ckbYxq.Name = "ckbYxq"
        Me.ckbYxq.Size = New System.Drawing.Size(72, 16)
        Me.ckbYxq.TabIndex = 20
        Me.ckbYxq.Text = "有效日期"
        Me.ckbYxq.UseVisualStyleBackColor = True
        Me.ckbYxq.Visible = False
        '
        'dtpYxqE
        '
        Me.dtpYxqE.CustomFormat = "yyyy-MM-dd"
        Me.dtpYxqE.Enabled = False
        Me.dtpYxqE.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpYxqE.Location = New System.Drawing.Point(346, 183)
        Me.dtpYxqE.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpYxqE.Name = "dtpYxqE"
        Me.dtpYxqE.Size = New System.Drawing.Size(79, 21)
        Me.dtpYxqE.TabIndex = 16
        Me.dtpYxqE.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(327, 187)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "到"
        Me.Label9.Visible = False
        '
        'dtpYxqB
        '
        Me.dtpYxqB.CustomFormat = "yyyy-MM-dd"
        Me.dtpYxqB.Enabled = False
        Me.dtpYxqB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpYxqB.Location = New System.Drawing.Point(244, 183)
        Me.dtpYxqB.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpYxqB.Name = "dtpYxqB"
        Me.dtpYxqB.Size = New System.Drawing.Size(79, 21)
        Me.dtpYxqB.TabIndex = 17
        Me.dtpYxqB.Visible = False
        '
        'cmbfkr
        '
        Me.cmbfkr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbfkr.FormattingEnabled = True
        Me.cmbfkr.Items.AddRange(New Object() {"", "储值", "兑换", "套餐项目领取"})
        Me.cmbfkr.Location = New System.Drawing.Point(748, 14)
        Me.cmbfkr.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbfkr.Name = "cmbfkr"
        Me.cmbfkr.Size = New System.Drawing.Size(126, 20)
        Me.cmbfkr.TabIndex = 4
        '
        'btnRead
        '
        Me.btnRead.ForeColor = System.Drawing.Color.Blue
        Me.btnRead.Location = New System.Drawing.Point(153, 14)
        Me.btnRead.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(47, 21)
        Me.btnRead.TabIndex = 1
        Me.btnRead.Text = "读卡"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(176, 269)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "发卡环节"
        Me.Label7.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 44)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 65
        Me.Label11.Text = "牌 照 号"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(327, 210)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "到"
        Me.Label13.Visible = False
        '
        'txtPzh
        '
        Me.txtPzh.Location = New System.Drawing.Point(66, 40)
        Me.txtPzh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPzh.Name = "txtPzh"
        Me.txtPzh.Size = New System.Drawing.Size(134, 21)
        Me.txtPzh.TabIndex = 5
        '
        'txtJfB
        '
        Me.txtJfB.Location = New System.Drawing.Point(244, 208)
        Me.txtJfB.Margin = New System.Windows.Forms.Padding(2)
        Me.txtJfB.Name = "txtJfB"
        Me.txtJfB.ReadOnly = True
        Me.txtJfB.Size = New System.Drawing.Size(79, 21)
        Me.txtJfB.TabIndex = 16
        Me.txtJfB.Visible = False
        '
        'txtJfE
        '
        Me.txtJfE.Location = New System.Drawing.Point(346, 208)
        Me.txtJfE.Margin = New System.Windows.Forms.Padding(2)
        Me.txtJfE.Name = "txtJfE"
        Me.txtJfE.ReadOnly = True
        Me.txtJfE.Size = New System.Drawing.Size(79, 21)
        Me.txtJfE.TabIndex = 17
        Me.txtJfE.Visible = False
        '
        'txtfkhj
        '
        Me.txtfkhj.Location = New System.Drawing.Point(228, 266)
        Me.txtfkhj.Margin = New System.Windows.Forms.Padding(2)
        Me.txtfkhj.Name = "txtfkhj"
        Me.txtfkhj.ReadOnly = True
        Me.txtfkhj.Size = New System.Drawing.Size(163, 21)
        Me.txtfkhj.TabIndex = 22
        Me.txtfkhj.Visible = False
        '
        'txtHyjb
        '
        Me.txtHyjb.Location = New System.Drawing.Point(262, 14)
        Me.txtHyjb.Margin = New System.Windows.Forms.Padding(2)
        Me.txtHyjb.Name = "txtHyjb"
        Me.txtHyjb.ReadOnly = True
        Me.txtHyjb.Size = New System.Drawing.Size(135, 21)
        Me.txtHyjb.TabIndex = 22
        '
        'txtHyzt
        '
        Me.txtHyzt.Location = New System.Drawing.Point(502, 14)
        Me.txtHyzt.Margin = New System.Windows.Forms.Padding(2)
        Me.txtHyzt.Name = "txtHyzt"
        Me.txtHyzt.ReadOnly = True
        Me.txtHyzt.Size = New System.Drawing.Size(144, 21)
        Me.txtHyzt.TabIndex = 73
        '
        'btnFkhj
        '
        Me.btnFkhj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFkhj.Location = New System.Drawing.Point(390, 266)
        Me.btnFkhj.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFkhj.Name = "btnFkhj"
        Me.btnFkhj.Size = New System.Drawing.Size(31, 20)
        Me.btnFkhj.TabIndex = 19
        Me.btnFkhj.Text = "..."
        Me.btnFkhj.UseVisualStyleBackColor = True
        Me.btnFkhj.Visible = False
        '
        'btnHyjb
        '
        Me.btnHyjb.Location = New System.Drawing.Point(400, 14)
        Me.btnHyjb.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHyjb.Name = "btnHyjb"
        Me.btnHyjb.Size = New System.Drawing.Size(37, 21)
        Me.btnHyjb.TabIndex = 2
        Me.btnHyjb.Text = "选择"
        Me.btnHyjb.UseVisualStyleBackColor = True
        '
        'btnHyzt
        '
        Me.btnHyzt.Location = New System.Drawing.Point(646, 14)
        Me.btnHyzt.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHyzt.Name = "btnHyzt"
        Me.btnHyzt.Size = New System.Drawing.Size(37, 21)
        Me.btnHyzt.TabIndex = 3
        Me.btnHyzt.Text = "选择"
        Me.btnHyzt.UseVisualStyleBackColor = True
        '
        'ckbPoint
        '
        Me.ckbPoint.AutoSize = True
        Me.ckbPoint.Location = New System.Drawing.Point(179, 210)
        Me.ckbPoint.Margin = New System.Windows.Forms.Padding(2)
        Me.ckbPoint.Name = "ckbPoint"
        Me.ckbPoint.Size = New System.Drawing.Size(72, 16)
        Me.ckbPoint.TabIndex = 21
        Me.ckbPoint.Text = "卡内积分"
        Me.ckbPoint.UseVisualStyleBackColor = True
        Me.ckbPoint.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(694, 18)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 74
        Me.Label10.Text = "储值类别"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(206, 44)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 75
        Me.Label12.Text = "业务类型"
        '
        'txtYwlx
        '
        Me.txtYwlx.Location = New System.Drawing.Point(262, 40)
        Me.txtYwlx.Margin = New System.Windows.Forms.Padding(2)
        Me.txtYwlx.Name = "txtYwlx"
        Me.txtYwlx.ReadOnly = True
        Me.txtYwlx.Size = New System.Drawing.Size(258, 21)
        Me.txtYwlx.TabIndex = 76
        '
        'btnYwlx
        '
        Me.btnYwlx.Location = New System.Drawing.Point(523, 40)
        Me.btnYwlx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnYwlx.Name = "btnYwlx"
        Me.btnYwlx.Size = New System.Drawing.Size(37, 21)
        Me.btnYwlx.TabIndex = 6
        Me.btnYwlx.Text = "选择"
        Me.btnYwlx.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCheck, Me.ToolStripSeparator2, Me.btnPrint, Me.ToolStripSeparator4, Me.btnCancel, Me.ToolStripSeparator5, Me.btnMx, Me.ToolStripSeparator1, Me.btnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(927, 25)
        Me.ToolStrip1.TabIndex = 82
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(49, 22)
        Me.btnPrint.Text = "导出"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(49, 22)
        Me.btnCancel.Text = "取消"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnMx
        '
        Me.btnMx.Image = CType(resources.GetObject("btnMx.Image"), System.Drawing.Image)
        Me.btnMx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMx.Name = "btnMx"
        Me.btnMx.Size = New System.Drawing.Size(121, 22)
        Me.btnMx.Text = "储值兑换明细信息"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(49, 22)
        Me.btnExit.Text = "关闭"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnRead)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnYwlx)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtYwlx)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtXsdh)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.dptrkrqc)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.btnHyzt)
        Me.GroupBox1.Controls.Add(Me.dtprkrqd)
        Me.GroupBox1.Controls.Add(Me.btnHyjb)
        Me.GroupBox1.Controls.Add(Me.ckbrk)
        Me.GroupBox1.Controls.Add(Me.cmbfkr)
        Me.GroupBox1.Controls.Add(Me.txtHyzt)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtHyjb)
        Me.GroupBox1.Controls.Add(Me.txtPzh)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(886, 66)
        Me.GroupBox1.TabIndex = 83
        Me.GroupBox1.TabStop = False
        '
        'FrmIcMemberczdjCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 528)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ckbPoint)
        Me.Controls.Add(Me.btnFkhj)
        Me.Controls.Add(Me.txtfkhj)
        Me.Controls.Add(Me.txtJfE)
        Me.Controls.Add(Me.txtJfB)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ckbYxq)
        Me.Controls.Add(Me.dtpYxqE)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.dtpYxqB)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.dgvdj)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpjsrq)
        Me.Controls.Add(Me.dtpKsrq)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcMemberczdjCheck"
        Me.ShowInTaskbar = False
        Me.Text = "储值兑换单据查询"
        CType(Me.dgvdj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpKsrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpjsrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtXsdh As System.Windows.Forms.TextBox
    Friend WithEvents dgvdj As System.Windows.Forms.DataGridView
    Friend WithEvents colqdrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ckbrk As System.Windows.Forms.CheckBox
    Friend WithEvents dtprkrqd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dptrkrqc As System.Windows.Forms.DateTimePicker
    Friend WithEvents ckbYxq As System.Windows.Forms.CheckBox
    Friend WithEvents dtpYxqE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpYxqB As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbfkr As System.Windows.Forms.ComboBox
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPzh As System.Windows.Forms.TextBox
    Friend WithEvents txtJfB As System.Windows.Forms.TextBox
    Friend WithEvents txtJfE As System.Windows.Forms.TextBox
    Friend WithEvents txtfkhj As System.Windows.Forms.TextBox
    Friend WithEvents txtHyjb As System.Windows.Forms.TextBox
    Friend WithEvents txtHyzt As System.Windows.Forms.TextBox
    Friend WithEvents btnFkhj As System.Windows.Forms.Button
    Friend WithEvents btnHyjb As System.Windows.Forms.Button
    Friend WithEvents btnHyzt As System.Windows.Forms.Button
    Friend WithEvents ckbPoint As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtYwlx As System.Windows.Forms.TextBox
    Friend WithEvents btnYwlx As System.Windows.Forms.Button
    Friend WithEvents coldjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmcardno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colpzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colkhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colstate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colywlx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colczy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colfsrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colczlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coldyywdh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colywje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colgsf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colwxclf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colxsclf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colxllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnMx As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
