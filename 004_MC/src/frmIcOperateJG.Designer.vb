<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcOperateJG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcOperateJG))
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.BtnJgRead = New System.Windows.Forms.ToolStripButton()
        Me.lbldk = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnJg = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnJgCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnYeQuery = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExit = New System.Windows.Forms.ToolStripButton()
        Me.LblJg = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.TxtJgClass = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TxtJgIckh = New System.Windows.Forms.TextBox()
        Me.TxtJgLzrq = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TxtJgCllx = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.TxtJgLxr = New System.Windows.Forms.TextBox()
        Me.TxtJgMobile = New System.Windows.Forms.TextBox()
        Me.TxtJgPzh = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.TxtJgLxdh = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.TxtJgRemark = New System.Windows.Forms.TextBox()
        Me.TxtJgSxf = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.CmbJgSxf = New System.Windows.Forms.ComboBox()
        Me.TxtJgDph = New System.Windows.Forms.TextBox()
        Me.TxtJgKhmc = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TxtJgUser = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.dtpJgrq = New System.Windows.Forms.DateTimePicker()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.toolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnJgRead, Me.lbldk, Me.BtnJg, Me.ToolStripSeparator1, Me.BtnJgCancel, Me.ToolStripSeparator4, Me.BtnYeQuery, Me.ToolStripSeparator3, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(883, 27)
        Me.toolStrip1.TabIndex = 15
        Me.toolStrip1.Text = "toolStrip1"
        '
        'BtnJgRead
        '
        Me.BtnJgRead.Image = CType(resources.GetObject("BtnJgRead.Image"), System.Drawing.Image)
        Me.BtnJgRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnJgRead.Name = "BtnJgRead"
        Me.BtnJgRead.Size = New System.Drawing.Size(56, 24)
        Me.BtnJgRead.Text = "读卡"
        '
        'lbldk
        '
        Me.lbldk.Name = "lbldk"
        Me.lbldk.Size = New System.Drawing.Size(6, 27)
        '
        'BtnJg
        '
        Me.BtnJg.Enabled = False
        Me.BtnJg.Image = CType(resources.GetObject("BtnJg.Image"), System.Drawing.Image)
        Me.BtnJg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnJg.Name = "BtnJg"
        Me.BtnJg.Size = New System.Drawing.Size(56, 24)
        Me.BtnJg.Text = "解挂"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'BtnJgCancel
        '
        Me.BtnJgCancel.Enabled = False
        Me.BtnJgCancel.Image = CType(resources.GetObject("BtnJgCancel.Image"), System.Drawing.Image)
        Me.BtnJgCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnJgCancel.Name = "BtnJgCancel"
        Me.BtnJgCancel.Size = New System.Drawing.Size(56, 24)
        Me.BtnJgCancel.Text = "取消"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(56, 24)
        Me.cmdExit.Text = "关闭"
        '
        'LblJg
        '
        Me.LblJg.AutoSize = True
        Me.LblJg.Location = New System.Drawing.Point(29, 47)
        Me.LblJg.Name = "LblJg"
        Me.LblJg.Size = New System.Drawing.Size(365, 12)
        Me.LblJg.TabIndex = 19
        Me.LblJg.Text = "说明：解除会员卡挂失状态，解挂后可在系统中进行相关业务操作。"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtJgSxf)
        Me.GroupBox1.Controls.Add(Me.Label77)
        Me.GroupBox1.Controls.Add(Me.TxtJgClass)
        Me.GroupBox1.Controls.Add(Me.Label76)
        Me.GroupBox1.Controls.Add(Me.CmbJgSxf)
        Me.GroupBox1.Controls.Add(Me.TxtJgIckh)
        Me.GroupBox1.Controls.Add(Me.Label72)
        Me.GroupBox1.Controls.Add(Me.Label71)
        Me.GroupBox1.Location = New System.Drawing.Point(29, 140)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(825, 44)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtJgRemark)
        Me.GroupBox2.Controls.Add(Me.Label74)
        Me.GroupBox2.Controls.Add(Me.Label70)
        Me.GroupBox2.Controls.Add(Me.Label73)
        Me.GroupBox2.Controls.Add(Me.TxtJgUser)
        Me.GroupBox2.Controls.Add(Me.dtpJgrq)
        Me.GroupBox2.Location = New System.Drawing.Point(29, 194)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(825, 321)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(735, 532)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 12)
        Me.Label1.TabIndex = 386
        Me.Label1.Text = "注: (*)表示必须输入"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(10, 20)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(71, 12)
        Me.Label70.TabIndex = 416
        Me.Label70.Text = "解挂说明(*)"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(15, 290)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(53, 12)
        Me.Label74.TabIndex = 412
        Me.Label74.Text = "解挂人员"
        '
        'TxtJgClass
        '
        Me.TxtJgClass.Location = New System.Drawing.Point(253, 15)
        Me.TxtJgClass.Name = "TxtJgClass"
        Me.TxtJgClass.ReadOnly = True
        Me.TxtJgClass.Size = New System.Drawing.Size(108, 21)
        Me.TxtJgClass.TabIndex = 9
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(191, 19)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(53, 12)
        Me.Label76.TabIndex = 411
        Me.Label76.Text = "会员级别"
        '
        'TxtJgIckh
        '
        Me.TxtJgIckh.Location = New System.Drawing.Point(83, 15)
        Me.TxtJgIckh.MaxLength = 11
        Me.TxtJgIckh.Name = "TxtJgIckh"
        Me.TxtJgIckh.Size = New System.Drawing.Size(94, 21)
        Me.TxtJgIckh.TabIndex = 8
        '
        'TxtJgLzrq
        '
        Me.TxtJgLzrq.Location = New System.Drawing.Point(439, 20)
        Me.TxtJgLzrq.Name = "TxtJgLzrq"
        Me.TxtJgLzrq.ReadOnly = True
        Me.TxtJgLzrq.Size = New System.Drawing.Size(110, 21)
        Me.TxtJgLzrq.TabIndex = 2
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(373, 24)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(53, 12)
        Me.Label78.TabIndex = 408
        Me.Label78.Text = "购车日期"
        '
        'TxtJgCllx
        '
        Me.TxtJgCllx.Location = New System.Drawing.Point(253, 20)
        Me.TxtJgCllx.Name = "TxtJgCllx"
        Me.TxtJgCllx.ReadOnly = True
        Me.TxtJgCllx.Size = New System.Drawing.Size(108, 21)
        Me.TxtJgCllx.TabIndex = 1
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(191, 24)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(53, 12)
        Me.Label79.TabIndex = 409
        Me.Label79.Text = "车    型"
        '
        'TxtJgLxr
        '
        Me.TxtJgLxr.Location = New System.Drawing.Point(86, 46)
        Me.TxtJgLxr.MaxLength = 10
        Me.TxtJgLxr.Name = "TxtJgLxr"
        Me.TxtJgLxr.ReadOnly = True
        Me.TxtJgLxr.Size = New System.Drawing.Size(94, 21)
        Me.TxtJgLxr.TabIndex = 4
        '
        'TxtJgMobile
        '
        Me.TxtJgMobile.Location = New System.Drawing.Point(253, 46)
        Me.TxtJgMobile.MaxLength = 12
        Me.TxtJgMobile.Name = "TxtJgMobile"
        Me.TxtJgMobile.ReadOnly = True
        Me.TxtJgMobile.Size = New System.Drawing.Size(108, 21)
        Me.TxtJgMobile.TabIndex = 5
        '
        'TxtJgPzh
        '
        Me.TxtJgPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtJgPzh.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtJgPzh.Location = New System.Drawing.Point(86, 20)
        Me.TxtJgPzh.MaxLength = 14
        Me.TxtJgPzh.Name = "TxtJgPzh"
        Me.TxtJgPzh.Size = New System.Drawing.Size(94, 21)
        Me.TxtJgPzh.TabIndex = 0
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(561, 24)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(53, 12)
        Me.Label81.TabIndex = 402
        Me.Label81.Text = "底 盘 号"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(561, 50)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(53, 12)
        Me.Label83.TabIndex = 404
        Me.Label83.Text = "客户名称"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(373, 50)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(53, 12)
        Me.Label84.TabIndex = 406
        Me.Label84.Text = "联系电话"
        '
        'TxtJgLxdh
        '
        Me.TxtJgLxdh.Location = New System.Drawing.Point(439, 46)
        Me.TxtJgLxdh.MaxLength = 30
        Me.TxtJgLxdh.Name = "TxtJgLxdh"
        Me.TxtJgLxdh.ReadOnly = True
        Me.TxtJgLxdh.Size = New System.Drawing.Size(110, 21)
        Me.TxtJgLxdh.TabIndex = 6
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(191, 50)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(53, 12)
        Me.Label85.TabIndex = 407
        Me.Label85.Text = "手机号码"
        '
        'TxtJgRemark
        '
        Me.TxtJgRemark.Location = New System.Drawing.Point(83, 20)
        Me.TxtJgRemark.Multiline = True
        Me.TxtJgRemark.Name = "TxtJgRemark"
        Me.TxtJgRemark.ReadOnly = True
        Me.TxtJgRemark.Size = New System.Drawing.Size(728, 256)
        Me.TxtJgRemark.TabIndex = 12
        '
        'TxtJgSxf
        '
        Me.TxtJgSxf.Location = New System.Drawing.Point(627, 15)
        Me.TxtJgSxf.Name = "TxtJgSxf"
        Me.TxtJgSxf.ReadOnly = True
        Me.TxtJgSxf.Size = New System.Drawing.Size(186, 21)
        Me.TxtJgSxf.TabIndex = 11
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(561, 19)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(53, 12)
        Me.Label72.TabIndex = 415
        Me.Label72.Text = "手 续 费"
        '
        'CmbJgSxf
        '
        Me.CmbJgSxf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJgSxf.Enabled = False
        Me.CmbJgSxf.FormattingEnabled = True
        Me.CmbJgSxf.Items.AddRange(New Object() {"是", "否"})
        Me.CmbJgSxf.Location = New System.Drawing.Point(453, 15)
        Me.CmbJgSxf.Name = "CmbJgSxf"
        Me.CmbJgSxf.Size = New System.Drawing.Size(96, 20)
        Me.CmbJgSxf.TabIndex = 10
        '
        'TxtJgDph
        '
        Me.TxtJgDph.Location = New System.Drawing.Point(627, 20)
        Me.TxtJgDph.Name = "TxtJgDph"
        Me.TxtJgDph.ReadOnly = True
        Me.TxtJgDph.Size = New System.Drawing.Size(186, 21)
        Me.TxtJgDph.TabIndex = 3
        '
        'TxtJgKhmc
        '
        Me.TxtJgKhmc.Location = New System.Drawing.Point(627, 46)
        Me.TxtJgKhmc.MaxLength = 40
        Me.TxtJgKhmc.Name = "TxtJgKhmc"
        Me.TxtJgKhmc.ReadOnly = True
        Me.TxtJgKhmc.Size = New System.Drawing.Size(186, 21)
        Me.TxtJgKhmc.TabIndex = 7
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(373, 19)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(71, 12)
        Me.Label71.TabIndex = 414
        Me.Label71.Text = "有手续费(*)"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(12, 24)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(71, 12)
        Me.Label80.TabIndex = 403
        Me.Label80.Text = "牌 照 号(*)"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(12, 50)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(53, 12)
        Me.Label82.TabIndex = 405
        Me.Label82.Text = "联 系 人"
        '
        'TxtJgUser
        '
        Me.TxtJgUser.Location = New System.Drawing.Point(84, 286)
        Me.TxtJgUser.Name = "TxtJgUser"
        Me.TxtJgUser.ReadOnly = True
        Me.TxtJgUser.Size = New System.Drawing.Size(94, 21)
        Me.TxtJgUser.TabIndex = 13
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(9, 19)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(71, 12)
        Me.Label77.TabIndex = 410
        Me.Label77.Text = "会员卡号(*)"
        '
        'dtpJgrq
        '
        Me.dtpJgrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpJgrq.Enabled = False
        Me.dtpJgrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJgrq.Location = New System.Drawing.Point(253, 286)
        Me.dtpJgrq.Name = "dtpJgrq"
        Me.dtpJgrq.Size = New System.Drawing.Size(108, 21)
        Me.dtpJgrq.TabIndex = 14
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(191, 289)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(53, 12)
        Me.Label73.TabIndex = 413
        Me.Label73.Text = "解挂日期"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TxtJgKhmc)
        Me.GroupBox3.Controls.Add(Me.Label82)
        Me.GroupBox3.Controls.Add(Me.Label80)
        Me.GroupBox3.Controls.Add(Me.TxtJgDph)
        Me.GroupBox3.Controls.Add(Me.Label85)
        Me.GroupBox3.Controls.Add(Me.TxtJgLzrq)
        Me.GroupBox3.Controls.Add(Me.TxtJgLxdh)
        Me.GroupBox3.Controls.Add(Me.TxtJgCllx)
        Me.GroupBox3.Controls.Add(Me.Label83)
        Me.GroupBox3.Controls.Add(Me.Label79)
        Me.GroupBox3.Controls.Add(Me.Label81)
        Me.GroupBox3.Controls.Add(Me.TxtJgLxr)
        Me.GroupBox3.Controls.Add(Me.TxtJgPzh)
        Me.GroupBox3.Controls.Add(Me.TxtJgMobile)
        Me.GroupBox3.Controls.Add(Me.Label78)
        Me.GroupBox3.Controls.Add(Me.Label84)
        Me.GroupBox3.Location = New System.Drawing.Point(29, 60)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(825, 74)
        Me.GroupBox3.TabIndex = 417
        Me.GroupBox3.TabStop = False
        '
        'FrmIcOperateJG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(883, 593)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblJg)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcOperateJG"
        Me.ShowInTaskbar = False
        Me.Text = "解挂"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents BtnJg As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents BtnJgCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LblJg As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents TxtJgClass As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents TxtJgIckh As System.Windows.Forms.TextBox
    Friend WithEvents TxtJgLzrq As System.Windows.Forms.TextBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents TxtJgCllx As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents TxtJgLxr As System.Windows.Forms.TextBox
    Friend WithEvents TxtJgMobile As System.Windows.Forms.TextBox
    Friend WithEvents TxtJgPzh As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents TxtJgLxdh As System.Windows.Forms.TextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents TxtJgRemark As System.Windows.Forms.TextBox
    Friend WithEvents TxtJgSxf As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents CmbJgSxf As System.Windows.Forms.ComboBox
    Friend WithEvents TxtJgDph As System.Windows.Forms.TextBox
    Friend WithEvents TxtJgKhmc As System.Windows.Forms.TextBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents TxtJgUser As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents dtpJgrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Private WithEvents BtnJgRead As System.Windows.Forms.ToolStripButton
    Private WithEvents lbldk As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents BtnYeQuery As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
End Class
