<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcMemberTclq
    Inherits MC.FormBasePage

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcMemberTclq))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.DgvLp = New System.Windows.Forms.DataGridView
        Me.ColXz1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDhsl1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmsl1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmmc1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColZqje1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColYhbl1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColZhje1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColYhje1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColTcmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXfjzrq1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColBzsm1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Collimittype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colvaliddays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colopername = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colxllx2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colminmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colmaxmoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColYxqjz1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmbh1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXfbh1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColTcbh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJsff = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmjbh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TxtYwdjh = New System.Windows.Forms.TextBox
        Me.TxtZqje = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Txtyhje = New System.Windows.Forms.TextBox
        Me.TxtBzsm = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtDjh = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtDph = New System.Windows.Forms.TextBox
        Me.Txtpoint = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.TxtCllx = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Txtgsmoney = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.TxtLxdh = New System.Windows.Forms.TextBox
        Me.Txtdjmoney = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.BtnRead = New System.Windows.Forms.Button
        Me.Txtmobile = New System.Windows.Forms.TextBox
        Me.Txtknje = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtPzh = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.TxtKhmc = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtLxr = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtClass = New System.Windows.Forms.TextBox
        Me.TxtIckh = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnOk2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnPrint2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnCancel2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.Button2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btnKnls = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit2 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtTotalJf = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.fst_tclq = New FastReport.Report
        Me.GroupBox2.SuspendLayout()
        CType(Me.DgvLp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.fst_tclq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.DgvLp)
        Me.GroupBox2.Controls.Add(Me.TxtYwdjh)
        Me.GroupBox2.Controls.Add(Me.TxtZqje)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Txtyhje)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(11, 272)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Size = New System.Drawing.Size(829, 259)
        Me.GroupBox2.TabIndex = 239
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "本次领取"
        '
        'DgvLp
        '
        Me.DgvLp.AllowUserToAddRows = False
        Me.DgvLp.AllowUserToDeleteRows = False
        Me.DgvLp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvLp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvLp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColXz1, Me.ColDhsl1, Me.ColXmsl1, Me.ColXmmc1, Me.ColXmlb, Me.ColZqje1, Me.ColYhbl1, Me.ColZhje1, Me.ColYhje1, Me.ColTcmc, Me.ColDj, Me.ColXfjzrq1, Me.ColBzsm1, Me.Collimittype, Me.Colvaliddays, Me.Colopername, Me.colxllx2, Me.Colminmoney, Me.Colmaxmoney, Me.ColYxqjz1, Me.ColXmbh1, Me.ColXfbh1, Me.ColTcbh, Me.ColFno, Me.ColJsff, Me.ColXmjbh})
        Me.DgvLp.Location = New System.Drawing.Point(6, 18)
        Me.DgvLp.Margin = New System.Windows.Forms.Padding(2)
        Me.DgvLp.MultiSelect = False
        Me.DgvLp.Name = "DgvLp"
        Me.DgvLp.RowHeadersWidth = 10
        Me.DgvLp.RowTemplate.Height = 23
        Me.DgvLp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvLp.Size = New System.Drawing.Size(820, 232)
        Me.DgvLp.TabIndex = 11
        '
        'ColXz1
        '
        Me.ColXz1.HeaderText = "选择"
        Me.ColXz1.Name = "ColXz1"
        Me.ColXz1.ReadOnly = True
        Me.ColXz1.Visible = False
        Me.ColXz1.Width = 70
        '
        'ColDhsl1
        '
        Me.ColDhsl1.HeaderText = "本次领取数量"
        Me.ColDhsl1.Name = "ColDhsl1"
        Me.ColDhsl1.ReadOnly = True
        Me.ColDhsl1.Width = 120
        '
        'ColXmsl1
        '
        Me.ColXmsl1.HeaderText = "项目总数"
        Me.ColXmsl1.Name = "ColXmsl1"
        Me.ColXmsl1.ReadOnly = True
        Me.ColXmsl1.Width = 90
        '
        'ColXmmc1
        '
        Me.ColXmmc1.HeaderText = "项目名称"
        Me.ColXmmc1.Name = "ColXmmc1"
        Me.ColXmmc1.ReadOnly = True
        Me.ColXmmc1.Width = 150
        '
        'ColXmlb
        '
        Me.ColXmlb.HeaderText = "项目类别"
        Me.ColXmlb.Name = "ColXmlb"
        '
        'ColZqje1
        '
        Me.ColZqje1.HeaderText = "折前金额"
        Me.ColZqje1.Name = "ColZqje1"
        Me.ColZqje1.ReadOnly = True
        Me.ColZqje1.Visible = False
        Me.ColZqje1.Width = 90
        '
        'ColYhbl1
        '
        Me.ColYhbl1.HeaderText = "优惠比率"
        Me.ColYhbl1.Name = "ColYhbl1"
        Me.ColYhbl1.ReadOnly = True
        Me.ColYhbl1.Visible = False
        Me.ColYhbl1.Width = 90
        '
        'ColZhje1
        '
        Me.ColZhje1.HeaderText = "折后金额"
        Me.ColZhje1.Name = "ColZhje1"
        Me.ColZhje1.ReadOnly = True
        Me.ColZhje1.Visible = False
        Me.ColZhje1.Width = 90
        '
        'ColYhje1
        '
        Me.ColYhje1.HeaderText = "优惠金额"
        Me.ColYhje1.Name = "ColYhje1"
        Me.ColYhje1.ReadOnly = True
        Me.ColYhje1.Visible = False
        Me.ColYhje1.Width = 90
        '
        'ColTcmc
        '
        Me.ColTcmc.HeaderText = "套餐名称"
        Me.ColTcmc.Name = "ColTcmc"
        Me.ColTcmc.Width = 150
        '
        'ColDj
        '
        Me.ColDj.HeaderText = "单价"
        Me.ColDj.Name = "ColDj"
        Me.ColDj.Width = 70
        '
        'ColXfjzrq1
        '
        Me.ColXfjzrq1.HeaderText = "有效期"
        Me.ColXfjzrq1.Name = "ColXfjzrq1"
        Me.ColXfjzrq1.ReadOnly = True
        '
        'ColBzsm1
        '
        Me.ColBzsm1.HeaderText = "备注说明"
        Me.ColBzsm1.Name = "ColBzsm1"
        Me.ColBzsm1.ReadOnly = True
        Me.ColBzsm1.Width = 260
        '
        'Collimittype
        '
        Me.Collimittype.HeaderText = "限制类别"
        Me.Collimittype.Name = "Collimittype"
        Me.Collimittype.Visible = False
        '
        'Colvaliddays
        '
        Me.Colvaliddays.HeaderText = "限制天数"
        Me.Colvaliddays.Name = "Colvaliddays"
        Me.Colvaliddays.Visible = False
        '
        'Colopername
        '
        Me.Colopername.HeaderText = "业务名称"
        Me.Colopername.Name = "Colopername"
        Me.Colopername.Visible = False
        '
        'colxllx2
        '
        Me.colxllx2.HeaderText = "修理类型"
        Me.colxllx2.Name = "colxllx2"
        Me.colxllx2.Visible = False
        '
        'Colminmoney
        '
        Me.Colminmoney.HeaderText = "下限"
        Me.Colminmoney.Name = "Colminmoney"
        Me.Colminmoney.Visible = False
        '
        'Colmaxmoney
        '
        Me.Colmaxmoney.HeaderText = "上限"
        Me.Colmaxmoney.Name = "Colmaxmoney"
        Me.Colmaxmoney.Visible = False
        '
        'ColYxqjz1
        '
        Me.ColYxqjz1.HeaderText = "有效期截止"
        Me.ColYxqjz1.Name = "ColYxqjz1"
        Me.ColYxqjz1.ReadOnly = True
        Me.ColYxqjz1.Visible = False
        Me.ColYxqjz1.Width = 120
        '
        'ColXmbh1
        '
        Me.ColXmbh1.HeaderText = "项目编号"
        Me.ColXmbh1.Name = "ColXmbh1"
        Me.ColXmbh1.Visible = False
        '
        'ColXfbh1
        '
        Me.ColXfbh1.HeaderText = "销售单号"
        Me.ColXfbh1.Name = "ColXfbh1"
        Me.ColXfbh1.Visible = False
        '
        'ColTcbh
        '
        Me.ColTcbh.HeaderText = "套餐编号"
        Me.ColTcbh.Name = "ColTcbh"
        Me.ColTcbh.Visible = False
        '
        'ColFno
        '
        Me.ColFno.HeaderText = "编号"
        Me.ColFno.Name = "ColFno"
        Me.ColFno.Visible = False
        '
        'ColJsff
        '
        Me.ColJsff.HeaderText = "计算方法"
        Me.ColJsff.Name = "ColJsff"
        Me.ColJsff.Visible = False
        '
        'ColXmjbh
        '
        Me.ColXmjbh.HeaderText = "项目集编号"
        Me.ColXmjbh.Name = "ColXmjbh"
        Me.ColXmjbh.Visible = False
        '
        'TxtYwdjh
        '
        Me.TxtYwdjh.Location = New System.Drawing.Point(242, 144)
        Me.TxtYwdjh.Name = "TxtYwdjh"
        Me.TxtYwdjh.Size = New System.Drawing.Size(100, 21)
        Me.TxtYwdjh.TabIndex = 288
        Me.TxtYwdjh.Visible = False
        '
        'TxtZqje
        '
        Me.TxtZqje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtZqje.Location = New System.Drawing.Point(417, 157)
        Me.TxtZqje.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtZqje.Name = "TxtZqje"
        Me.TxtZqje.ReadOnly = True
        Me.TxtZqje.Size = New System.Drawing.Size(68, 21)
        Me.TxtZqje.TabIndex = 284
        Me.TxtZqje.Visible = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(349, 160)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 282
        Me.Label10.Text = "折前总金额"
        Me.Label10.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(182, 149)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 287
        Me.Label18.Text = "业务单据"
        Me.Label18.Visible = False
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(487, 160)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 12)
        Me.Label19.TabIndex = 283
        Me.Label19.Text = "优惠总金额"
        Me.Label19.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(693, 157)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(79, 21)
        Me.TextBox1.TabIndex = 281
        Me.TextBox1.Visible = False
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(625, 160)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 12)
        Me.Label20.TabIndex = 280
        Me.Label20.Text = "折后总金额"
        Me.Label20.Visible = False
        '
        'Txtyhje
        '
        Me.Txtyhje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Txtyhje.Location = New System.Drawing.Point(556, 157)
        Me.Txtyhje.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtyhje.Name = "Txtyhje"
        Me.Txtyhje.ReadOnly = True
        Me.Txtyhje.Size = New System.Drawing.Size(68, 21)
        Me.Txtyhje.TabIndex = 285
        Me.Txtyhje.Visible = False
        '
        'TxtBzsm
        '
        Me.TxtBzsm.Location = New System.Drawing.Point(67, 14)
        Me.TxtBzsm.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtBzsm.Multiline = True
        Me.TxtBzsm.Name = "TxtBzsm"
        Me.TxtBzsm.ReadOnly = True
        Me.TxtBzsm.Size = New System.Drawing.Size(745, 103)
        Me.TxtBzsm.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 22)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 243
        Me.Label1.Text = "备注说明"
        '
        'TxtDjh
        '
        Me.TxtDjh.Location = New System.Drawing.Point(506, 14)
        Me.TxtDjh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtDjh.Name = "TxtDjh"
        Me.TxtDjh.ReadOnly = True
        Me.TxtDjh.Size = New System.Drawing.Size(96, 21)
        Me.TxtDjh.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(439, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 253
        Me.Label3.Text = "领取编号"
        '
        'TxtDph
        '
        Me.TxtDph.Location = New System.Drawing.Point(213, 13)
        Me.TxtDph.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtDph.Name = "TxtDph"
        Me.TxtDph.ReadOnly = True
        Me.TxtDph.Size = New System.Drawing.Size(219, 21)
        Me.TxtDph.TabIndex = 1
        '
        'Txtpoint
        '
        Me.Txtpoint.Location = New System.Drawing.Point(67, 40)
        Me.Txtpoint.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtpoint.Name = "Txtpoint"
        Me.Txtpoint.ReadOnly = True
        Me.Txtpoint.Size = New System.Drawing.Size(166, 21)
        Me.Txtpoint.TabIndex = 4
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(11, 44)
        Me.Label39.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 12)
        Me.Label39.TabIndex = 220
        Me.Label39.Text = "卡内积分"
        '
        'TxtCllx
        '
        Me.TxtCllx.Location = New System.Drawing.Point(506, 13)
        Me.TxtCllx.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtCllx.Name = "TxtCllx"
        Me.TxtCllx.ReadOnly = True
        Me.TxtCllx.Size = New System.Drawing.Size(96, 21)
        Me.TxtCllx.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(160, 17)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 251
        Me.Label26.Text = "底 盘 号"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(439, 17)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(47, 12)
        Me.Label33.TabIndex = 250
        Me.Label33.Text = "车   型"
        '
        'Txtgsmoney
        '
        Me.Txtgsmoney.Location = New System.Drawing.Point(506, 40)
        Me.Txtgsmoney.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtgsmoney.Name = "Txtgsmoney"
        Me.Txtgsmoney.ReadOnly = True
        Me.Txtgsmoney.Size = New System.Drawing.Size(96, 21)
        Me.Txtgsmoney.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(623, 42)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 243
        Me.Label12.Text = "联系电话"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(439, 44)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 12)
        Me.Label30.TabIndex = 217
        Me.Label30.Text = "工 时 券"
        '
        'TxtLxdh
        '
        Me.TxtLxdh.Location = New System.Drawing.Point(692, 38)
        Me.TxtLxdh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtLxdh.MaxLength = 30
        Me.TxtLxdh.Name = "TxtLxdh"
        Me.TxtLxdh.ReadOnly = True
        Me.TxtLxdh.Size = New System.Drawing.Size(120, 21)
        Me.TxtLxdh.TabIndex = 6
        '
        'Txtdjmoney
        '
        Me.Txtdjmoney.Location = New System.Drawing.Point(314, 40)
        Me.Txtdjmoney.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtdjmoney.Name = "Txtdjmoney"
        Me.Txtdjmoney.ReadOnly = True
        Me.Txtdjmoney.Size = New System.Drawing.Size(118, 21)
        Me.Txtdjmoney.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(439, 42)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 240
        Me.Label4.Text = "手机号码"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(623, 44)
        Me.Label38.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(53, 12)
        Me.Label38.TabIndex = 219
        Me.Label38.Text = "卡内金额"
        '
        'BtnRead
        '
        Me.BtnRead.ForeColor = System.Drawing.Color.Blue
        Me.BtnRead.Location = New System.Drawing.Point(180, 14)
        Me.BtnRead.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(53, 21)
        Me.BtnRead.TabIndex = 1
        Me.BtnRead.Text = "读卡(&R)"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'Txtmobile
        '
        Me.Txtmobile.Location = New System.Drawing.Point(506, 38)
        Me.Txtmobile.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtmobile.MaxLength = 12
        Me.Txtmobile.Name = "Txtmobile"
        Me.Txtmobile.ReadOnly = True
        Me.Txtmobile.Size = New System.Drawing.Size(96, 21)
        Me.Txtmobile.TabIndex = 5
        '
        'Txtknje
        '
        Me.Txtknje.Location = New System.Drawing.Point(692, 40)
        Me.Txtknje.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtknje.Name = "Txtknje"
        Me.Txtknje.ReadOnly = True
        Me.Txtknje.Size = New System.Drawing.Size(120, 21)
        Me.Txtknje.TabIndex = 7
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(11, 17)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 231
        Me.Label17.Text = "牌 照 号"
        '
        'TxtPzh
        '
        Me.TxtPzh.Location = New System.Drawing.Point(67, 13)
        Me.TxtPzh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtPzh.Name = "TxtPzh"
        Me.TxtPzh.ReadOnly = True
        Me.TxtPzh.Size = New System.Drawing.Size(82, 21)
        Me.TxtPzh.TabIndex = 0
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(250, 44)
        Me.Label40.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 12)
        Me.Label40.TabIndex = 221
        Me.Label40.Text = "代 金 券"
        '
        'TxtKhmc
        '
        Me.TxtKhmc.Location = New System.Drawing.Point(67, 38)
        Me.TxtKhmc.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtKhmc.MaxLength = 40
        Me.TxtKhmc.Name = "TxtKhmc"
        Me.TxtKhmc.ReadOnly = True
        Me.TxtKhmc.Size = New System.Drawing.Size(365, 21)
        Me.TxtKhmc.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(623, 17)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 235
        Me.Label13.Text = "联 系 人"
        '
        'TxtLxr
        '
        Me.TxtLxr.Location = New System.Drawing.Point(692, 13)
        Me.TxtLxr.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtLxr.MaxLength = 10
        Me.TxtLxr.Name = "TxtLxr"
        Me.TxtLxr.ReadOnly = True
        Me.TxtLxr.Size = New System.Drawing.Size(120, 21)
        Me.TxtLxr.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(11, 42)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 234
        Me.Label14.Text = "客户名称"
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(313, 14)
        Me.TxtClass.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(119, 21)
        Me.TxtClass.TabIndex = 2
        '
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(67, 14)
        Me.TxtIckh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtIckh.MaxLength = 11
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.Size = New System.Drawing.Size(111, 21)
        Me.TxtIckh.TabIndex = 0
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(11, 18)
        Me.Label45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 12)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "会员卡号"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(250, 18)
        Me.Label44.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 223
        Me.Label44.Text = "会员级别"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnOk2, Me.ToolStripSeparator3, Me.BtnPrint2, Me.ToolStripSeparator4, Me.BtnCancel2, Me.ToolStripSeparator5, Me.Button2, Me.ToolStripSeparator6, Me.btnKnls, Me.ToolStripSeparator1, Me.BtnExit2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(852, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnOk2
        '
        Me.BtnOk2.Enabled = False
        Me.BtnOk2.Image = CType(resources.GetObject("BtnOk2.Image"), System.Drawing.Image)
        Me.BtnOk2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOk2.Name = "BtnOk2"
        Me.BtnOk2.Size = New System.Drawing.Size(49, 22)
        Me.BtnOk2.Text = "确定"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'BtnPrint2
        '
        Me.BtnPrint2.Enabled = False
        Me.BtnPrint2.Image = CType(resources.GetObject("BtnPrint2.Image"), System.Drawing.Image)
        Me.BtnPrint2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnPrint2.Name = "BtnPrint2"
        Me.BtnPrint2.Size = New System.Drawing.Size(49, 22)
        Me.BtnPrint2.Text = "打印"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'BtnCancel2
        '
        Me.BtnCancel2.Enabled = False
        Me.BtnCancel2.Image = CType(resources.GetObject("BtnCancel2.Image"), System.Drawing.Image)
        Me.BtnCancel2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel2.Name = "BtnCancel2"
        Me.BtnCancel2.Size = New System.Drawing.Size(49, 22)
        Me.BtnCancel2.Text = "取消"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(145, 22)
        Me.Button2.Text = "套餐项目领取历史记录"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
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
        'BtnExit2
        '
        Me.BtnExit2.Image = CType(resources.GetObject("BtnExit2.Image"), System.Drawing.Image)
        Me.BtnExit2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit2.Name = "BtnExit2"
        Me.BtnExit2.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit2.Text = "关闭"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.txtTotalJf)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.TxtDjh)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.BtnRead)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Controls.Add(Me.Txtpoint)
        Me.GroupBox4.Controls.Add(Me.Label45)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.TxtIckh)
        Me.GroupBox4.Controls.Add(Me.Txtgsmoney)
        Me.GroupBox4.Controls.Add(Me.TxtClass)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.Txtknje)
        Me.GroupBox4.Controls.Add(Me.Txtdjmoney)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 28)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(831, 70)
        Me.GroupBox4.TabIndex = 353
        Me.GroupBox4.TabStop = False
        '
        'txtTotalJf
        '
        Me.txtTotalJf.Location = New System.Drawing.Point(692, 14)
        Me.txtTotalJf.Name = "txtTotalJf"
        Me.txtTotalJf.ReadOnly = True
        Me.txtTotalJf.Size = New System.Drawing.Size(120, 21)
        Me.txtTotalJf.TabIndex = 361
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(623, 18)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 360
        Me.Label22.Text = "累计积分"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.TxtCllx)
        Me.GroupBox5.Controls.Add(Me.TxtPzh)
        Me.GroupBox5.Controls.Add(Me.TxtLxdh)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.TxtDph)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.Txtmobile)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.TxtKhmc)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.TxtLxr)
        Me.GroupBox5.Location = New System.Drawing.Point(13, 89)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(831, 63)
        Me.GroupBox5.TabIndex = 354
        Me.GroupBox5.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TxtBzsm)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(13, 143)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(831, 124)
        Me.GroupBox1.TabIndex = 355
        Me.GroupBox1.TabStop = False
        '
        'fst_tclq
        '
        Me.fst_tclq.ReportResourceString = resources.GetString("fst_tclq.ReportResourceString")
        '
        'FrmIcMemberTclq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(852, 536)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcMemberTclq"
        Me.Text = "套餐项目领取"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DgvLp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.fst_tclq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtBzsm As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DgvLp As System.Windows.Forms.DataGridView
    Friend WithEvents TxtDjh As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtDph As System.Windows.Forms.TextBox
    Friend WithEvents Txtpoint As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TxtCllx As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Txtgsmoney As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TxtLxdh As System.Windows.Forms.TextBox
    Friend WithEvents Txtdjmoney As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents Txtmobile As System.Windows.Forms.TextBox
    Friend WithEvents Txtknje As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtPzh As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TxtKhmc As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtLxr As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtClass As System.Windows.Forms.TextBox
    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Txtyhje As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtZqje As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtYwdjh As System.Windows.Forms.TextBox
    Friend WithEvents ColXz1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDhsl1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmsl1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmmc1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColZqje1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColYhbl1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColZhje1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColYhje1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTcmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXfjzrq1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBzsm1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Collimittype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colvaliddays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colopername As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colxllx2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colminmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colmaxmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColYxqjz1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmbh1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXfbh1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTcbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJsff As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmjbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnOk2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnPrint2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCancel2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnKnls As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents fst_tclq As FastReport.Report
End Class
