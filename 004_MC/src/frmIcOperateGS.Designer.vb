<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcOperateGS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcOperateGS))
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnLost = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnGsCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnYeQuery = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.LblGs = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.TxtGsclass = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.TxtGsickh = New System.Windows.Forms.TextBox
        Me.TxtGsLzrq = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.TxtGscllx = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.TxtGsLxr = New System.Windows.Forms.TextBox
        Me.TxtGsMobile = New System.Windows.Forms.TextBox
        Me.TxtGspzh = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.TxtGsLxdh = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.TxtLostRemark = New System.Windows.Forms.TextBox
        Me.TxtGssxf = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.CmbGssfsf = New System.Windows.Forms.ComboBox
        Me.TxtGsUser = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.TxtLostReason = New System.Windows.Forms.TextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtGsKhmc = New System.Windows.Forms.TextBox
        Me.TxtGsDph = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.dtpGsgsrq = New System.Windows.Forms.DateTimePicker
        Me.Label67 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.toolStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnLost, Me.ToolStripSeparator1, Me.BtnGsCancel, Me.ToolStripSeparator4, Me.BtnYeQuery, Me.ToolStripSeparator2, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(834, 27)
        Me.toolStrip1.TabIndex = 17
        Me.toolStrip1.Text = "toolStrip1"
        '
        'BtnLost
        '
        Me.BtnLost.Enabled = False
        Me.BtnLost.Image = CType(resources.GetObject("BtnLost.Image"), System.Drawing.Image)
        Me.BtnLost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnLost.Name = "BtnLost"
        Me.BtnLost.Size = New System.Drawing.Size(56, 24)
        Me.BtnLost.Text = "挂失"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'BtnGsCancel
        '
        Me.BtnGsCancel.Enabled = False
        Me.BtnGsCancel.Image = CType(resources.GetObject("BtnGsCancel.Image"), System.Drawing.Image)
        Me.BtnGsCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnGsCancel.Name = "BtnGsCancel"
        Me.BtnGsCancel.Size = New System.Drawing.Size(56, 24)
        Me.BtnGsCancel.Text = "取消"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'BtnYeQuery
        '
        Me.BtnYeQuery.Image = CType(resources.GetObject("BtnYeQuery.Image"), System.Drawing.Image)
        Me.BtnYeQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnYeQuery.Name = "BtnYeQuery"
        Me.BtnYeQuery.Size = New System.Drawing.Size(104, 24)
        Me.BtnYeQuery.Text = "卡内项目明细"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(56, 24)
        Me.cmdExit.Text = "关闭"
        '
        'LblGs
        '
        Me.LblGs.AutoSize = True
        Me.LblGs.Location = New System.Drawing.Point(13, 39)
        Me.LblGs.Name = "LblGs"
        Me.LblGs.Size = New System.Drawing.Size(533, 12)
        Me.LblGs.TabIndex = 317
        Me.LblGs.Text = "说明：会员卡遗失后需要办理挂失手续，挂失后的的会员卡解挂后才能在系统中进行相关业务操作。"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(7, 19)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(71, 12)
        Me.Label56.TabIndex = 363
        Me.Label56.Text = "牌 照 号(*)"
        '
        'TxtGsclass
        '
        Me.TxtGsclass.Location = New System.Drawing.Point(243, 16)
        Me.TxtGsclass.Name = "TxtGsclass"
        Me.TxtGsclass.ReadOnly = True
        Me.TxtGsclass.Size = New System.Drawing.Size(104, 21)
        Me.TxtGsclass.TabIndex = 10
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(183, 20)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(53, 12)
        Me.Label62.TabIndex = 370
        Me.Label62.Text = "会员级别"
        '
        'TxtGsickh
        '
        Me.TxtGsickh.Location = New System.Drawing.Point(78, 16)
        Me.TxtGsickh.MaxLength = 11
        Me.TxtGsickh.Name = "TxtGsickh"
        Me.TxtGsickh.Size = New System.Drawing.Size(94, 21)
        Me.TxtGsickh.TabIndex = 9
        '
        'TxtGsLzrq
        '
        Me.TxtGsLzrq.Location = New System.Drawing.Point(416, 15)
        Me.TxtGsLzrq.Name = "TxtGsLzrq"
        Me.TxtGsLzrq.ReadOnly = True
        Me.TxtGsLzrq.Size = New System.Drawing.Size(101, 21)
        Me.TxtGsLzrq.TabIndex = 2
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(353, 19)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(53, 12)
        Me.Label54.TabIndex = 367
        Me.Label54.Text = "购车日期"
        '
        'TxtGscllx
        '
        Me.TxtGscllx.Location = New System.Drawing.Point(243, 15)
        Me.TxtGscllx.Name = "TxtGscllx"
        Me.TxtGscllx.ReadOnly = True
        Me.TxtGscllx.Size = New System.Drawing.Size(104, 21)
        Me.TxtGscllx.TabIndex = 1
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(183, 19)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(53, 12)
        Me.Label55.TabIndex = 368
        Me.Label55.Text = "车    型"
        '
        'TxtGsLxr
        '
        Me.TxtGsLxr.Location = New System.Drawing.Point(78, 45)
        Me.TxtGsLxr.MaxLength = 10
        Me.TxtGsLxr.Name = "TxtGsLxr"
        Me.TxtGsLxr.ReadOnly = True
        Me.TxtGsLxr.Size = New System.Drawing.Size(94, 21)
        Me.TxtGsLxr.TabIndex = 5
        '
        'TxtGsMobile
        '
        Me.TxtGsMobile.Location = New System.Drawing.Point(243, 45)
        Me.TxtGsMobile.MaxLength = 12
        Me.TxtGsMobile.Name = "TxtGsMobile"
        Me.TxtGsMobile.ReadOnly = True
        Me.TxtGsMobile.Size = New System.Drawing.Size(104, 21)
        Me.TxtGsMobile.TabIndex = 6
        '
        'TxtGspzh
        '
        Me.TxtGspzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtGspzh.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtGspzh.Location = New System.Drawing.Point(78, 15)
        Me.TxtGspzh.MaxLength = 14
        Me.TxtGspzh.Name = "TxtGspzh"
        Me.TxtGspzh.Size = New System.Drawing.Size(94, 21)
        Me.TxtGspzh.TabIndex = 0
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(353, 49)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(53, 12)
        Me.Label60.TabIndex = 365
        Me.Label60.Text = "联系电话"
        '
        'TxtGsLxdh
        '
        Me.TxtGsLxdh.Location = New System.Drawing.Point(416, 45)
        Me.TxtGsLxdh.MaxLength = 30
        Me.TxtGsLxdh.Name = "TxtGsLxdh"
        Me.TxtGsLxdh.ReadOnly = True
        Me.TxtGsLxdh.Size = New System.Drawing.Size(101, 21)
        Me.TxtGsLxdh.TabIndex = 7
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(182, 49)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(53, 12)
        Me.Label61.TabIndex = 366
        Me.Label61.Text = "手机号码"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(7, 20)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(71, 12)
        Me.Label63.TabIndex = 369
        Me.Label63.Text = "会员卡号(*)"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(7, 20)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(53, 12)
        Me.Label65.TabIndex = 375
        Me.Label65.Text = "挂失说明"
        '
        'TxtLostRemark
        '
        Me.TxtLostRemark.Location = New System.Drawing.Point(78, 20)
        Me.TxtLostRemark.Multiline = True
        Me.TxtLostRemark.Name = "TxtLostRemark"
        Me.TxtLostRemark.ReadOnly = True
        Me.TxtLostRemark.Size = New System.Drawing.Size(721, 280)
        Me.TxtLostRemark.TabIndex = 16
        '
        'TxtGssxf
        '
        Me.TxtGssxf.Location = New System.Drawing.Point(243, 44)
        Me.TxtGssxf.Name = "TxtGssxf"
        Me.TxtGssxf.ReadOnly = True
        Me.TxtGssxf.Size = New System.Drawing.Size(104, 21)
        Me.TxtGssxf.TabIndex = 13
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(7, 49)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(53, 12)
        Me.Label58.TabIndex = 364
        Me.Label58.Text = "联 系 人"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(184, 48)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(53, 12)
        Me.Label69.TabIndex = 374
        Me.Label69.Text = "手 续 费"
        '
        'CmbGssfsf
        '
        Me.CmbGssfsf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGssfsf.Enabled = False
        Me.CmbGssfsf.FormattingEnabled = True
        Me.CmbGssfsf.Items.AddRange(New Object() {"是", "否"})
        Me.CmbGssfsf.Location = New System.Drawing.Point(78, 44)
        Me.CmbGssfsf.Name = "CmbGssfsf"
        Me.CmbGssfsf.Size = New System.Drawing.Size(94, 20)
        Me.CmbGssfsf.TabIndex = 12
        '
        'TxtGsUser
        '
        Me.TxtGsUser.Location = New System.Drawing.Point(416, 44)
        Me.TxtGsUser.Name = "TxtGsUser"
        Me.TxtGsUser.ReadOnly = True
        Me.TxtGsUser.Size = New System.Drawing.Size(101, 21)
        Me.TxtGsUser.TabIndex = 14
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(353, 48)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(53, 12)
        Me.Label66.TabIndex = 372
        Me.Label66.Text = "挂失人员"
        '
        'TxtLostReason
        '
        Me.TxtLostReason.Location = New System.Drawing.Point(430, 16)
        Me.TxtLostReason.Name = "TxtLostReason"
        Me.TxtLostReason.ReadOnly = True
        Me.TxtLostReason.Size = New System.Drawing.Size(367, 21)
        Me.TxtLostReason.TabIndex = 11
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(353, 20)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(71, 12)
        Me.Label64.TabIndex = 371
        Me.Label64.Text = "挂失原因(*)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtLostRemark)
        Me.GroupBox2.Controls.Add(Me.Label65)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 201)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(815, 313)
        Me.GroupBox2.TabIndex = 376
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtGsKhmc)
        Me.GroupBox1.Controls.Add(Me.TxtGsLxdh)
        Me.GroupBox1.Controls.Add(Me.TxtGsDph)
        Me.GroupBox1.Controls.Add(Me.TxtGspzh)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.TxtGsMobile)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.TxtGsLxr)
        Me.GroupBox1.Controls.Add(Me.TxtGscllx)
        Me.GroupBox1.Controls.Add(Me.TxtGsLzrq)
        Me.GroupBox1.Controls.Add(Me.Label58)
        Me.GroupBox1.Controls.Add(Me.Label56)
        Me.GroupBox1.Controls.Add(Me.Label61)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.Label60)
        Me.GroupBox1.Controls.Add(Me.Label54)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(815, 73)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'TxtGsKhmc
        '
        Me.TxtGsKhmc.Location = New System.Drawing.Point(592, 45)
        Me.TxtGsKhmc.MaxLength = 40
        Me.TxtGsKhmc.Name = "TxtGsKhmc"
        Me.TxtGsKhmc.ReadOnly = True
        Me.TxtGsKhmc.Size = New System.Drawing.Size(204, 21)
        Me.TxtGsKhmc.TabIndex = 8
        '
        'TxtGsDph
        '
        Me.TxtGsDph.Location = New System.Drawing.Point(592, 15)
        Me.TxtGsDph.Name = "TxtGsDph"
        Me.TxtGsDph.ReadOnly = True
        Me.TxtGsDph.Size = New System.Drawing.Size(205, 21)
        Me.TxtGsDph.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(531, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 380
        Me.Label18.Text = "底 盘 号"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(531, 49)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 381
        Me.Label20.Text = "客户名称"
        '
        'dtpGsgsrq
        '
        Me.dtpGsgsrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpGsgsrq.Enabled = False
        Me.dtpGsgsrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGsgsrq.Location = New System.Drawing.Point(592, 44)
        Me.dtpGsgsrq.Name = "dtpGsgsrq"
        Me.dtpGsgsrq.Size = New System.Drawing.Size(206, 21)
        Me.dtpGsgsrq.TabIndex = 15
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(531, 48)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(53, 12)
        Me.Label67.TabIndex = 383
        Me.Label67.Text = "挂失日期"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtpGsgsrq)
        Me.GroupBox3.Controls.Add(Me.TxtLostReason)
        Me.GroupBox3.Controls.Add(Me.Label67)
        Me.GroupBox3.Controls.Add(Me.TxtGsUser)
        Me.GroupBox3.Controls.Add(Me.TxtGsclass)
        Me.GroupBox3.Controls.Add(Me.CmbGssfsf)
        Me.GroupBox3.Controls.Add(Me.TxtGsickh)
        Me.GroupBox3.Controls.Add(Me.TxtGssxf)
        Me.GroupBox3.Controls.Add(Me.Label68)
        Me.GroupBox3.Controls.Add(Me.Label63)
        Me.GroupBox3.Controls.Add(Me.Label62)
        Me.GroupBox3.Controls.Add(Me.Label69)
        Me.GroupBox3.Controls.Add(Me.Label64)
        Me.GroupBox3.Controls.Add(Me.Label66)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 126)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(815, 72)
        Me.GroupBox3.TabIndex = 384
        Me.GroupBox3.TabStop = False
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(7, 48)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(71, 12)
        Me.Label68.TabIndex = 374
        Me.Label68.Text = "是否收费(*)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(708, 520)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 12)
        Me.Label1.TabIndex = 385
        Me.Label1.Text = "注: (*)表示必须输入"
        '
        'FrmIcOperateGS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 555)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblGs)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcOperateGS"
        Me.ShowInTaskbar = False
        Me.Text = "挂失"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents BtnLost As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents BtnGsCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LblGs As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents TxtGsclass As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TxtGsickh As System.Windows.Forms.TextBox
    Friend WithEvents TxtGsLzrq As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents TxtGscllx As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents TxtGsLxr As System.Windows.Forms.TextBox
    Friend WithEvents TxtGsMobile As System.Windows.Forms.TextBox
    Friend WithEvents TxtGspzh As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents TxtGsLxdh As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents TxtLostRemark As System.Windows.Forms.TextBox
    Friend WithEvents TxtGssxf As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents CmbGssfsf As System.Windows.Forms.ComboBox
    Friend WithEvents TxtGsUser As System.Windows.Forms.TextBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents TxtLostReason As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtGsKhmc As System.Windows.Forms.TextBox
    Friend WithEvents TxtGsDph As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpGsgsrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Private WithEvents BtnYeQuery As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
End Class
