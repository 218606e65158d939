<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcDepositRegisterMx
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcDepositRegisterMx))
        Me.BtnRead = New System.Windows.Forms.Button
        Me.TxtFfdj = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CmbCount = New System.Windows.Forms.ComboBox
        Me.TxtClass = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.TxtDph = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtPzh = New System.Windows.Forms.TextBox
        Me.TxtCllx = New System.Windows.Forms.TextBox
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
        Me.TxtConsumeMoney = New System.Windows.Forms.TextBox
        Me.CmbXllx = New System.Windows.Forms.ComboBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.TxtZje = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtGsf = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Txtxsclf = New System.Windows.Forms.TextBox
        Me.TxtClf = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.BtnLookPackage = New System.Windows.Forms.Button
        Me.DgvTcxs = New System.Windows.Forms.DataGridView
        Me.Coltcbh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmbh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Coldj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmsl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colzqje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colyhbl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colyhje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colzhje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colyxqxz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collimittype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colvaliddays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colYxq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxfjzrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colcalctype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxgbz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colminmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colmaxmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colcalcmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colsetno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LblRecordCount = New System.Windows.Forms.Label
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
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtRemark = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnRead
        '
        Me.BtnRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRead.Location = New System.Drawing.Point(131, 165)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(83, 21)
        Me.BtnRead.TabIndex = 24
        Me.BtnRead.Text = "读卡(&R)"
        Me.BtnRead.UseVisualStyleBackColor = True
        Me.BtnRead.Visible = False
        '
        'TxtFfdj
        '
        Me.TxtFfdj.Location = New System.Drawing.Point(60, 64)
        Me.TxtFfdj.Name = "TxtFfdj"
        Me.TxtFfdj.ReadOnly = True
        Me.TxtFfdj.Size = New System.Drawing.Size(103, 21)
        Me.TxtFfdj.TabIndex = 247
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 246
        Me.Label10.Text = "发放单据"
        '
        'CmbCount
        '
        Me.CmbCount.Enabled = False
        Me.CmbCount.FormattingEnabled = True
        Me.CmbCount.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.CmbCount.Location = New System.Drawing.Point(699, 64)
        Me.CmbCount.Name = "CmbCount"
        Me.CmbCount.Size = New System.Drawing.Size(159, 20)
        Me.CmbCount.TabIndex = 244
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(227, 12)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(108, 21)
        Me.TxtClass.TabIndex = 241
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(171, 16)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 240
        Me.Label44.Text = "会员级别"
        '
        'TxtDph
        '
        Me.TxtDph.Location = New System.Drawing.Point(699, 12)
        Me.TxtDph.Name = "TxtDph"
        Me.TxtDph.ReadOnly = True
        Me.TxtDph.Size = New System.Drawing.Size(159, 21)
        Me.TxtDph.TabIndex = 143
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(345, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 142
        Me.Label17.Text = "牌 照 号"
        '
        'TxtPzh
        '
        Me.TxtPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPzh.Location = New System.Drawing.Point(398, 12)
        Me.TxtPzh.Name = "TxtPzh"
        Me.TxtPzh.ReadOnly = True
        Me.TxtPzh.Size = New System.Drawing.Size(92, 21)
        Me.TxtPzh.TabIndex = 0
        '
        'TxtCllx
        '
        Me.TxtCllx.Location = New System.Drawing.Point(553, 12)
        Me.TxtCllx.Name = "TxtCllx"
        Me.TxtCllx.ReadOnly = True
        Me.TxtCllx.Size = New System.Drawing.Size(81, 21)
        Me.TxtCllx.TabIndex = 125
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(640, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 140
        Me.Label18.Text = "底 盘 号"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(494, 16)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 126
        Me.Label33.Text = "车    型"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 16)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 12)
        Me.Label45.TabIndex = 186
        Me.Label45.Text = "会员卡号"
        '
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(59, 12)
        Me.TxtIckh.MaxLength = 11
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.ReadOnly = True
        Me.TxtIckh.Size = New System.Drawing.Size(103, 21)
        Me.TxtIckh.TabIndex = 0
        '
        'TxtKhmc
        '
        Me.TxtKhmc.Location = New System.Drawing.Point(59, 38)
        Me.TxtKhmc.MaxLength = 40
        Me.TxtKhmc.Name = "TxtKhmc"
        Me.TxtKhmc.ReadOnly = True
        Me.TxtKhmc.Size = New System.Drawing.Size(276, 21)
        Me.TxtKhmc.TabIndex = 195
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 228
        Me.Label14.Text = "客户名称"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(171, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "业务类型"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(345, 42)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 229
        Me.Label13.Text = "联 系 人"
        '
        'CmbYwType
        '
        Me.CmbYwType.Enabled = False
        Me.CmbYwType.FormattingEnabled = True
        Me.CmbYwType.Location = New System.Drawing.Point(227, 64)
        Me.CmbYwType.Name = "CmbYwType"
        Me.CmbYwType.Size = New System.Drawing.Size(108, 20)
        Me.CmbYwType.TabIndex = 0
        '
        'TxtLxr
        '
        Me.TxtLxr.Location = New System.Drawing.Point(398, 38)
        Me.TxtLxr.MaxLength = 10
        Me.TxtLxr.Name = "TxtLxr"
        Me.TxtLxr.ReadOnly = True
        Me.TxtLxr.Size = New System.Drawing.Size(92, 21)
        Me.TxtLxr.TabIndex = 196
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(342, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "业务单据"
        '
        'TxtDjh
        '
        Me.TxtDjh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDjh.Location = New System.Drawing.Point(398, 64)
        Me.TxtDjh.MaxLength = 11
        Me.TxtDjh.Name = "TxtDjh"
        Me.TxtDjh.ReadOnly = True
        Me.TxtDjh.Size = New System.Drawing.Size(92, 21)
        Me.TxtDjh.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(494, 42)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 238
        Me.Label19.Text = "手机号码"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(640, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 231
        Me.Label16.Text = "联系电话"
        '
        'Txtmobile
        '
        Me.Txtmobile.Location = New System.Drawing.Point(553, 38)
        Me.Txtmobile.MaxLength = 12
        Me.Txtmobile.Name = "Txtmobile"
        Me.Txtmobile.ReadOnly = True
        Me.Txtmobile.Size = New System.Drawing.Size(81, 21)
        Me.Txtmobile.TabIndex = 202
        '
        'TxtLxdh
        '
        Me.TxtLxdh.Location = New System.Drawing.Point(699, 38)
        Me.TxtLxdh.MaxLength = 30
        Me.TxtLxdh.Name = "TxtLxdh"
        Me.TxtLxdh.ReadOnly = True
        Me.TxtLxdh.Size = New System.Drawing.Size(159, 21)
        Me.TxtLxdh.TabIndex = 198
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(494, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "消费金额"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(641, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "推荐次数"
        '
        'TxtConsumeMoney
        '
        Me.TxtConsumeMoney.Location = New System.Drawing.Point(553, 64)
        Me.TxtConsumeMoney.Name = "TxtConsumeMoney"
        Me.TxtConsumeMoney.ReadOnly = True
        Me.TxtConsumeMoney.Size = New System.Drawing.Size(81, 21)
        Me.TxtConsumeMoney.TabIndex = 21
        '
        'CmbXllx
        '
        Me.CmbXllx.Enabled = False
        Me.CmbXllx.FormattingEnabled = True
        Me.CmbXllx.Location = New System.Drawing.Point(391, 166)
        Me.CmbXllx.Name = "CmbXllx"
        Me.CmbXllx.Size = New System.Drawing.Size(158, 20)
        Me.CmbXllx.TabIndex = 245
        Me.CmbXllx.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(332, 168)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 12)
        Me.Label46.TabIndex = 242
        Me.Label46.Text = "维修类型"
        Me.Label46.Visible = False
        '
        'TxtZje
        '
        Me.TxtZje.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TxtZje.Location = New System.Drawing.Point(186, 264)
        Me.TxtZje.Name = "TxtZje"
        Me.TxtZje.ReadOnly = True
        Me.TxtZje.Size = New System.Drawing.Size(106, 21)
        Me.TxtZje.TabIndex = 167
        Me.TxtZje.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(123, 268)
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
        Me.Label5.Location = New System.Drawing.Point(299, 269)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 165
        Me.Label5.Text = "工 时 费"
        Me.Label5.Visible = False
        '
        'TxtGsf
        '
        Me.TxtGsf.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TxtGsf.Location = New System.Drawing.Point(355, 265)
        Me.TxtGsf.Name = "TxtGsf"
        Me.TxtGsf.ReadOnly = True
        Me.TxtGsf.Size = New System.Drawing.Size(92, 21)
        Me.TxtGsf.TabIndex = 164
        Me.TxtGsf.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(597, 269)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 159
        Me.Label7.Text = "销售材料"
        Me.Label7.Visible = False
        '
        'Txtxsclf
        '
        Me.Txtxsclf.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Txtxsclf.Location = New System.Drawing.Point(656, 265)
        Me.Txtxsclf.Name = "Txtxsclf"
        Me.Txtxsclf.ReadOnly = True
        Me.Txtxsclf.Size = New System.Drawing.Size(157, 21)
        Me.Txtxsclf.TabIndex = 158
        Me.Txtxsclf.Visible = False
        '
        'TxtClf
        '
        Me.TxtClf.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TxtClf.Location = New System.Drawing.Point(510, 265)
        Me.TxtClf.Name = "TxtClf"
        Me.TxtClf.ReadOnly = True
        Me.TxtClf.Size = New System.Drawing.Size(81, 21)
        Me.TxtClf.TabIndex = 163
        Me.TxtClf.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(451, 269)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 160
        Me.Label6.Text = "维修材料"
        Me.Label6.Visible = False
        '
        'BtnLookPackage
        '
        Me.BtnLookPackage.Enabled = False
        Me.BtnLookPackage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLookPackage.Location = New System.Drawing.Point(131, 216)
        Me.BtnLookPackage.Name = "BtnLookPackage"
        Me.BtnLookPackage.Size = New System.Drawing.Size(83, 21)
        Me.BtnLookPackage.TabIndex = 157
        Me.BtnLookPackage.Text = "选择套餐(&L)"
        Me.BtnLookPackage.UseVisualStyleBackColor = True
        Me.BtnLookPackage.Visible = False
        '
        'DgvTcxs
        '
        Me.DgvTcxs.AllowUserToAddRows = False
        Me.DgvTcxs.AllowUserToDeleteRows = False
        Me.DgvTcxs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvTcxs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTcxs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Coltcbh, Me.Colxmbh, Me.Colxmlb, Me.Colxmmc, Me.Coldj, Me.Colxmsl, Me.Colzqje, Me.Colyhbl, Me.Colyhje, Me.Colzhje, Me.Colyxqxz, Me.collimittype, Me.Colvaliddays, Me.colYxq, Me.Colxfjzrq, Me.Colbzsm, Me.Colcalctype, Me.Colxgbz, Me.Colminmoney, Me.Colmaxmoney, Me.Colcalcmoney, Me.Colsetno})
        Me.DgvTcxs.Location = New System.Drawing.Point(5, 117)
        Me.DgvTcxs.Name = "DgvTcxs"
        Me.DgvTcxs.ReadOnly = True
        Me.DgvTcxs.RowHeadersWidth = 5
        Me.DgvTcxs.RowTemplate.Height = 23
        Me.DgvTcxs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvTcxs.Size = New System.Drawing.Size(867, 229)
        Me.DgvTcxs.TabIndex = 156
        '
        'Coltcbh
        '
        Me.Coltcbh.HeaderText = "套餐编号"
        Me.Coltcbh.Name = "Coltcbh"
        Me.Coltcbh.ReadOnly = True
        '
        'Colxmbh
        '
        Me.Colxmbh.HeaderText = "项目编号"
        Me.Colxmbh.Name = "Colxmbh"
        Me.Colxmbh.ReadOnly = True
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
        Me.Coldj.Width = 60
        '
        'Colxmsl
        '
        Me.Colxmsl.HeaderText = "项目数量"
        Me.Colxmsl.Name = "Colxmsl"
        Me.Colxmsl.ReadOnly = True
        '
        'Colzqje
        '
        Me.Colzqje.HeaderText = "折前金额"
        Me.Colzqje.Name = "Colzqje"
        Me.Colzqje.ReadOnly = True
        Me.Colzqje.Visible = False
        '
        'Colyhbl
        '
        Me.Colyhbl.HeaderText = "优惠比率"
        Me.Colyhbl.Name = "Colyhbl"
        Me.Colyhbl.ReadOnly = True
        Me.Colyhbl.Visible = False
        '
        'Colyhje
        '
        Me.Colyhje.HeaderText = "优惠金额"
        Me.Colyhje.Name = "Colyhje"
        Me.Colyhje.ReadOnly = True
        Me.Colyhje.Visible = False
        '
        'Colzhje
        '
        Me.Colzhje.HeaderText = "折后金额"
        Me.Colzhje.Name = "Colzhje"
        Me.Colzhje.ReadOnly = True
        Me.Colzhje.Visible = False
        '
        'Colyxqxz
        '
        Me.Colyxqxz.HeaderText = "有效期限制"
        Me.Colyxqxz.Name = "Colyxqxz"
        Me.Colyxqxz.ReadOnly = True
        Me.Colyxqxz.Visible = False
        Me.Colyxqxz.Width = 125
        '
        'collimittype
        '
        Me.collimittype.HeaderText = "限制类型"
        Me.collimittype.Name = "collimittype"
        Me.collimittype.ReadOnly = True
        Me.collimittype.Visible = False
        '
        'Colvaliddays
        '
        Me.Colvaliddays.HeaderText = "默认有效天数"
        Me.Colvaliddays.Name = "Colvaliddays"
        Me.Colvaliddays.ReadOnly = True
        Me.Colvaliddays.Visible = False
        Me.Colvaliddays.Width = 175
        '
        'colYxq
        '
        Me.colYxq.HeaderText = "有效期"
        Me.colYxq.Name = "colYxq"
        Me.colYxq.ReadOnly = True
        Me.colYxq.Width = 150
        '
        'Colxfjzrq
        '
        Me.Colxfjzrq.HeaderText = "有效期"
        Me.Colxfjzrq.Name = "Colxfjzrq"
        Me.Colxfjzrq.ReadOnly = True
        Me.Colxfjzrq.Visible = False
        '
        'Colbzsm
        '
        Me.Colbzsm.HeaderText = "备注说明"
        Me.Colbzsm.Name = "Colbzsm"
        Me.Colbzsm.ReadOnly = True
        '
        'Colcalctype
        '
        Me.Colcalctype.HeaderText = "计算方式"
        Me.Colcalctype.Name = "Colcalctype"
        Me.Colcalctype.ReadOnly = True
        Me.Colcalctype.Visible = False
        '
        'Colxgbz
        '
        Me.Colxgbz.HeaderText = "选购标志"
        Me.Colxgbz.Name = "Colxgbz"
        Me.Colxgbz.ReadOnly = True
        Me.Colxgbz.Visible = False
        '
        'Colminmoney
        '
        Me.Colminmoney.HeaderText = "最小金额"
        Me.Colminmoney.Name = "Colminmoney"
        Me.Colminmoney.ReadOnly = True
        Me.Colminmoney.Visible = False
        '
        'Colmaxmoney
        '
        Me.Colmaxmoney.HeaderText = "最大金额"
        Me.Colmaxmoney.Name = "Colmaxmoney"
        Me.Colmaxmoney.ReadOnly = True
        Me.Colmaxmoney.Visible = False
        '
        'Colcalcmoney
        '
        Me.Colcalcmoney.HeaderText = "参与金额"
        Me.Colcalcmoney.Name = "Colcalcmoney"
        Me.Colcalcmoney.ReadOnly = True
        Me.Colcalcmoney.Visible = False
        '
        'Colsetno
        '
        Me.Colsetno.HeaderText = "项目集编号"
        Me.Colsetno.Name = "Colsetno"
        Me.Colsetno.ReadOnly = True
        Me.Colsetno.Visible = False
        '
        'LblRecordCount
        '
        Me.LblRecordCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblRecordCount.AutoSize = True
        Me.LblRecordCount.ForeColor = System.Drawing.Color.Blue
        Me.LblRecordCount.Location = New System.Drawing.Point(4, 355)
        Me.LblRecordCount.Name = "LblRecordCount"
        Me.LblRecordCount.Size = New System.Drawing.Size(53, 12)
        Me.LblRecordCount.TabIndex = 168
        Me.LblRecordCount.Text = "记录数："
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(152, 230)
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
        Me.Label28.Location = New System.Drawing.Point(484, 230)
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
        Me.Label29.Location = New System.Drawing.Point(318, 230)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 12)
        Me.Label29.TabIndex = 172
        Me.Label29.Text = "优惠总金额"
        Me.Label29.Visible = False
        '
        'TxtZqje
        '
        Me.TxtZqje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtZqje.Location = New System.Drawing.Point(222, 225)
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
        Me.Txtyhje.Location = New System.Drawing.Point(388, 225)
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
        Me.TxtZhzje.Location = New System.Drawing.Point(553, 225)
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
        Me.Label47.Location = New System.Drawing.Point(340, 50)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 12)
        Me.Label47.TabIndex = 27
        Me.Label47.Text = "本次储值"
        '
        'TxtAddJe
        '
        Me.TxtAddJe.Location = New System.Drawing.Point(465, 84)
        Me.TxtAddJe.Name = "TxtAddJe"
        Me.TxtAddJe.ReadOnly = True
        Me.TxtAddJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJe.TabIndex = 26
        '
        'TxtAddGsq
        '
        Me.TxtAddGsq.Location = New System.Drawing.Point(465, 60)
        Me.TxtAddGsq.Name = "TxtAddGsq"
        Me.TxtAddGsq.ReadOnly = True
        Me.TxtAddGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddGsq.TabIndex = 25
        '
        'TxtAddDjq
        '
        Me.TxtAddDjq.Location = New System.Drawing.Point(465, 36)
        Me.TxtAddDjq.Name = "TxtAddDjq"
        Me.TxtAddDjq.ReadOnly = True
        Me.TxtAddDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddDjq.TabIndex = 24
        '
        'TxtAddJf
        '
        Me.TxtAddJf.Location = New System.Drawing.Point(465, 12)
        Me.TxtAddJf.Name = "TxtAddJf"
        Me.TxtAddJf.ReadOnly = True
        Me.TxtAddJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJf.TabIndex = 23
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(400, 39)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 12)
        Me.Label48.TabIndex = 22
        Me.Label48.Text = "代 金 券"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(400, 85)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 21
        Me.Label49.Text = "卡内金额"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(400, 62)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = "工 时 券"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(400, 16)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(53, 12)
        Me.Label51.TabIndex = 19
        Me.Label51.Text = "卡内积分"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(688, 39)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "代 金 券"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(688, 85)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "卡内金额"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(688, 62)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(53, 12)
        Me.Label34.TabIndex = 16
        Me.Label34.Text = "工 时 券"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(688, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 12)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "卡内积分"
        '
        'TxtDjq2
        '
        Me.TxtDjq2.Location = New System.Drawing.Point(754, 36)
        Me.TxtDjq2.Name = "TxtDjq2"
        Me.TxtDjq2.ReadOnly = True
        Me.TxtDjq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq2.TabIndex = 14
        '
        'TxtJe2
        '
        Me.TxtJe2.Location = New System.Drawing.Point(754, 84)
        Me.TxtJe2.Name = "TxtJe2"
        Me.TxtJe2.ReadOnly = True
        Me.TxtJe2.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe2.TabIndex = 13
        '
        'TxtGsq2
        '
        Me.TxtGsq2.Location = New System.Drawing.Point(754, 60)
        Me.TxtGsq2.Name = "TxtGsq2"
        Me.TxtGsq2.ReadOnly = True
        Me.TxtGsq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq2.TabIndex = 12
        '
        'TxtJf2
        '
        Me.TxtJf2.Location = New System.Drawing.Point(754, 12)
        Me.TxtJf2.Name = "TxtJf2"
        Me.TxtJf2.ReadOnly = True
        Me.TxtJf2.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf2.TabIndex = 11
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.Location = New System.Drawing.Point(633, 52)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(53, 12)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "储 值 后"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(4, 50)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 9
        Me.Label37.Text = "储 值 前"
        '
        'TxtJe
        '
        Me.TxtJe.Location = New System.Drawing.Point(127, 84)
        Me.TxtJe.Name = "TxtJe"
        Me.TxtJe.ReadOnly = True
        Me.TxtJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe.TabIndex = 8
        '
        'TxtGsq
        '
        Me.TxtGsq.Location = New System.Drawing.Point(127, 60)
        Me.TxtGsq.Name = "TxtGsq"
        Me.TxtGsq.ReadOnly = True
        Me.TxtGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq.TabIndex = 7
        '
        'TxtDjq
        '
        Me.TxtDjq.Location = New System.Drawing.Point(127, 36)
        Me.TxtDjq.Name = "TxtDjq"
        Me.TxtDjq.ReadOnly = True
        Me.TxtDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq.TabIndex = 6
        '
        'TxtJf
        '
        Me.TxtJf.Location = New System.Drawing.Point(127, 12)
        Me.TxtJf.Name = "TxtJf"
        Me.TxtJf.ReadOnly = True
        Me.TxtJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf.TabIndex = 5
        '
        'LblDjq
        '
        Me.LblDjq.AutoSize = True
        Me.LblDjq.Location = New System.Drawing.Point(62, 39)
        Me.LblDjq.Name = "LblDjq"
        Me.LblDjq.Size = New System.Drawing.Size(53, 12)
        Me.LblDjq.TabIndex = 4
        Me.LblDjq.Text = "代 金 券"
        '
        'LblJe
        '
        Me.LblJe.AutoSize = True
        Me.LblJe.Location = New System.Drawing.Point(62, 85)
        Me.LblJe.Name = "LblJe"
        Me.LblJe.Size = New System.Drawing.Size(53, 12)
        Me.LblJe.TabIndex = 3
        Me.LblJe.Text = "卡内金额"
        '
        'Lblgsq
        '
        Me.Lblgsq.AutoSize = True
        Me.Lblgsq.Location = New System.Drawing.Point(62, 62)
        Me.Lblgsq.Name = "Lblgsq"
        Me.Lblgsq.Size = New System.Drawing.Size(53, 12)
        Me.Lblgsq.TabIndex = 1
        Me.Lblgsq.Text = "工 时 券"
        '
        'Lblknjf
        '
        Me.Lblknjf.AutoSize = True
        Me.Lblknjf.Location = New System.Drawing.Point(62, 16)
        Me.Lblknjf.Name = "Lblknjf"
        Me.Lblknjf.Size = New System.Drawing.Size(53, 12)
        Me.Lblknjf.TabIndex = 0
        Me.Lblknjf.Text = "卡内积分"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(117, 355)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 181
        Me.Label4.Text = "备注说明"
        '
        'TxtRemark
        '
        Me.TxtRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRemark.Location = New System.Drawing.Point(175, 351)
        Me.TxtRemark.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TxtRemark.Name = "TxtRemark"
        Me.TxtRemark.ReadOnly = True
        Me.TxtRemark.Size = New System.Drawing.Size(697, 21)
        Me.TxtRemark.TabIndex = 180
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(885, 25)
        Me.ToolStrip1.TabIndex = 246
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtFfdj)
        Me.GroupBox1.Controls.Add(Me.TxtIckh)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TxtConsumeMoney)
        Me.GroupBox1.Controls.Add(Me.CmbCount)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtClass)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.TxtLxdh)
        Me.GroupBox1.Controls.Add(Me.TxtDph)
        Me.GroupBox1.Controls.Add(Me.Txtmobile)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.TxtPzh)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.TxtCllx)
        Me.GroupBox1.Controls.Add(Me.TxtDjh)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.TxtLxr)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.CmbYwType)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TxtKhmc)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(865, 89)
        Me.GroupBox1.TabIndex = 247
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.TxtJe2)
        Me.GroupBox2.Controls.Add(Me.TxtAddJe)
        Me.GroupBox2.Controls.Add(Me.Lblknjf)
        Me.GroupBox2.Controls.Add(Me.TxtAddGsq)
        Me.GroupBox2.Controls.Add(Me.Lblgsq)
        Me.GroupBox2.Controls.Add(Me.TxtAddDjq)
        Me.GroupBox2.Controls.Add(Me.LblJe)
        Me.GroupBox2.Controls.Add(Me.TxtAddJf)
        Me.GroupBox2.Controls.Add(Me.LblDjq)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.TxtJf)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.TxtDjq)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Controls.Add(Me.TxtGsq)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Controls.Add(Me.TxtJe)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.TxtJf2)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.TxtGsq2)
        Me.GroupBox2.Controls.Add(Me.TxtDjq2)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 371)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(867, 111)
        Me.GroupBox2.TabIndex = 248
        Me.GroupBox2.TabStop = False
        '
        'FrmIcDepositRegisterMx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(885, 487)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CmbXllx)
        Me.Controls.Add(Me.TxtRemark)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.TxtZhzje)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TxtZje)
        Me.Controls.Add(Me.TxtZqje)
        Me.Controls.Add(Me.Txtyhje)
        Me.Controls.Add(Me.LblRecordCount)
        Me.Controls.Add(Me.DgvTcxs)
        Me.Controls.Add(Me.BtnLookPackage)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.BtnRead)
        Me.Controls.Add(Me.TxtGsf)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtClf)
        Me.Controls.Add(Me.Txtxsclf)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmIcDepositRegisterMx"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "套餐发放明细"
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents TxtDph As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtPzh As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtCllx As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TxtKhmc As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtLxr As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtLxdh As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Txtmobile As System.Windows.Forms.TextBox
    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents DgvTcxs As System.Windows.Forms.DataGridView
    Friend WithEvents BtnLookPackage As System.Windows.Forms.Button
    Friend WithEvents TxtDjh As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtConsumeMoney As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbYwType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txtxsclf As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtClf As System.Windows.Forms.TextBox
    Friend WithEvents TxtGsf As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtZje As System.Windows.Forms.TextBox
    Friend WithEvents LblRecordCount As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TxtZqje As System.Windows.Forms.TextBox
    Friend WithEvents Txtyhje As System.Windows.Forms.TextBox
    Friend WithEvents TxtZhzje As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TxtDjq2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtJe2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtGsq2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtJf2 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TxtJe As System.Windows.Forms.TextBox
    Friend WithEvents TxtGsq As System.Windows.Forms.TextBox
    Friend WithEvents TxtDjq As System.Windows.Forms.TextBox
    Friend WithEvents TxtJf As System.Windows.Forms.TextBox
    Friend WithEvents LblDjq As System.Windows.Forms.Label
    Friend WithEvents LblJe As System.Windows.Forms.Label
    Friend WithEvents Lblgsq As System.Windows.Forms.Label
    Friend WithEvents Lblknjf As System.Windows.Forms.Label
    Friend WithEvents TxtClass As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TxtAddJe As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddGsq As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddDjq As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddJf As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents CmbCount As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtRemark As System.Windows.Forms.TextBox
    Friend WithEvents CmbXllx As System.Windows.Forms.ComboBox
    Friend WithEvents TxtFfdj As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Coltcbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coldj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colzqje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colyhbl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colyhje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colzhje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colyxqxz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collimittype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colvaliddays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYxq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxfjzrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colcalctype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxgbz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colminmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colmaxmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colcalcmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colsetno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
