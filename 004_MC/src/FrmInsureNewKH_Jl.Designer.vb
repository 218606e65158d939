<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInsureNewKH_Jl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmInsureNewKH_Jl))
        Me.txtPZHM = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbCllx = New System.Windows.Forms.ComboBox
        Me.cmb_clxz = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtVIN = New System.Windows.Forms.TextBox
        Me.TxtFDJH = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpGcrq = New System.Windows.Forms.DateTimePicker
        Me.txtLXDH = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TxtSFZH = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtLXR = New System.Windows.Forms.TextBox
        Me.txtSJHM = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtKHMC = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtLxdz = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbClyt = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbKhlb = New System.Windows.Forms.ComboBox
        Me.txtKhh = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPydm = New System.Windows.Forms.TextBox
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdDone = New System.Windows.Forms.ToolStripButton
        Me.line15 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkbzxs = New System.Windows.Forms.CheckBox
        Me.chkSb = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.toolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPZHM
        '
        Me.txtPZHM.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPZHM.Location = New System.Drawing.Point(81, 15)
        Me.txtPZHM.Margin = New System.Windows.Forms.Padding(0)
        Me.txtPZHM.Name = "txtPZHM"
        Me.txtPZHM.ReadOnly = True
        Me.txtPZHM.Size = New System.Drawing.Size(103, 21)
        Me.txtPZHM.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 19)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 305
        Me.Label2.Text = "牌 照 号(*)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(178, 46)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 310
        Me.Label12.Text = "车辆类型"
        '
        'cmbCllx
        '
        Me.cmbCllx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCllx.FormattingEnabled = True
        Me.cmbCllx.Location = New System.Drawing.Point(235, 42)
        Me.cmbCllx.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCllx.Name = "cmbCllx"
        Me.cmbCllx.Size = New System.Drawing.Size(82, 20)
        Me.cmbCllx.TabIndex = 4
        '
        'cmb_clxz
        '
        Me.cmb_clxz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_clxz.FormattingEnabled = True
        Me.cmb_clxz.Location = New System.Drawing.Point(81, 42)
        Me.cmb_clxz.Margin = New System.Windows.Forms.Padding(4)
        Me.cmb_clxz.Name = "cmb_clxz"
        Me.cmb_clxz.Size = New System.Drawing.Size(89, 20)
        Me.cmb_clxz.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 46)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 12)
        Me.Label7.TabIndex = 308
        Me.Label7.Text = "车辆性质(*)"
        '
        'txtVIN
        '
        Me.txtVIN.BackColor = System.Drawing.SystemColors.Window
        Me.txtVIN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVIN.Location = New System.Drawing.Point(262, 15)
        Me.txtVIN.Margin = New System.Windows.Forms.Padding(0)
        Me.txtVIN.MaxLength = 17
        Me.txtVIN.Name = "txtVIN"
        Me.txtVIN.Size = New System.Drawing.Size(170, 21)
        Me.txtVIN.TabIndex = 1
        '
        'TxtFDJH
        '
        Me.TxtFDJH.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtFDJH.Location = New System.Drawing.Point(512, 15)
        Me.TxtFDJH.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtFDJH.MaxLength = 16
        Me.TxtFDJH.Name = "TxtFDJH"
        Me.TxtFDJH.Size = New System.Drawing.Size(133, 21)
        Me.TxtFDJH.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(448, 19)
        Me.Label22.Margin = New System.Windows.Forms.Padding(0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 314
        Me.Label22.Text = "发动机号"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(193, 19)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 12)
        Me.Label9.TabIndex = 313
        Me.Label9.Text = "底 盘 号(*)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(470, 46)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 315
        Me.Label1.Text = "购车日期(*)"
        '
        'dtpGcrq
        '
        Me.dtpGcrq.CustomFormat = "yyyy-MM-dd"
        Me.dtpGcrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGcrq.Location = New System.Drawing.Point(539, 42)
        Me.dtpGcrq.Margin = New System.Windows.Forms.Padding(0)
        Me.dtpGcrq.Name = "dtpGcrq"
        Me.dtpGcrq.Size = New System.Drawing.Size(106, 21)
        Me.dtpGcrq.TabIndex = 6
        '
        'txtLXDH
        '
        Me.txtLXDH.BackColor = System.Drawing.SystemColors.Window
        Me.txtLXDH.Location = New System.Drawing.Point(261, 91)
        Me.txtLXDH.Margin = New System.Windows.Forms.Padding(0)
        Me.txtLXDH.Name = "txtLXDH"
        Me.txtLXDH.Size = New System.Drawing.Size(174, 21)
        Me.txtLXDH.TabIndex = 11
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 95)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 326
        Me.Label18.Text = "联 系 人"
        '
        'TxtSFZH
        '
        Me.TxtSFZH.Location = New System.Drawing.Point(261, 129)
        Me.TxtSFZH.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtSFZH.MaxLength = 18
        Me.TxtSFZH.Name = "TxtSFZH"
        Me.TxtSFZH.Size = New System.Drawing.Size(173, 21)
        Me.TxtSFZH.TabIndex = 14
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(192, 133)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 325
        Me.Label26.Text = "身份证号"
        '
        'txtLXR
        '
        Me.txtLXR.BackColor = System.Drawing.SystemColors.Window
        Me.txtLXR.Location = New System.Drawing.Point(80, 91)
        Me.txtLXR.Margin = New System.Windows.Forms.Padding(0)
        Me.txtLXR.Name = "txtLXR"
        Me.txtLXR.Size = New System.Drawing.Size(103, 21)
        Me.txtLXR.TabIndex = 10
        '
        'txtSJHM
        '
        Me.txtSJHM.BackColor = System.Drawing.SystemColors.Window
        Me.txtSJHM.Location = New System.Drawing.Point(511, 91)
        Me.txtSJHM.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSJHM.Name = "txtSJHM"
        Me.txtSJHM.Size = New System.Drawing.Size(130, 21)
        Me.txtSJHM.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(439, 95)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 324
        Me.Label4.Text = "手机号码"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(192, 95)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 323
        Me.Label5.Text = "联系电话"
        '
        'txtKHMC
        '
        Me.txtKHMC.Location = New System.Drawing.Point(261, 15)
        Me.txtKHMC.Margin = New System.Windows.Forms.Padding(0)
        Me.txtKHMC.Name = "txtKHMC"
        Me.txtKHMC.Size = New System.Drawing.Size(380, 21)
        Me.txtKHMC.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(192, 19)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 12)
        Me.Label3.TabIndex = 322
        Me.Label3.Text = "客户名称(*)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 19)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 332
        Me.Label10.Text = "客 户 号"
        '
        'txtLxdz
        '
        Me.txtLxdz.Location = New System.Drawing.Point(261, 53)
        Me.txtLxdz.Margin = New System.Windows.Forms.Padding(0)
        Me.txtLxdz.Name = "txtLxdz"
        Me.txtLxdz.Size = New System.Drawing.Size(382, 21)
        Me.txtLxdz.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(192, 57)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 334
        Me.Label11.Text = "联系地址"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(324, 46)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 336
        Me.Label13.Text = "车辆用途"
        '
        'cmbClyt
        '
        Me.cmbClyt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClyt.FormattingEnabled = True
        Me.cmbClyt.Items.AddRange(New Object() {"公务用车", "家庭用车", "经营用车"})
        Me.cmbClyt.Location = New System.Drawing.Point(380, 42)
        Me.cmbClyt.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbClyt.Name = "cmbClyt"
        Me.cmbClyt.Size = New System.Drawing.Size(82, 20)
        Me.cmbClyt.TabIndex = 5
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 133)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 338
        Me.Label14.Text = "客户类别"
        '
        'cmbKhlb
        '
        Me.cmbKhlb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKhlb.FormattingEnabled = True
        Me.cmbKhlb.Items.AddRange(New Object() {"1 客户", "2 供应商", "3 客户且供应商"})
        Me.cmbKhlb.Location = New System.Drawing.Point(80, 129)
        Me.cmbKhlb.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbKhlb.Name = "cmbKhlb"
        Me.cmbKhlb.Size = New System.Drawing.Size(103, 20)
        Me.cmbKhlb.TabIndex = 13
        '
        'txtKhh
        '
        Me.txtKhh.Location = New System.Drawing.Point(80, 15)
        Me.txtKhh.Margin = New System.Windows.Forms.Padding(0)
        Me.txtKhh.Name = "txtKhh"
        Me.txtKhh.ReadOnly = True
        Me.txtKhh.Size = New System.Drawing.Size(105, 21)
        Me.txtKhh.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 57)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 339
        Me.Label15.Text = "拼音代码"
        '
        'txtPydm
        '
        Me.txtPydm.Location = New System.Drawing.Point(80, 53)
        Me.txtPydm.Name = "txtPydm"
        Me.txtPydm.ReadOnly = True
        Me.txtPydm.Size = New System.Drawing.Size(105, 21)
        Me.txtPydm.TabIndex = 340
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDone, Me.line15, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(662, 27)
        Me.toolStrip1.TabIndex = 614
        Me.toolStrip1.Text = "toolStrip1"
        '
        'cmdDone
        '
        Me.cmdDone.Image = CType(resources.GetObject("cmdDone.Image"), System.Drawing.Image)
        Me.cmdDone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(56, 24)
        Me.cmdDone.Text = "确定"
        '
        'line15
        '
        Me.line15.Name = "line15"
        Me.line15.Size = New System.Drawing.Size(6, 27)
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(56, 24)
        Me.cmdExit.Text = "关闭"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(550, 314)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(107, 12)
        Me.Label16.TabIndex = 615
        Me.Label16.Text = "注：带 * 为必填项"
        '
        'chkbzxs
        '
        Me.chkbzxs.AutoSize = True
        Me.chkbzxs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.chkbzxs.Location = New System.Drawing.Point(14, 73)
        Me.chkbzxs.Name = "chkbzxs"
        Me.chkbzxs.Size = New System.Drawing.Size(72, 16)
        Me.chkbzxs.TabIndex = 616
        Me.chkbzxs.Text = "本站销售"
        Me.chkbzxs.UseVisualStyleBackColor = True
        '
        'chkSb
        '
        Me.chkSb.AutoSize = True
        Me.chkSb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.chkSb.Location = New System.Drawing.Point(114, 73)
        Me.chkSb.Name = "chkSb"
        Me.chkSb.Size = New System.Drawing.Size(72, 16)
        Me.chkSb.TabIndex = 617
        Me.chkSb.Text = "已做首保"
        Me.chkSb.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPZHM)
        Me.GroupBox1.Controls.Add(Me.chkSb)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cmb_clxz)
        Me.GroupBox1.Controls.Add(Me.cmbCllx)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.TxtFDJH)
        Me.GroupBox1.Controls.Add(Me.txtVIN)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cmbClyt)
        Me.GroupBox1.Controls.Add(Me.dtpGcrq)
        Me.GroupBox1.Controls.Add(Me.chkbzxs)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(651, 100)
        Me.GroupBox1.TabIndex = 618
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtKHMC)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtPydm)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtSJHM)
        Me.GroupBox2.Controls.Add(Me.txtKhh)
        Me.GroupBox2.Controls.Add(Me.txtLXR)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.cmbKhlb)
        Me.GroupBox2.Controls.Add(Me.TxtSFZH)
        Me.GroupBox2.Controls.Add(Me.txtLxdz)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtLXDH)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(650, 165)
        Me.GroupBox2.TabIndex = 618
        Me.GroupBox2.TabStop = False
        '
        'FrmInsureNewKH_Jl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(662, 341)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.toolStrip1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmInsureNewKH_Jl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "新建客户车辆信息"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPZHM As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbCllx As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_clxz As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtVIN As System.Windows.Forms.TextBox
    Friend WithEvents TxtFDJH As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpGcrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtLXDH As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtSFZH As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtLXR As System.Windows.Forms.TextBox
    Friend WithEvents txtSJHM As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKHMC As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLxdz As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbClyt As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbKhlb As System.Windows.Forms.ComboBox
    Friend WithEvents txtKhh As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPydm As System.Windows.Forms.TextBox
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents cmdDone As System.Windows.Forms.ToolStripButton
    Private WithEvents line15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkbzxs As System.Windows.Forms.CheckBox
    Friend WithEvents chkSb As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

End Class
