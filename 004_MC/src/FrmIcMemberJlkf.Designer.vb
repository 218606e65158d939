<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcMemberJlkf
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcMemberJlkf))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnDh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnKnls = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtTotalJf = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TxtDjh = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnRead = New System.Windows.Forms.Button
        Me.Label44 = New System.Windows.Forms.Label
        Me.Txtpoint = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.TxtIckh = New System.Windows.Forms.TextBox
        Me.Txtgsmoney = New System.Windows.Forms.TextBox
        Me.TxtClass = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Txtknje = New System.Windows.Forms.TextBox
        Me.Txtdjmoney = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.TxtLxdh = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtDph = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtCllx = New System.Windows.Forms.TextBox
        Me.Txtmobile = New System.Windows.Forms.TextBox
        Me.TxtPzh = New System.Windows.Forms.TextBox
        Me.TxtKhmc = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.TxtLxr = New System.Windows.Forms.TextBox
        Me.dgvExchangeItem = New System.Windows.Forms.DataGridView
        Me.ColJfB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJfE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDhfs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colday = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TxtdhJf = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTotalJf2 = New System.Windows.Forms.TextBox
        Me.txtAddTotalJf = New System.Windows.Forms.TextBox
        Me.txtTotalJf1 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.TxtGsq1 = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.TxtAddJe = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.TxtAddGsq = New System.Windows.Forms.TextBox
        Me.TxtDjq2 = New System.Windows.Forms.TextBox
        Me.Lblknjf = New System.Windows.Forms.Label
        Me.TxtJe2 = New System.Windows.Forms.TextBox
        Me.TxtGsq2 = New System.Windows.Forms.TextBox
        Me.TxtAddDjq = New System.Windows.Forms.TextBox
        Me.TxtJf2 = New System.Windows.Forms.TextBox
        Me.Lblgsq = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtAddJf = New System.Windows.Forms.TextBox
        Me.LblJe = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.LblDjq = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.TxtJf1 = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.TxtDjq1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtJe1 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.lblJl = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtJl = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgvExchangeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDh, Me.ToolStripSeparator3, Me.BtnPrint, Me.ToolStripSeparator4, Me.BtnCancel, Me.ToolStripSeparator5, Me.btnKnls, Me.ToolStripSeparator2, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1006, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDh
        '
        Me.btnDh.Enabled = False
        Me.btnDh.Image = CType(resources.GetObject("btnDh.Image"), System.Drawing.Image)
        Me.btnDh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDh.Name = "btnDh"
        Me.btnDh.Size = New System.Drawing.Size(49, 22)
        Me.btnDh.Text = "确定"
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
        Me.BtnPrint.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator4.Visible = False
        '
        'BtnCancel
        '
        Me.BtnCancel.Enabled = False
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(49, 22)
        Me.BtnCancel.Text = "取消"
        Me.BtnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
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
        Me.GroupBox4.Location = New System.Drawing.Point(6, 26)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(994, 70)
        Me.GroupBox4.TabIndex = 354
        Me.GroupBox4.TabStop = False
        '
        'txtTotalJf
        '
        Me.txtTotalJf.Location = New System.Drawing.Point(684, 15)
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
        'TxtDjh
        '
        Me.TxtDjh.Location = New System.Drawing.Point(506, 13)
        Me.TxtDjh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtDjh.Name = "TxtDjh"
        Me.TxtDjh.ReadOnly = True
        Me.TxtDjh.Size = New System.Drawing.Size(96, 21)
        Me.TxtDjh.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(439, 17)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 253
        Me.Label3.Text = "兑换编号"
        '
        'BtnRead
        '
        Me.BtnRead.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtnRead.ForeColor = System.Drawing.Color.Blue
        Me.BtnRead.Location = New System.Drawing.Point(180, 14)
        Me.BtnRead.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(53, 21)
        Me.BtnRead.TabIndex = 1
        Me.BtnRead.Text = "读卡(&R)"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(250, 17)
        Me.Label44.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 223
        Me.Label44.Text = "会员级别"
        '
        'Txtpoint
        '
        Me.Txtpoint.Location = New System.Drawing.Point(68, 41)
        Me.Txtpoint.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtpoint.Name = "Txtpoint"
        Me.Txtpoint.ReadOnly = True
        Me.Txtpoint.Size = New System.Drawing.Size(166, 21)
        Me.Txtpoint.TabIndex = 4
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(11, 17)
        Me.Label45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 12)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "会员卡号"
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
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(67, 14)
        Me.TxtIckh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtIckh.MaxLength = 11
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.Size = New System.Drawing.Size(111, 21)
        Me.TxtIckh.TabIndex = 0
        '
        'Txtgsmoney
        '
        Me.Txtgsmoney.Location = New System.Drawing.Point(505, 41)
        Me.Txtgsmoney.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtgsmoney.Name = "Txtgsmoney"
        Me.Txtgsmoney.ReadOnly = True
        Me.Txtgsmoney.Size = New System.Drawing.Size(97, 21)
        Me.Txtgsmoney.TabIndex = 6
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(313, 13)
        Me.TxtClass.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(119, 21)
        Me.TxtClass.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(442, 44)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 12)
        Me.Label30.TabIndex = 217
        Me.Label30.Text = "工 时 券"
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
        'Txtknje
        '
        Me.Txtknje.Location = New System.Drawing.Point(684, 41)
        Me.Txtknje.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtknje.Name = "Txtknje"
        Me.Txtknje.ReadOnly = True
        Me.Txtknje.Size = New System.Drawing.Size(121, 21)
        Me.Txtknje.TabIndex = 7
        '
        'Txtdjmoney
        '
        Me.Txtdjmoney.Location = New System.Drawing.Point(314, 41)
        Me.Txtdjmoney.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtdjmoney.Name = "Txtdjmoney"
        Me.Txtdjmoney.ReadOnly = True
        Me.Txtdjmoney.Size = New System.Drawing.Size(118, 21)
        Me.Txtdjmoney.TabIndex = 5
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(622, 44)
        Me.Label38.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(53, 12)
        Me.Label38.TabIndex = 219
        Me.Label38.Text = "卡内金额"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.TxtLxdh)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.TxtDph)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.TxtCllx)
        Me.GroupBox5.Controls.Add(Me.Txtmobile)
        Me.GroupBox5.Controls.Add(Me.TxtPzh)
        Me.GroupBox5.Controls.Add(Me.TxtKhmc)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.TxtLxr)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 88)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(994, 69)
        Me.GroupBox5.TabIndex = 355
        Me.GroupBox5.TabStop = False
        '
        'TxtLxdh
        '
        Me.TxtLxdh.Location = New System.Drawing.Point(680, 39)
        Me.TxtLxdh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtLxdh.MaxLength = 30
        Me.TxtLxdh.Name = "TxtLxdh"
        Me.TxtLxdh.ReadOnly = True
        Me.TxtLxdh.Size = New System.Drawing.Size(129, 21)
        Me.TxtLxdh.TabIndex = 241
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(622, 45)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 243
        Me.Label12.Text = "联系电话"
        '
        'TxtDph
        '
        Me.TxtDph.Location = New System.Drawing.Point(278, 15)
        Me.TxtDph.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtDph.Name = "TxtDph"
        Me.TxtDph.ReadOnly = True
        Me.TxtDph.Size = New System.Drawing.Size(124, 21)
        Me.TxtDph.TabIndex = 252
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(220, 18)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 251
        Me.Label26.Text = "底 盘 号"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(421, 48)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 240
        Me.Label4.Text = "手机号码"
        '
        'TxtCllx
        '
        Me.TxtCllx.Location = New System.Drawing.Point(477, 16)
        Me.TxtCllx.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtCllx.Name = "TxtCllx"
        Me.TxtCllx.ReadOnly = True
        Me.TxtCllx.Size = New System.Drawing.Size(133, 21)
        Me.TxtCllx.TabIndex = 249
        '
        'Txtmobile
        '
        Me.Txtmobile.Location = New System.Drawing.Point(477, 41)
        Me.Txtmobile.Margin = New System.Windows.Forms.Padding(2)
        Me.Txtmobile.MaxLength = 12
        Me.Txtmobile.Name = "Txtmobile"
        Me.Txtmobile.ReadOnly = True
        Me.Txtmobile.Size = New System.Drawing.Size(133, 21)
        Me.Txtmobile.TabIndex = 239
        '
        'TxtPzh
        '
        Me.TxtPzh.Location = New System.Drawing.Point(80, 14)
        Me.TxtPzh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtPzh.Name = "TxtPzh"
        Me.TxtPzh.ReadOnly = True
        Me.TxtPzh.Size = New System.Drawing.Size(132, 21)
        Me.TxtPzh.TabIndex = 230
        '
        'TxtKhmc
        '
        Me.TxtKhmc.Location = New System.Drawing.Point(80, 42)
        Me.TxtKhmc.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtKhmc.MaxLength = 40
        Me.TxtKhmc.Name = "TxtKhmc"
        Me.TxtKhmc.ReadOnly = True
        Me.TxtKhmc.Size = New System.Drawing.Size(323, 21)
        Me.TxtKhmc.TabIndex = 232
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(11, 47)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 234
        Me.Label14.Text = "客户名称"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(12, 18)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 231
        Me.Label17.Text = "牌 照 号"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(622, 18)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 235
        Me.Label13.Text = "联 系 人"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(421, 18)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(47, 12)
        Me.Label33.TabIndex = 250
        Me.Label33.Text = "车   型"
        '
        'TxtLxr
        '
        Me.TxtLxr.Location = New System.Drawing.Point(680, 14)
        Me.TxtLxr.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtLxr.MaxLength = 10
        Me.TxtLxr.Name = "TxtLxr"
        Me.TxtLxr.ReadOnly = True
        Me.TxtLxr.Size = New System.Drawing.Size(129, 21)
        Me.TxtLxr.TabIndex = 233
        '
        'dgvExchangeItem
        '
        Me.dgvExchangeItem.AllowUserToAddRows = False
        Me.dgvExchangeItem.AllowUserToDeleteRows = False
        Me.dgvExchangeItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvExchangeItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExchangeItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColJfB, Me.ColJfE, Me.ColDhfs, Me.ColPrice, Me.colday, Me.Colbzsm})
        Me.dgvExchangeItem.Location = New System.Drawing.Point(5, 244)
        Me.dgvExchangeItem.Name = "dgvExchangeItem"
        Me.dgvExchangeItem.ReadOnly = True
        Me.dgvExchangeItem.RowHeadersWidth = 50
        Me.dgvExchangeItem.RowTemplate.Height = 23
        Me.dgvExchangeItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExchangeItem.Size = New System.Drawing.Size(999, 120)
        Me.dgvExchangeItem.TabIndex = 358
        '
        'ColJfB
        '
        Me.ColJfB.HeaderText = "积分范围_开始"
        Me.ColJfB.Name = "ColJfB"
        Me.ColJfB.ReadOnly = True
        Me.ColJfB.Width = 130
        '
        'ColJfE
        '
        Me.ColJfE.HeaderText = "积分范围_截止"
        Me.ColJfE.Name = "ColJfE"
        Me.ColJfE.ReadOnly = True
        Me.ColJfE.Width = 130
        '
        'ColDhfs
        '
        Me.ColDhfs.HeaderText = "兑换方式"
        Me.ColDhfs.Name = "ColDhfs"
        Me.ColDhfs.ReadOnly = True
        '
        'ColPrice
        '
        Me.ColPrice.HeaderText = "兑换单价"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        '
        'colday
        '
        Me.colday.HeaderText = "有效天数"
        Me.colday.Name = "colday"
        Me.colday.ReadOnly = True
        Me.colday.Width = 150
        '
        'Colbzsm
        '
        Me.Colbzsm.HeaderText = "备注说明"
        Me.Colbzsm.Name = "Colbzsm"
        Me.Colbzsm.ReadOnly = True
        Me.Colbzsm.Width = 300
        '
        'TxtdhJf
        '
        Me.TxtdhJf.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtdhJf.Location = New System.Drawing.Point(110, 39)
        Me.TxtdhJf.Name = "TxtdhJf"
        Me.TxtdhJf.ReadOnly = True
        Me.TxtdhJf.Size = New System.Drawing.Size(112, 24)
        Me.TxtdhJf.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtTotalJf2)
        Me.GroupBox1.Controls.Add(Me.txtAddTotalJf)
        Me.GroupBox1.Controls.Add(Me.txtTotalJf1)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.TxtGsq1)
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
        Me.GroupBox1.Controls.Add(Me.txtAddJf)
        Me.GroupBox1.Controls.Add(Me.LblJe)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.LblDjq)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.TxtJf1)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.TxtDjq1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtJe1)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 363)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(998, 131)
        Me.GroupBox1.TabIndex = 362
        Me.GroupBox1.TabStop = False
        '
        'txtTotalJf2
        '
        Me.txtTotalJf2.Location = New System.Drawing.Point(773, 11)
        Me.txtTotalJf2.Name = "txtTotalJf2"
        Me.txtTotalJf2.ReadOnly = True
        Me.txtTotalJf2.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalJf2.TabIndex = 33
        '
        'txtAddTotalJf
        '
        Me.txtAddTotalJf.Location = New System.Drawing.Point(444, 14)
        Me.txtAddTotalJf.Name = "txtAddTotalJf"
        Me.txtAddTotalJf.ReadOnly = True
        Me.txtAddTotalJf.Size = New System.Drawing.Size(100, 21)
        Me.txtAddTotalJf.TabIndex = 32
        '
        'txtTotalJf1
        '
        Me.txtTotalJf1.Location = New System.Drawing.Point(129, 12)
        Me.txtTotalJf1.Name = "txtTotalJf1"
        Me.txtTotalJf1.ReadOnly = True
        Me.txtTotalJf1.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalJf1.TabIndex = 31
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(707, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "累计积分"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(383, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "累计积分"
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
        Me.Label31.Location = New System.Drawing.Point(708, 64)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "代 金 券"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(280, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 12)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "本次发放(兑换）"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(708, 108)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "现    金"
        '
        'TxtGsq1
        '
        Me.TxtGsq1.Location = New System.Drawing.Point(129, 85)
        Me.TxtGsq1.Name = "TxtGsq1"
        Me.TxtGsq1.ReadOnly = True
        Me.TxtGsq1.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq1.TabIndex = 6
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(708, 85)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(53, 12)
        Me.Label34.TabIndex = 16
        Me.Label34.Text = "工 时 券"
        '
        'TxtAddJe
        '
        Me.TxtAddJe.Location = New System.Drawing.Point(444, 108)
        Me.TxtAddJe.Name = "TxtAddJe"
        Me.TxtAddJe.ReadOnly = True
        Me.TxtAddJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJe.TabIndex = 10
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(708, 39)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 12)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "积    分"
        '
        'TxtAddGsq
        '
        Me.TxtAddGsq.Location = New System.Drawing.Point(444, 85)
        Me.TxtAddGsq.Name = "TxtAddGsq"
        Me.TxtAddGsq.ReadOnly = True
        Me.TxtAddGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddGsq.TabIndex = 7
        '
        'TxtDjq2
        '
        Me.TxtDjq2.Location = New System.Drawing.Point(773, 60)
        Me.TxtDjq2.Name = "TxtDjq2"
        Me.TxtDjq2.ReadOnly = True
        Me.TxtDjq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq2.TabIndex = 5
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
        'TxtJe2
        '
        Me.TxtJe2.Location = New System.Drawing.Point(773, 107)
        Me.TxtJe2.Name = "TxtJe2"
        Me.TxtJe2.ReadOnly = True
        Me.TxtJe2.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe2.TabIndex = 11
        '
        'TxtGsq2
        '
        Me.TxtGsq2.Location = New System.Drawing.Point(773, 83)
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
        Me.TxtJf2.Location = New System.Drawing.Point(773, 35)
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
        Me.Label36.Location = New System.Drawing.Point(601, 64)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(101, 12)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "发放(兑换)后余额"
        '
        'txtAddJf
        '
        Me.txtAddJf.Location = New System.Drawing.Point(444, 37)
        Me.txtAddJf.Name = "txtAddJf"
        Me.txtAddJf.ReadOnly = True
        Me.txtAddJf.Size = New System.Drawing.Size(100, 21)
        Me.txtAddJf.TabIndex = 1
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
        Me.Label48.Location = New System.Drawing.Point(381, 64)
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
        Me.Label49.Location = New System.Drawing.Point(381, 110)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 21
        Me.Label49.Text = "现    金"
        '
        'TxtJf1
        '
        Me.TxtJf1.Location = New System.Drawing.Point(129, 37)
        Me.TxtJf1.Name = "TxtJf1"
        Me.TxtJf1.ReadOnly = True
        Me.TxtJf1.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf1.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(381, 87)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = "工 时 券"
        '
        'TxtDjq1
        '
        Me.TxtDjq1.Location = New System.Drawing.Point(129, 60)
        Me.TxtDjq1.Name = "TxtDjq1"
        Me.TxtDjq1.ReadOnly = True
        Me.TxtDjq1.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(382, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "积    分"
        '
        'TxtJe1
        '
        Me.TxtJe1.Location = New System.Drawing.Point(129, 108)
        Me.TxtJe1.Name = "TxtJe1"
        Me.TxtJe1.ReadOnly = True
        Me.TxtJe1.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe1.TabIndex = 9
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
        'lblJl
        '
        Me.lblJl.AutoSize = True
        Me.lblJl.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJl.Location = New System.Drawing.Point(231, 43)
        Me.lblJl.Name = "lblJl"
        Me.lblJl.Size = New System.Drawing.Size(87, 15)
        Me.lblJl.TabIndex = 363
        Me.lblJl.Text = "奖励代金券"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Maroon
        Me.Label6.Location = New System.Drawing.Point(1, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 78)
        Me.Label6.TabIndex = 501
        Me.Label6.Text = "本次兑换"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 15)
        Me.Label5.TabIndex = 502
        Me.Label5.Text = "兑换积分"
        '
        'txtJl
        '
        Me.txtJl.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtJl.Location = New System.Drawing.Point(328, 38)
        Me.txtJl.Name = "txtJl"
        Me.txtJl.ReadOnly = True
        Me.txtJl.Size = New System.Drawing.Size(116, 24)
        Me.txtJl.TabIndex = 503
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(814, 299)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 21)
        Me.TextBox1.TabIndex = 504
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtJl)
        Me.GroupBox2.Controls.Add(Me.TxtdhJf)
        Me.GroupBox2.Controls.Add(Me.lblJl)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 149)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(449, 91)
        Me.GroupBox2.TabIndex = 505
        Me.GroupBox2.TabStop = False
        '
        'FrmIcMemberJlkf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1006, 500)
        Me.Controls.Add(Me.dgvExchangeItem)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcMemberJlkf"
        Me.ShowInTaskbar = False
        Me.Text = "奖励扣分"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.dgvExchangeItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnKnls As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtDjh As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Txtpoint As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox
    Friend WithEvents Txtgsmoney As System.Windows.Forms.TextBox
    Friend WithEvents TxtClass As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Txtknje As System.Windows.Forms.TextBox
    Friend WithEvents Txtdjmoney As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtLxdh As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtDph As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtCllx As System.Windows.Forms.TextBox
    Friend WithEvents Txtmobile As System.Windows.Forms.TextBox
    Friend WithEvents TxtPzh As System.Windows.Forms.TextBox
    Friend WithEvents TxtKhmc As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TxtLxr As System.Windows.Forms.TextBox
    Friend WithEvents dgvExchangeItem As System.Windows.Forms.DataGridView
    Friend WithEvents ColJfB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJfE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDhfs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colday As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TxtdhJf As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalJf2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalJf1 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TxtGsq1 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TxtAddJe As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TxtAddGsq As System.Windows.Forms.TextBox
    Friend WithEvents TxtDjq2 As System.Windows.Forms.TextBox
    Friend WithEvents Lblknjf As System.Windows.Forms.Label
    Friend WithEvents TxtJe2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtGsq2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddDjq As System.Windows.Forms.TextBox
    Friend WithEvents TxtJf2 As System.Windows.Forms.TextBox
    Friend WithEvents Lblgsq As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtAddJf As System.Windows.Forms.TextBox
    Friend WithEvents LblJe As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents LblDjq As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TxtJf1 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TxtDjq1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtJe1 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblJl As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtJl As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
