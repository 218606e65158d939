<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIChycz
    Inherits MC.FormBasePage

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIChycz))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnWrite = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrint_dj = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnKnls = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.TxtIckh = New System.Windows.Forms.TextBox
        Me.TxtClass = New System.Windows.Forms.TextBox
        Me.BtnRead = New System.Windows.Forms.Button
        Me.Label45 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtZsje = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtRemark = New System.Windows.Forms.TextBox
        Me.TxtConsumeMoney = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtLxdh = New System.Windows.Forms.TextBox
        Me.Txtmobile = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtLxr = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtDph = New System.Windows.Forms.TextBox
        Me.TxtPzh = New System.Windows.Forms.TextBox
        Me.TxtKhmc = New System.Windows.Forms.TextBox
        Me.TxtCllx = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.DgvTcxs = New System.Windows.Forms.DataGridView
        Me.Colxmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmsl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colzsje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCzsj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTotalJf2 = New System.Windows.Forms.TextBox
        Me.txtAddTotalJf = New System.Windows.Forms.TextBox
        Me.txtTotalJf = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.TxtGsq = New System.Windows.Forms.TextBox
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
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnWrite, Me.ToolStripSeparator3, Me.BtnPrint, Me.ToolStripSeparator4, Me.btnPrint_dj, Me.ToolStripSeparator7, Me.BtnCancel, Me.ToolStripSeparator5, Me.btnKnls, Me.ToolStripSeparator1, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(932, 25)
        Me.ToolStrip1.TabIndex = 2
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.TxtIckh)
        Me.GroupBox3.Controls.Add(Me.TxtClass)
        Me.GroupBox3.Controls.Add(Me.BtnRead)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 26)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(928, 43)
        Me.GroupBox3.TabIndex = 359
        Me.GroupBox3.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(692, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(125, 12)
        Me.Label12.TabIndex = 356
        Me.Label12.Text = "注: (*) 表示必须输入"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(244, 18)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 240
        Me.Label44.Text = "会员级别"
        '
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(76, 14)
        Me.TxtIckh.MaxLength = 11
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.Size = New System.Drawing.Size(92, 21)
        Me.TxtIckh.TabIndex = 0
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(303, 14)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(149, 21)
        Me.TxtClass.TabIndex = 1
        '
        'BtnRead
        '
        Me.BtnRead.ForeColor = System.Drawing.Color.Blue
        Me.BtnRead.Location = New System.Drawing.Point(171, 14)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(53, 21)
        Me.BtnRead.TabIndex = 1
        Me.BtnRead.Text = "读卡"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 18)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(71, 12)
        Me.Label45.TabIndex = 186
        Me.Label45.Text = "会员卡号(*)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.txtZsje)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.TxtRemark)
        Me.GroupBox4.Controls.Add(Me.TxtConsumeMoney)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(2, 61)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(928, 68)
        Me.GroupBox4.TabIndex = 360
        Me.GroupBox4.TabStop = False
        '
        'txtZsje
        '
        Me.txtZsje.Location = New System.Drawing.Point(303, 13)
        Me.txtZsje.Name = "txtZsje"
        Me.txtZsje.ReadOnly = True
        Me.txtZsje.Size = New System.Drawing.Size(149, 21)
        Me.txtZsje.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(244, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 249
        Me.Label15.Text = "赠送金额"
        '
        'TxtRemark
        '
        Me.TxtRemark.Location = New System.Drawing.Point(76, 40)
        Me.TxtRemark.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TxtRemark.Name = "TxtRemark"
        Me.TxtRemark.ReadOnly = True
        Me.TxtRemark.Size = New System.Drawing.Size(804, 21)
        Me.TxtRemark.TabIndex = 2
        '
        'TxtConsumeMoney
        '
        Me.TxtConsumeMoney.Location = New System.Drawing.Point(76, 13)
        Me.TxtConsumeMoney.Name = "TxtConsumeMoney"
        Me.TxtConsumeMoney.ReadOnly = True
        Me.TxtConsumeMoney.Size = New System.Drawing.Size(148, 21)
        Me.TxtConsumeMoney.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "备注说明"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 12)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "储值金额(*)"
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
        Me.GroupBox2.Controls.Add(Me.TxtPzh)
        Me.GroupBox2.Controls.Add(Me.TxtKhmc)
        Me.GroupBox2.Controls.Add(Me.TxtCllx)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 121)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(928, 69)
        Me.GroupBox2.TabIndex = 357
        Me.GroupBox2.TabStop = False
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
        'Txtmobile
        '
        Me.Txtmobile.Location = New System.Drawing.Point(534, 41)
        Me.Txtmobile.MaxLength = 12
        Me.Txtmobile.Name = "Txtmobile"
        Me.Txtmobile.ReadOnly = True
        Me.Txtmobile.Size = New System.Drawing.Size(91, 21)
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
        Me.Label19.Location = New System.Drawing.Point(475, 45)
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
        Me.TxtLxr.Size = New System.Drawing.Size(187, 21)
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
        Me.TxtDph.Location = New System.Drawing.Point(303, 14)
        Me.TxtDph.Name = "TxtDph"
        Me.TxtDph.ReadOnly = True
        Me.TxtDph.Size = New System.Drawing.Size(149, 21)
        Me.TxtDph.TabIndex = 5
        '
        'TxtPzh
        '
        Me.TxtPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPzh.Location = New System.Drawing.Point(76, 14)
        Me.TxtPzh.Name = "TxtPzh"
        Me.TxtPzh.ReadOnly = True
        Me.TxtPzh.Size = New System.Drawing.Size(148, 21)
        Me.TxtPzh.TabIndex = 3
        '
        'TxtKhmc
        '
        Me.TxtKhmc.Location = New System.Drawing.Point(76, 41)
        Me.TxtKhmc.MaxLength = 40
        Me.TxtKhmc.Name = "TxtKhmc"
        Me.TxtKhmc.ReadOnly = True
        Me.TxtKhmc.Size = New System.Drawing.Size(376, 21)
        Me.TxtKhmc.TabIndex = 6
        '
        'TxtCllx
        '
        Me.TxtCllx.Location = New System.Drawing.Point(534, 14)
        Me.TxtCllx.Name = "TxtCllx"
        Me.TxtCllx.ReadOnly = True
        Me.TxtCllx.Size = New System.Drawing.Size(91, 21)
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
        Me.Label33.Location = New System.Drawing.Point(475, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 126
        Me.Label33.Text = "车    型"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 142
        Me.Label17.Text = "牌 照 号"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 45)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 228
        Me.Label14.Text = "客户名称"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(6, 320)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 12)
        Me.Label20.TabIndex = 362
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
        Me.DgvTcxs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Colxmmc, Me.Colxmsl, Me.colzsje, Me.colCzsj, Me.Colbzsm})
        Me.DgvTcxs.Location = New System.Drawing.Point(6, 339)
        Me.DgvTcxs.Name = "DgvTcxs"
        Me.DgvTcxs.ReadOnly = True
        Me.DgvTcxs.RowHeadersWidth = 50
        Me.DgvTcxs.RowTemplate.Height = 23
        Me.DgvTcxs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvTcxs.Size = New System.Drawing.Size(922, 193)
        Me.DgvTcxs.TabIndex = 361
        '
        'Colxmmc
        '
        Me.Colxmmc.HeaderText = "储值/消费"
        Me.Colxmmc.Name = "Colxmmc"
        Me.Colxmmc.ReadOnly = True
        Me.Colxmmc.Width = 150
        '
        'Colxmsl
        '
        Me.Colxmsl.HeaderText = "金额"
        Me.Colxmsl.Name = "Colxmsl"
        Me.Colxmsl.ReadOnly = True
        '
        'colzsje
        '
        Me.colzsje.HeaderText = "赠送金额"
        Me.colzsje.Name = "colzsje"
        Me.colzsje.ReadOnly = True
        '
        'colCzsj
        '
        Me.colCzsj.HeaderText = "操作时间"
        Me.colCzsj.Name = "colCzsj"
        Me.colCzsj.ReadOnly = True
        Me.colCzsj.Width = 200
        '
        'Colbzsm
        '
        Me.Colbzsm.HeaderText = "备注说明"
        Me.Colbzsm.Name = "Colbzsm"
        Me.Colbzsm.ReadOnly = True
        Me.Colbzsm.Width = 400
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtTotalJf2)
        Me.GroupBox1.Controls.Add(Me.txtAddTotalJf)
        Me.GroupBox1.Controls.Add(Me.txtTotalJf)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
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
        Me.GroupBox1.Location = New System.Drawing.Point(2, 182)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(926, 131)
        Me.GroupBox1.TabIndex = 363
        Me.GroupBox1.TabStop = False
        '
        'txtTotalJf2
        '
        Me.txtTotalJf2.Location = New System.Drawing.Point(759, 11)
        Me.txtTotalJf2.Name = "txtTotalJf2"
        Me.txtTotalJf2.ReadOnly = True
        Me.txtTotalJf2.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalJf2.TabIndex = 33
        '
        'txtAddTotalJf
        '
        Me.txtAddTotalJf.Location = New System.Drawing.Point(443, 11)
        Me.txtAddTotalJf.Name = "txtAddTotalJf"
        Me.txtAddTotalJf.ReadOnly = True
        Me.txtAddTotalJf.Size = New System.Drawing.Size(100, 21)
        Me.txtAddTotalJf.TabIndex = 32
        '
        'txtTotalJf
        '
        Me.txtTotalJf.Location = New System.Drawing.Point(127, 11)
        Me.txtTotalJf.Name = "txtTotalJf"
        Me.txtTotalJf.ReadOnly = True
        Me.txtTotalJf.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalJf.TabIndex = 31
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(693, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "累计积分"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(382, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "累计积分"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(64, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "累计积分"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(694, 62)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "代 金 券"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.Label47.Location = New System.Drawing.Point(321, 62)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 12)
        Me.Label47.TabIndex = 27
        Me.Label47.Text = "本次发放"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(694, 109)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "现    金"
        '
        'TxtGsq
        '
        Me.TxtGsq.Location = New System.Drawing.Point(127, 83)
        Me.TxtGsq.Name = "TxtGsq"
        Me.TxtGsq.ReadOnly = True
        Me.TxtGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq.TabIndex = 6
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(694, 87)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(53, 12)
        Me.Label34.TabIndex = 16
        Me.Label34.Text = "工 时 券"
        '
        'TxtAddJe
        '
        Me.TxtAddJe.Location = New System.Drawing.Point(443, 105)
        Me.TxtAddJe.Name = "TxtAddJe"
        Me.TxtAddJe.ReadOnly = True
        Me.TxtAddJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJe.TabIndex = 10
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(694, 39)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 12)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "积    分"
        '
        'TxtAddGsq
        '
        Me.TxtAddGsq.Location = New System.Drawing.Point(443, 83)
        Me.TxtAddGsq.Name = "TxtAddGsq"
        Me.TxtAddGsq.ReadOnly = True
        Me.TxtAddGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddGsq.TabIndex = 7
        '
        'TxtDjq2
        '
        Me.TxtDjq2.Location = New System.Drawing.Point(759, 58)
        Me.TxtDjq2.Name = "TxtDjq2"
        Me.TxtDjq2.ReadOnly = True
        Me.TxtDjq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq2.TabIndex = 5
        '
        'Lblknjf
        '
        Me.Lblknjf.AutoSize = True
        Me.Lblknjf.Location = New System.Drawing.Point(64, 39)
        Me.Lblknjf.Name = "Lblknjf"
        Me.Lblknjf.Size = New System.Drawing.Size(53, 12)
        Me.Lblknjf.TabIndex = 0
        Me.Lblknjf.Text = "积    分"
        '
        'TxtJe2
        '
        Me.TxtJe2.Location = New System.Drawing.Point(759, 105)
        Me.TxtJe2.Name = "TxtJe2"
        Me.TxtJe2.ReadOnly = True
        Me.TxtJe2.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe2.TabIndex = 11
        '
        'TxtGsq2
        '
        Me.TxtGsq2.Location = New System.Drawing.Point(759, 83)
        Me.TxtGsq2.Name = "TxtGsq2"
        Me.TxtGsq2.ReadOnly = True
        Me.TxtGsq2.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq2.TabIndex = 8
        '
        'TxtAddDjq
        '
        Me.TxtAddDjq.Location = New System.Drawing.Point(443, 58)
        Me.TxtAddDjq.Name = "TxtAddDjq"
        Me.TxtAddDjq.ReadOnly = True
        Me.TxtAddDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddDjq.TabIndex = 4
        '
        'TxtJf2
        '
        Me.TxtJf2.Location = New System.Drawing.Point(759, 35)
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
        Me.Label36.Location = New System.Drawing.Point(622, 62)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(65, 12)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "发放后余额"
        '
        'TxtAddJf
        '
        Me.TxtAddJf.Location = New System.Drawing.Point(443, 35)
        Me.TxtAddJf.Name = "TxtAddJf"
        Me.TxtAddJf.ReadOnly = True
        Me.TxtAddJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtAddJf.TabIndex = 1
        '
        'LblJe
        '
        Me.LblJe.AutoSize = True
        Me.LblJe.Location = New System.Drawing.Point(64, 109)
        Me.LblJe.Name = "LblJe"
        Me.LblJe.Size = New System.Drawing.Size(53, 12)
        Me.LblJe.TabIndex = 3
        Me.LblJe.Text = "现    金"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(382, 62)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 12)
        Me.Label48.TabIndex = 22
        Me.Label48.Text = "代 金 券"
        '
        'LblDjq
        '
        Me.LblDjq.AutoSize = True
        Me.LblDjq.Location = New System.Drawing.Point(64, 62)
        Me.LblDjq.Name = "LblDjq"
        Me.LblDjq.Size = New System.Drawing.Size(53, 12)
        Me.LblDjq.TabIndex = 4
        Me.LblDjq.Text = "代 金 券"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(382, 109)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 21
        Me.Label49.Text = "现    金"
        '
        'TxtJf
        '
        Me.TxtJf.Location = New System.Drawing.Point(127, 35)
        Me.TxtJf.Name = "TxtJf"
        Me.TxtJf.ReadOnly = True
        Me.TxtJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(382, 87)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = "工 时 券"
        '
        'TxtDjq
        '
        Me.TxtDjq.Location = New System.Drawing.Point(127, 58)
        Me.TxtDjq.Name = "TxtDjq"
        Me.TxtDjq.ReadOnly = True
        Me.TxtDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq.TabIndex = 3
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(382, 39)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(53, 12)
        Me.Label51.TabIndex = 19
        Me.Label51.Text = "积    分"
        '
        'TxtJe
        '
        Me.TxtJe.Location = New System.Drawing.Point(127, 105)
        Me.TxtJe.Name = "TxtJe"
        Me.TxtJe.ReadOnly = True
        Me.TxtJe.Size = New System.Drawing.Size(100, 21)
        Me.TxtJe.TabIndex = 9
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(6, 62)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 9
        Me.Label37.Text = "当前余额"
        '
        'frmIChycz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 537)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.DgvTcxs)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "frmIChycz"
        Me.Text = "储值登记"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnWrite As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox
    Friend WithEvents TxtClass As System.Windows.Forms.TextBox
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtZsje As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtRemark As System.Windows.Forms.TextBox
    Friend WithEvents TxtConsumeMoney As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtLxdh As System.Windows.Forms.TextBox
    Friend WithEvents Txtmobile As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TxtLxr As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtDph As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtPzh As System.Windows.Forms.TextBox
    Friend WithEvents TxtKhmc As System.Windows.Forms.TextBox
    Friend WithEvents TxtCllx As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents DgvTcxs As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Colxmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colzsje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCzsj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalJf2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TxtGsq As System.Windows.Forms.TextBox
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
    Friend WithEvents TxtAddJf As System.Windows.Forms.TextBox
    Friend WithEvents LblJe As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents LblDjq As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TxtJf As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TxtDjq As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TxtJe As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents btnKnls As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint_dj As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
End Class
