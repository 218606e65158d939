<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDxfshj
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
    '可以使用 Windows 窗体设计器修改它。请勿使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDxfshj))
        Me.cboZhtx = New System.Windows.Forms.ComboBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.cbZhtx = New System.Windows.Forms.CheckBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.nudZbdqE = New System.Windows.Forms.NumericUpDown
        Me.nudZbdqB = New System.Windows.Forms.NumericUpDown
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.nudBxdqE = New System.Windows.Forms.NumericUpDown
        Me.nudBxdqB = New System.Windows.Forms.NumericUpDown
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.nudHysjE = New System.Windows.Forms.NumericUpDown
        Me.nudHysjB = New System.Windows.Forms.NumericUpDown
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.nudDbnsE = New System.Windows.Forms.NumericUpDown
        Me.nudDbnsB = New System.Windows.Forms.NumericUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.nudSrzfE = New System.Windows.Forms.NumericUpDown
        Me.nudSrzfB = New System.Windows.Forms.NumericUpDown
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.nudDjqdqE = New System.Windows.Forms.NumericUpDown
        Me.nudDjqdqB = New System.Windows.Forms.NumericUpDown
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.nudGsqdqE = New System.Windows.Forms.NumericUpDown
        Me.nudGsqdqB = New System.Windows.Forms.NumericUpDown
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.nudJfdqE = New System.Windows.Forms.NumericUpDown
        Me.nudJfdqB = New System.Windows.Forms.NumericUpDown
        Me.cboZbdq = New System.Windows.Forms.ComboBox
        Me.cboBxdq = New System.Windows.Forms.ComboBox
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.line15 = New System.Windows.Forms.ToolStripSeparator
        Me.cboHysj = New System.Windows.Forms.ComboBox
        Me.cmdCancel = New System.Windows.Forms.ToolStripButton
        Me.cmdDone = New System.Windows.Forms.ToolStripButton
        Me.cboSrzf = New System.Windows.Forms.ComboBox
        Me.cboDjqdq = New System.Windows.Forms.ComboBox
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.cboDbns = New System.Windows.Forms.ComboBox
        Me.cboGsqdq = New System.Windows.Forms.ComboBox
        Me.cboHyjs = New System.Windows.Forms.ComboBox
        Me.cboJfdq = New System.Windows.Forms.ComboBox
        Me.cboHyxrh = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cbDjqdq = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cbZbdq = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbBxdq = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cbHysj = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cbDbns = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cbHyjs = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbSrzf = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbGsqdq = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbJfdq = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbHyxrh = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Label21 = New System.Windows.Forms.Label
        CType(Me.nudZbdqE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudZbdqB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBxdqE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBxdqB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHysjE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHysjB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDbnsE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDbnsB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSrzfE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSrzfB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDjqdqE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDjqdqB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGsqdqE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGsqdqB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudJfdqE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudJfdqB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboZhtx
        '
        Me.cboZhtx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZhtx.Enabled = False
        Me.cboZhtx.FormattingEnabled = True
        Me.cboZhtx.Items.AddRange(New Object() {"手动"})
        Me.cboZhtx.Location = New System.Drawing.Point(274, 97)
        Me.cboZhtx.Name = "cboZhtx"
        Me.cboZhtx.Size = New System.Drawing.Size(108, 20)
        Me.cboZhtx.TabIndex = 552
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label46.Location = New System.Drawing.Point(213, 100)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(65, 12)
        Me.Label46.TabIndex = 551
        Me.Label46.Text = "发送方式："
        '
        'cbZhtx
        '
        Me.cbZhtx.AutoSize = True
        Me.cbZhtx.Location = New System.Drawing.Point(25, 99)
        Me.cbZhtx.Name = "cbZhtx"
        Me.cbZhtx.Size = New System.Drawing.Size(120, 16)
        Me.cbZhtx.TabIndex = 550
        Me.cbZhtx.Text = "启用综合短信提醒"
        Me.cbZhtx.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label47.Location = New System.Drawing.Point(3, 74)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(755, 12)
        Me.Label47.TabIndex = 549
        Me.Label47.Text = "_____________________________________________________________________________________________________________________________"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label38.Location = New System.Drawing.Point(623, 542)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(17, 12)
        Me.Label38.TabIndex = 548
        Me.Label38.Text = "时"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label39.Location = New System.Drawing.Point(623, 500)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(17, 12)
        Me.Label39.TabIndex = 547
        Me.Label39.Text = "时"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label40.Location = New System.Drawing.Point(623, 456)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(17, 12)
        Me.Label40.TabIndex = 546
        Me.Label40.Text = "时"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label41.Location = New System.Drawing.Point(623, 411)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(17, 12)
        Me.Label41.TabIndex = 545
        Me.Label41.Text = "时"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label42.Location = New System.Drawing.Point(623, 367)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(17, 12)
        Me.Label42.TabIndex = 544
        Me.Label42.Text = "时"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label43.Location = New System.Drawing.Point(623, 324)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(17, 12)
        Me.Label43.TabIndex = 543
        Me.Label43.Text = "时"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label44.Location = New System.Drawing.Point(623, 282)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(17, 12)
        Me.Label44.TabIndex = 542
        Me.Label44.Text = "时"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label45.Location = New System.Drawing.Point(623, 241)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(17, 12)
        Me.Label45.TabIndex = 541
        Me.Label45.Text = "时"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label36.Location = New System.Drawing.Point(539, 541)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(35, 12)
        Me.Label36.TabIndex = 540
        Me.Label36.Text = "时 至"
        '
        'nudZbdqE
        '
        Me.nudZbdqE.Location = New System.Drawing.Point(582, 537)
        Me.nudZbdqE.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudZbdqE.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudZbdqE.Name = "nudZbdqE"
        Me.nudZbdqE.ReadOnly = True
        Me.nudZbdqE.Size = New System.Drawing.Size(38, 21)
        Me.nudZbdqE.TabIndex = 538
        Me.nudZbdqE.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudZbdqB
        '
        Me.nudZbdqB.Location = New System.Drawing.Point(501, 537)
        Me.nudZbdqB.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudZbdqB.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudZbdqB.Name = "nudZbdqB"
        Me.nudZbdqB.ReadOnly = True
        Me.nudZbdqB.Size = New System.Drawing.Size(38, 21)
        Me.nudZbdqB.TabIndex = 537
        Me.nudZbdqB.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label37.Location = New System.Drawing.Point(413, 542)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(89, 12)
        Me.Label37.TabIndex = 539
        Me.Label37.Text = "自动发送时间："
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label34.Location = New System.Drawing.Point(539, 499)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(35, 12)
        Me.Label34.TabIndex = 536
        Me.Label34.Text = "时 至"
        '
        'nudBxdqE
        '
        Me.nudBxdqE.Location = New System.Drawing.Point(582, 495)
        Me.nudBxdqE.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudBxdqE.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudBxdqE.Name = "nudBxdqE"
        Me.nudBxdqE.ReadOnly = True
        Me.nudBxdqE.Size = New System.Drawing.Size(38, 21)
        Me.nudBxdqE.TabIndex = 534
        Me.nudBxdqE.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudBxdqB
        '
        Me.nudBxdqB.Location = New System.Drawing.Point(501, 495)
        Me.nudBxdqB.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudBxdqB.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudBxdqB.Name = "nudBxdqB"
        Me.nudBxdqB.ReadOnly = True
        Me.nudBxdqB.Size = New System.Drawing.Size(38, 21)
        Me.nudBxdqB.TabIndex = 533
        Me.nudBxdqB.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label35.Location = New System.Drawing.Point(413, 500)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(89, 12)
        Me.Label35.TabIndex = 535
        Me.Label35.Text = "自动发送时间："
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label32.Location = New System.Drawing.Point(539, 455)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 12)
        Me.Label32.TabIndex = 532
        Me.Label32.Text = "时 至"
        '
        'nudHysjE
        '
        Me.nudHysjE.Location = New System.Drawing.Point(582, 451)
        Me.nudHysjE.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudHysjE.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudHysjE.Name = "nudHysjE"
        Me.nudHysjE.ReadOnly = True
        Me.nudHysjE.Size = New System.Drawing.Size(38, 21)
        Me.nudHysjE.TabIndex = 530
        Me.nudHysjE.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudHysjB
        '
        Me.nudHysjB.Location = New System.Drawing.Point(501, 451)
        Me.nudHysjB.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudHysjB.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudHysjB.Name = "nudHysjB"
        Me.nudHysjB.ReadOnly = True
        Me.nudHysjB.Size = New System.Drawing.Size(38, 21)
        Me.nudHysjB.TabIndex = 529
        Me.nudHysjB.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label33.Location = New System.Drawing.Point(413, 456)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 12)
        Me.Label33.TabIndex = 531
        Me.Label33.Text = "自动发送时间："
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(539, 410)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(35, 12)
        Me.Label30.TabIndex = 528
        Me.Label30.Text = "时 至"
        '
        'nudDbnsE
        '
        Me.nudDbnsE.Location = New System.Drawing.Point(582, 406)
        Me.nudDbnsE.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudDbnsE.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudDbnsE.Name = "nudDbnsE"
        Me.nudDbnsE.ReadOnly = True
        Me.nudDbnsE.Size = New System.Drawing.Size(38, 21)
        Me.nudDbnsE.TabIndex = 526
        Me.nudDbnsE.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudDbnsB
        '
        Me.nudDbnsB.Location = New System.Drawing.Point(501, 406)
        Me.nudDbnsB.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudDbnsB.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudDbnsB.Name = "nudDbnsB"
        Me.nudDbnsB.ReadOnly = True
        Me.nudDbnsB.Size = New System.Drawing.Size(38, 21)
        Me.nudDbnsB.TabIndex = 525
        Me.nudDbnsB.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label31.Location = New System.Drawing.Point(413, 411)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(89, 12)
        Me.Label31.TabIndex = 527
        Me.Label31.Text = "自动发送时间："
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(539, 366)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 12)
        Me.Label28.TabIndex = 524
        Me.Label28.Text = "时 至"
        '
        'nudSrzfE
        '
        Me.nudSrzfE.Location = New System.Drawing.Point(582, 362)
        Me.nudSrzfE.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudSrzfE.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudSrzfE.Name = "nudSrzfE"
        Me.nudSrzfE.ReadOnly = True
        Me.nudSrzfE.Size = New System.Drawing.Size(38, 21)
        Me.nudSrzfE.TabIndex = 522
        Me.nudSrzfE.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudSrzfB
        '
        Me.nudSrzfB.Location = New System.Drawing.Point(501, 362)
        Me.nudSrzfB.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudSrzfB.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudSrzfB.Name = "nudSrzfB"
        Me.nudSrzfB.ReadOnly = True
        Me.nudSrzfB.Size = New System.Drawing.Size(38, 21)
        Me.nudSrzfB.TabIndex = 521
        Me.nudSrzfB.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label29.Location = New System.Drawing.Point(413, 367)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(89, 12)
        Me.Label29.TabIndex = 523
        Me.Label29.Text = "自动发送时间："
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(539, 323)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(35, 12)
        Me.Label25.TabIndex = 520
        Me.Label25.Text = "时 至"
        '
        'nudDjqdqE
        '
        Me.nudDjqdqE.Location = New System.Drawing.Point(582, 319)
        Me.nudDjqdqE.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudDjqdqE.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudDjqdqE.Name = "nudDjqdqE"
        Me.nudDjqdqE.ReadOnly = True
        Me.nudDjqdqE.Size = New System.Drawing.Size(38, 21)
        Me.nudDjqdqE.TabIndex = 518
        Me.nudDjqdqE.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudDjqdqB
        '
        Me.nudDjqdqB.Location = New System.Drawing.Point(501, 319)
        Me.nudDjqdqB.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudDjqdqB.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudDjqdqB.Name = "nudDjqdqB"
        Me.nudDjqdqB.ReadOnly = True
        Me.nudDjqdqB.Size = New System.Drawing.Size(38, 21)
        Me.nudDjqdqB.TabIndex = 517
        Me.nudDjqdqB.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label27.Location = New System.Drawing.Point(413, 324)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(89, 12)
        Me.Label27.TabIndex = 519
        Me.Label27.Text = "自动发送时间："
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(539, 281)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(35, 12)
        Me.Label23.TabIndex = 516
        Me.Label23.Text = "时 至"
        '
        'nudGsqdqE
        '
        Me.nudGsqdqE.Location = New System.Drawing.Point(582, 277)
        Me.nudGsqdqE.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudGsqdqE.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudGsqdqE.Name = "nudGsqdqE"
        Me.nudGsqdqE.ReadOnly = True
        Me.nudGsqdqE.Size = New System.Drawing.Size(38, 21)
        Me.nudGsqdqE.TabIndex = 514
        Me.nudGsqdqE.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudGsqdqB
        '
        Me.nudGsqdqB.Location = New System.Drawing.Point(501, 277)
        Me.nudGsqdqB.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudGsqdqB.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudGsqdqB.Name = "nudGsqdqB"
        Me.nudGsqdqB.ReadOnly = True
        Me.nudGsqdqB.Size = New System.Drawing.Size(38, 21)
        Me.nudGsqdqB.TabIndex = 513
        Me.nudGsqdqB.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(413, 282)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(89, 12)
        Me.Label24.TabIndex = 515
        Me.Label24.Text = "自动发送时间："
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(539, 240)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 12)
        Me.Label22.TabIndex = 512
        Me.Label22.Text = "时 至"
        '
        'nudJfdqE
        '
        Me.nudJfdqE.Location = New System.Drawing.Point(582, 236)
        Me.nudJfdqE.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudJfdqE.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudJfdqE.Name = "nudJfdqE"
        Me.nudJfdqE.ReadOnly = True
        Me.nudJfdqE.Size = New System.Drawing.Size(38, 21)
        Me.nudJfdqE.TabIndex = 510
        Me.nudJfdqE.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudJfdqB
        '
        Me.nudJfdqB.Location = New System.Drawing.Point(501, 236)
        Me.nudJfdqB.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudJfdqB.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudJfdqB.Name = "nudJfdqB"
        Me.nudJfdqB.ReadOnly = True
        Me.nudJfdqB.Size = New System.Drawing.Size(38, 21)
        Me.nudJfdqB.TabIndex = 509
        Me.nudJfdqB.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'cboZbdq
        '
        Me.cboZbdq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZbdq.Enabled = False
        Me.cboZbdq.FormattingEnabled = True
        Me.cboZbdq.Items.AddRange(New Object() {"手动", "自动", "手动+自动"})
        Me.cboZbdq.Location = New System.Drawing.Point(274, 536)
        Me.cboZbdq.Name = "cboZbdq"
        Me.cboZbdq.Size = New System.Drawing.Size(108, 20)
        Me.cboZbdq.TabIndex = 508
        '
        'cboBxdq
        '
        Me.cboBxdq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBxdq.Enabled = False
        Me.cboBxdq.FormattingEnabled = True
        Me.cboBxdq.Items.AddRange(New Object() {"手动", "自动", "手动+自动"})
        Me.cboBxdq.Location = New System.Drawing.Point(274, 496)
        Me.cboBxdq.Name = "cboBxdq"
        Me.cboBxdq.Size = New System.Drawing.Size(108, 20)
        Me.cboBxdq.TabIndex = 507
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'line15
        '
        Me.line15.Name = "line15"
        Me.line15.Size = New System.Drawing.Size(6, 27)
        '
        'cboHysj
        '
        Me.cboHysj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHysj.Enabled = False
        Me.cboHysj.FormattingEnabled = True
        Me.cboHysj.Items.AddRange(New Object() {"手动", "自动", "手动+自动"})
        Me.cboHysj.Location = New System.Drawing.Point(274, 450)
        Me.cboHysj.Name = "cboHysj"
        Me.cboHysj.Size = New System.Drawing.Size(108, 20)
        Me.cboHysj.TabIndex = 506
        '
        'cmdCancel
        '
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(56, 24)
        Me.cmdCancel.Text = "取消"
        '
        'cmdDone
        '
        Me.cmdDone.Image = CType(resources.GetObject("cmdDone.Image"), System.Drawing.Image)
        Me.cmdDone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(56, 24)
        Me.cmdDone.Text = "确定"
        '
        'cboSrzf
        '
        Me.cboSrzf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSrzf.Enabled = False
        Me.cboSrzf.FormattingEnabled = True
        Me.cboSrzf.Items.AddRange(New Object() {"手动", "自动", "手动+自动"})
        Me.cboSrzf.Location = New System.Drawing.Point(274, 363)
        Me.cboSrzf.Name = "cboSrzf"
        Me.cboSrzf.Size = New System.Drawing.Size(108, 20)
        Me.cboSrzf.TabIndex = 504
        '
        'cboDjqdq
        '
        Me.cboDjqdq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDjqdq.Enabled = False
        Me.cboDjqdq.FormattingEnabled = True
        Me.cboDjqdq.Items.AddRange(New Object() {"手动", "自动", "手动+自动"})
        Me.cboDjqdq.Location = New System.Drawing.Point(274, 318)
        Me.cboDjqdq.Name = "cboDjqdq"
        Me.cboDjqdq.Size = New System.Drawing.Size(108, 20)
        Me.cboDjqdq.TabIndex = 503
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(56, 24)
        Me.cmdExit.Text = "关闭"
        '
        'cboDbns
        '
        Me.cboDbns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDbns.Enabled = False
        Me.cboDbns.FormattingEnabled = True
        Me.cboDbns.Items.AddRange(New Object() {"手动", "自动", "手动+自动"})
        Me.cboDbns.Location = New System.Drawing.Point(274, 406)
        Me.cboDbns.Name = "cboDbns"
        Me.cboDbns.Size = New System.Drawing.Size(108, 20)
        Me.cboDbns.TabIndex = 505
        '
        'cboGsqdq
        '
        Me.cboGsqdq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGsqdq.Enabled = False
        Me.cboGsqdq.FormattingEnabled = True
        Me.cboGsqdq.Items.AddRange(New Object() {"手动", "自动", "手动+自动"})
        Me.cboGsqdq.Location = New System.Drawing.Point(274, 279)
        Me.cboGsqdq.Name = "cboGsqdq"
        Me.cboGsqdq.Size = New System.Drawing.Size(108, 20)
        Me.cboGsqdq.TabIndex = 502
        '
        'cboHyjs
        '
        Me.cboHyjs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHyjs.Enabled = False
        Me.cboHyjs.FormattingEnabled = True
        Me.cboHyjs.Items.AddRange(New Object() {"手动"})
        Me.cboHyjs.Location = New System.Drawing.Point(274, 191)
        Me.cboHyjs.Name = "cboHyjs"
        Me.cboHyjs.Size = New System.Drawing.Size(108, 20)
        Me.cboHyjs.TabIndex = 501
        '
        'cboJfdq
        '
        Me.cboJfdq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJfdq.Enabled = False
        Me.cboJfdq.FormattingEnabled = True
        Me.cboJfdq.Items.AddRange(New Object() {"手动", "自动", "手动+自动"})
        Me.cboJfdq.Location = New System.Drawing.Point(274, 235)
        Me.cboJfdq.Name = "cboJfdq"
        Me.cboJfdq.Size = New System.Drawing.Size(108, 20)
        Me.cboJfdq.TabIndex = 500
        '
        'cboHyxrh
        '
        Me.cboHyxrh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHyxrh.Enabled = False
        Me.cboHyxrh.FormattingEnabled = True
        Me.cboHyxrh.Items.AddRange(New Object() {"手动"})
        Me.cboHyxrh.Location = New System.Drawing.Point(274, 143)
        Me.cboHyxrh.Name = "cboHyxrh"
        Me.cboHyxrh.Size = New System.Drawing.Size(108, 20)
        Me.cboHyxrh.TabIndex = 499
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(213, 539)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 12)
        Me.Label20.TabIndex = 498
        Me.Label20.Text = "发送方式："
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(213, 499)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 12)
        Me.Label19.TabIndex = 497
        Me.Label19.Text = "发送方式："
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(213, 453)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 12)
        Me.Label18.TabIndex = 496
        Me.Label18.Text = "发送方式："
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(213, 409)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 12)
        Me.Label17.TabIndex = 495
        Me.Label17.Text = "发送方式："
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(213, 368)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 12)
        Me.Label16.TabIndex = 494
        Me.Label16.Text = "发送方式："
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.Location = New System.Drawing.Point(213, 323)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 12)
        Me.Label15.TabIndex = 493
        Me.Label15.Text = "发送方式："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(213, 282)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 12)
        Me.Label13.TabIndex = 492
        Me.Label13.Text = "发送方式："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(213, 238)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 12)
        Me.Label12.TabIndex = 491
        Me.Label12.Text = "发送方式："
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(213, 194)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 490
        Me.Label11.Text = "发送方式："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(213, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 489
        Me.Label10.Text = "发送方式："
        '
        'cbDjqdq
        '
        Me.cbDjqdq.AutoSize = True
        Me.cbDjqdq.Location = New System.Drawing.Point(25, 322)
        Me.cbDjqdq.Name = "cbDjqdq"
        Me.cbDjqdq.Size = New System.Drawing.Size(156, 16)
        Me.cbDjqdq.TabIndex = 488
        Me.cbDjqdq.Text = "启用代金券到期短信提醒"
        Me.cbDjqdq.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label9.Location = New System.Drawing.Point(3, 297)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(755, 12)
        Me.Label9.TabIndex = 487
        Me.Label9.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbZbdq
        '
        Me.cbZbdq.AutoSize = True
        Me.cbZbdq.Location = New System.Drawing.Point(25, 538)
        Me.cbZbdq.Name = "cbZbdq"
        Me.cbZbdq.Size = New System.Drawing.Size(144, 16)
        Me.cbZbdq.TabIndex = 486
        Me.cbZbdq.Text = "启用质保到期短信提醒"
        Me.cbZbdq.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label8.Location = New System.Drawing.Point(3, 514)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(755, 12)
        Me.Label8.TabIndex = 485
        Me.Label8.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbBxdq
        '
        Me.cbBxdq.AutoSize = True
        Me.cbBxdq.Location = New System.Drawing.Point(25, 496)
        Me.cbBxdq.Name = "cbBxdq"
        Me.cbBxdq.Size = New System.Drawing.Size(144, 16)
        Me.cbBxdq.TabIndex = 484
        Me.cbBxdq.Text = "启用保险到期短信提醒"
        Me.cbBxdq.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label7.Location = New System.Drawing.Point(3, 471)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(755, 12)
        Me.Label7.TabIndex = 483
        Me.Label7.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbHysj
        '
        Me.cbHysj.AutoSize = True
        Me.cbHysj.Location = New System.Drawing.Point(25, 452)
        Me.cbHysj.Name = "cbHysj"
        Me.cbHysj.Size = New System.Drawing.Size(144, 16)
        Me.cbHysj.TabIndex = 482
        Me.cbHysj.Text = "启用会员升级短信提醒"
        Me.cbHysj.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label6.Location = New System.Drawing.Point(3, 427)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(755, 12)
        Me.Label6.TabIndex = 481
        Me.Label6.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbDbns
        '
        Me.cbDbns.AutoSize = True
        Me.cbDbns.Location = New System.Drawing.Point(25, 408)
        Me.cbDbns.Name = "cbDbns"
        Me.cbDbns.Size = New System.Drawing.Size(144, 16)
        Me.cbDbns.TabIndex = 480
        Me.cbDbns.Text = "启用代办年审短信提醒"
        Me.cbDbns.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label5.Location = New System.Drawing.Point(3, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(755, 12)
        Me.Label5.TabIndex = 479
        Me.Label5.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbHyjs
        '
        Me.cbHyjs.AutoSize = True
        Me.cbHyjs.Location = New System.Drawing.Point(25, 193)
        Me.cbHyjs.Name = "cbHyjs"
        Me.cbHyjs.Size = New System.Drawing.Size(144, 16)
        Me.cbHyjs.TabIndex = 478
        Me.cbHyjs.Text = "启用会员结算短信提醒"
        Me.cbHyjs.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label4.Location = New System.Drawing.Point(3, 386)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(755, 12)
        Me.Label4.TabIndex = 477
        Me.Label4.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbSrzf
        '
        Me.cbSrzf.AutoSize = True
        Me.cbSrzf.Location = New System.Drawing.Point(25, 367)
        Me.cbSrzf.Name = "cbSrzf"
        Me.cbSrzf.Size = New System.Drawing.Size(144, 16)
        Me.cbSrzf.TabIndex = 476
        Me.cbSrzf.Text = "启用生日祝福短信提醒"
        Me.cbSrzf.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Location = New System.Drawing.Point(3, 341)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(755, 12)
        Me.Label3.TabIndex = 475
        Me.Label3.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbGsqdq
        '
        Me.cbGsqdq.AutoSize = True
        Me.cbGsqdq.Location = New System.Drawing.Point(25, 281)
        Me.cbGsqdq.Name = "cbGsqdq"
        Me.cbGsqdq.Size = New System.Drawing.Size(156, 16)
        Me.cbGsqdq.TabIndex = 474
        Me.cbGsqdq.Text = "启用工时券到期短信提醒"
        Me.cbGsqdq.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Location = New System.Drawing.Point(3, 256)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(755, 12)
        Me.Label2.TabIndex = 473
        Me.Label2.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbJfdq
        '
        Me.cbJfdq.AutoSize = True
        Me.cbJfdq.Location = New System.Drawing.Point(25, 237)
        Me.cbJfdq.Name = "cbJfdq"
        Me.cbJfdq.Size = New System.Drawing.Size(144, 16)
        Me.cbJfdq.TabIndex = 472
        Me.cbJfdq.Text = "启用积分到期短信提醒"
        Me.cbJfdq.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(3, 212)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(755, 12)
        Me.Label1.TabIndex = 471
        Me.Label1.Text = "_____________________________________________________________________________________________________________________________"
        '
        'cbHyxrh
        '
        Me.cbHyxrh.AutoSize = True
        Me.cbHyxrh.Location = New System.Drawing.Point(25, 145)
        Me.cbHyxrh.Name = "cbHyxrh"
        Me.cbHyxrh.Size = New System.Drawing.Size(156, 16)
        Me.cbHyxrh.TabIndex = 470
        Me.cbHyxrh.Text = "启用会员新入会短信提醒"
        Me.cbHyxrh.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label14.Location = New System.Drawing.Point(3, 120)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(755, 12)
        Me.Label14.TabIndex = 469
        Me.Label14.Text = "_____________________________________________________________________________________________________________________________"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(296, 38)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(186, 21)
        Me.Label26.TabIndex = 468
        Me.Label26.Text = "短信发送环节设置"
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDone, Me.ToolStripSeparator1, Me.cmdCancel, Me.line15, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(781, 27)
        Me.toolStrip1.TabIndex = 467
        Me.toolStrip1.Text = "toolStrip1"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(413, 241)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 12)
        Me.Label21.TabIndex = 511
        Me.Label21.Text = "自动发送时间："
        '
        'frmDxfshj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(781, 562)
        Me.Controls.Add(Me.cboZhtx)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.cbZhtx)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.nudZbdqE)
        Me.Controls.Add(Me.nudZbdqB)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.nudBxdqE)
        Me.Controls.Add(Me.nudBxdqB)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.nudHysjE)
        Me.Controls.Add(Me.nudHysjB)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.nudDbnsE)
        Me.Controls.Add(Me.nudDbnsB)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.nudSrzfE)
        Me.Controls.Add(Me.nudSrzfB)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.nudDjqdqE)
        Me.Controls.Add(Me.nudDjqdqB)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.nudGsqdqE)
        Me.Controls.Add(Me.nudGsqdqB)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.nudJfdqE)
        Me.Controls.Add(Me.nudJfdqB)
        Me.Controls.Add(Me.cboZbdq)
        Me.Controls.Add(Me.cboBxdq)
        Me.Controls.Add(Me.cboHysj)
        Me.Controls.Add(Me.cboSrzf)
        Me.Controls.Add(Me.cboDjqdq)
        Me.Controls.Add(Me.cboDbns)
        Me.Controls.Add(Me.cboGsqdq)
        Me.Controls.Add(Me.cboHyjs)
        Me.Controls.Add(Me.cboJfdq)
        Me.Controls.Add(Me.cboHyxrh)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cbDjqdq)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cbZbdq)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cbBxdq)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cbHysj)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cbDbns)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbHyjs)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbSrzf)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbGsqdq)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbJfdq)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbHyxrh)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.Label21)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmDxfshj"
        Me.Text = "短信发放环节"
        CType(Me.nudZbdqE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudZbdqB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBxdqE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBxdqB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHysjE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHysjB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDbnsE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDbnsB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSrzfE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSrzfB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDjqdqE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDjqdqB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGsqdqE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGsqdqB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudJfdqE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudJfdqB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cboZhtx As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents cbZhtx As System.Windows.Forms.CheckBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents nudZbdqE As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudZbdqB As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents nudBxdqE As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBxdqB As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents nudHysjE As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHysjB As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents nudDbnsE As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDbnsB As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents nudSrzfE As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSrzfB As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents nudDjqdqE As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDjqdqB As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents nudGsqdqE As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudGsqdqB As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents nudJfdqE As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudJfdqB As System.Windows.Forms.NumericUpDown
    Private WithEvents cboZbdq As System.Windows.Forms.ComboBox
    Private WithEvents cboBxdq As System.Windows.Forms.ComboBox
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents line15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cboHysj As System.Windows.Forms.ComboBox
    Private WithEvents cmdCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents cmdDone As System.Windows.Forms.ToolStripButton
    Private WithEvents cboSrzf As System.Windows.Forms.ComboBox
    Private WithEvents cboDjqdq As System.Windows.Forms.ComboBox
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Private WithEvents cboDbns As System.Windows.Forms.ComboBox
    Private WithEvents cboGsqdq As System.Windows.Forms.ComboBox
    Private WithEvents cboHyjs As System.Windows.Forms.ComboBox
    Private WithEvents cboJfdq As System.Windows.Forms.ComboBox
    Private WithEvents cboHyxrh As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbDjqdq As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbZbdq As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbBxdq As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbHysj As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbDbns As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbHyjs As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbSrzf As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbGsqdq As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbJfdq As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbHyxrh As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
