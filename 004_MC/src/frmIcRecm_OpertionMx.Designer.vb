<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcRecm_OpertionMx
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcRecm_OpertionMx))
        Me.Column42 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column41 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column43 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column45 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column44 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtContract = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TxtJsrdh = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtRecmCustomName = New System.Windows.Forms.TextBox
        Me.txtRecmPerson = New System.Windows.Forms.TextBox
        Me.txtRecmPzh = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbHflb = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbTsxz = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdTslyDefine = New System.Windows.Forms.Button
        Me.clbComplaintType = New System.Windows.Forms.CheckedListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtConcId = New System.Windows.Forms.TextBox
        Me.dtpConcDate = New System.Windows.Forms.DateTimePicker
        Me.txtConcPersion = New System.Windows.Forms.TextBox
        Me.txtSalesMan = New System.Windows.Forms.TextBox
        Me.txtConcPzh = New System.Windows.Forms.TextBox
        Me.txtConcVin = New System.Windows.Forms.TextBox
        Me.txtConcCustomName = New System.Windows.Forms.TextBox
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtDealMoney = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.DtpRegisteDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRegister = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CmbYwType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtOperationId = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Column42
        '
        Me.Column42.HeaderText = "配件代码"
        Me.Column42.Name = "Column42"
        Me.Column42.ReadOnly = True
        Me.Column42.Width = 200
        '
        'Column41
        '
        Me.Column41.HeaderText = "仓库"
        Me.Column41.Name = "Column41"
        Me.Column41.ReadOnly = True
        Me.Column41.Width = 60
        '
        'Column43
        '
        Me.Column43.HeaderText = "配件名称"
        Me.Column43.Name = "Column43"
        Me.Column43.ReadOnly = True
        Me.Column43.Width = 240
        '
        'Column45
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column45.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column45.HeaderText = "单价"
        Me.Column45.Name = "Column45"
        Me.Column45.ReadOnly = True
        '
        'Column44
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column44.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column44.HeaderText = "数量"
        Me.Column44.Name = "Column44"
        Me.Column44.ReadOnly = True
        Me.Column44.Width = 70
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtContract)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.TxtJsrdh)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtRecmCustomName)
        Me.GroupBox1.Controls.Add(Me.txtRecmPerson)
        Me.GroupBox1.Controls.Add(Me.txtRecmPzh)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(3, 75)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(757, 73)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "介绍人信息"
        '
        'TxtContract
        '
        Me.TxtContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtContract.Location = New System.Drawing.Point(296, 44)
        Me.TxtContract.Name = "TxtContract"
        Me.TxtContract.ReadOnly = True
        Me.TxtContract.Size = New System.Drawing.Size(448, 21)
        Me.TxtContract.TabIndex = 320
        Me.TxtContract.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(205, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 12)
        Me.Label21.TabIndex = 319
        Me.Label21.Text = "介绍人购车合同"
        Me.Label21.Visible = False
        '
        'TxtJsrdh
        '
        Me.TxtJsrdh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtJsrdh.Location = New System.Drawing.Point(79, 44)
        Me.TxtJsrdh.Name = "TxtJsrdh"
        Me.TxtJsrdh.ReadOnly = True
        Me.TxtJsrdh.Size = New System.Drawing.Size(116, 21)
        Me.TxtJsrdh.TabIndex = 318
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 317
        Me.Label8.Text = "介绍人电话"
        '
        'txtRecmCustomName
        '
        Me.txtRecmCustomName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRecmCustomName.Location = New System.Drawing.Point(452, 18)
        Me.txtRecmCustomName.MaxLength = 20
        Me.txtRecmCustomName.Name = "txtRecmCustomName"
        Me.txtRecmCustomName.ReadOnly = True
        Me.txtRecmCustomName.Size = New System.Drawing.Size(292, 21)
        Me.txtRecmCustomName.TabIndex = 2
        '
        'txtRecmPerson
        '
        Me.txtRecmPerson.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRecmPerson.Location = New System.Drawing.Point(261, 18)
        Me.txtRecmPerson.MaxLength = 5
        Me.txtRecmPerson.Name = "txtRecmPerson"
        Me.txtRecmPerson.ReadOnly = True
        Me.txtRecmPerson.Size = New System.Drawing.Size(116, 21)
        Me.txtRecmPerson.TabIndex = 1
        '
        'txtRecmPzh
        '
        Me.txtRecmPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRecmPzh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRecmPzh.Location = New System.Drawing.Point(79, 18)
        Me.txtRecmPzh.MaxLength = 14
        Me.txtRecmPzh.Name = "txtRecmPzh"
        Me.txtRecmPzh.ReadOnly = True
        Me.txtRecmPzh.Size = New System.Drawing.Size(116, 21)
        Me.txtRecmPzh.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(393, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 316
        Me.Label7.Text = "客户名称"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(205, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 315
        Me.Label6.Text = "介 绍 人"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 314
        Me.Label5.Text = "牌 照 号"
        '
        'cmbHflb
        '
        Me.cmbHflb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHflb.Enabled = False
        Me.cmbHflb.FormattingEnabled = True
        Me.cmbHflb.Location = New System.Drawing.Point(263, 528)
        Me.cmbHflb.Name = "cmbHflb"
        Me.cmbHflb.Size = New System.Drawing.Size(115, 20)
        Me.cmbHflb.TabIndex = 23
        Me.cmbHflb.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(191, 533)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 296
        Me.Label16.Text = "回访类别"
        Me.Label16.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(177, 572)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 188
        Me.Label13.Text = "投诉种类"
        Me.Label13.Visible = False
        '
        'cmbTsxz
        '
        Me.cmbTsxz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTsxz.Enabled = False
        Me.cmbTsxz.FormattingEnabled = True
        Me.cmbTsxz.Location = New System.Drawing.Point(261, 557)
        Me.cmbTsxz.Name = "cmbTsxz"
        Me.cmbTsxz.Size = New System.Drawing.Size(131, 20)
        Me.cmbTsxz.TabIndex = 2
        Me.cmbTsxz.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(192, 544)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 291
        Me.Label12.Text = "投诉性质"
        Me.Label12.Visible = False
        '
        'cmdTslyDefine
        '
        Me.cmdTslyDefine.Enabled = False
        Me.cmdTslyDefine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTslyDefine.Location = New System.Drawing.Point(285, 601)
        Me.cmdTslyDefine.Name = "cmdTslyDefine"
        Me.cmdTslyDefine.Size = New System.Drawing.Size(72, 26)
        Me.cmdTslyDefine.TabIndex = 0
        Me.cmdTslyDefine.Text = "定义(&D)"
        Me.cmdTslyDefine.UseVisualStyleBackColor = True
        Me.cmdTslyDefine.Visible = False
        '
        'clbComplaintType
        '
        Me.clbComplaintType.CheckOnClick = True
        Me.clbComplaintType.FormattingEnabled = True
        Me.clbComplaintType.Location = New System.Drawing.Point(442, 530)
        Me.clbComplaintType.Name = "clbComplaintType"
        Me.clbComplaintType.Size = New System.Drawing.Size(142, 116)
        Me.clbComplaintType.TabIndex = 186
        Me.clbComplaintType.TabStop = False
        Me.clbComplaintType.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(8, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 317
        Me.Label9.Text = "业务单据号"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(583, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 318
        Me.Label10.Text = "成交日期"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(205, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 319
        Me.Label11.Text = "成 交 人"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(393, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 320
        Me.Label14.Text = "业 务 员"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(8, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 321
        Me.Label15.Text = "牌 照 号"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(393, 49)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 322
        Me.Label17.Text = "VIN 码"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(8, 77)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 323
        Me.Label18.Text = "客户名称"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(8, 101)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 324
        Me.Label19.Text = "备注说明"
        '
        'txtConcId
        '
        Me.txtConcId.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtConcId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConcId.Location = New System.Drawing.Point(79, 18)
        Me.txtConcId.MaxLength = 11
        Me.txtConcId.Name = "txtConcId"
        Me.txtConcId.ReadOnly = True
        Me.txtConcId.Size = New System.Drawing.Size(116, 21)
        Me.txtConcId.TabIndex = 0
        '
        'dtpConcDate
        '
        Me.dtpConcDate.CustomFormat = "yyyy-MM-dd"
        Me.dtpConcDate.Enabled = False
        Me.dtpConcDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConcDate.Location = New System.Drawing.Point(645, 18)
        Me.dtpConcDate.Name = "dtpConcDate"
        Me.dtpConcDate.Size = New System.Drawing.Size(99, 21)
        Me.dtpConcDate.TabIndex = 3
        '
        'txtConcPersion
        '
        Me.txtConcPersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConcPersion.Location = New System.Drawing.Point(261, 18)
        Me.txtConcPersion.MaxLength = 5
        Me.txtConcPersion.Name = "txtConcPersion"
        Me.txtConcPersion.ReadOnly = True
        Me.txtConcPersion.Size = New System.Drawing.Size(116, 21)
        Me.txtConcPersion.TabIndex = 1
        '
        'txtSalesMan
        '
        Me.txtSalesMan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSalesMan.Location = New System.Drawing.Point(452, 18)
        Me.txtSalesMan.MaxLength = 5
        Me.txtSalesMan.Name = "txtSalesMan"
        Me.txtSalesMan.ReadOnly = True
        Me.txtSalesMan.Size = New System.Drawing.Size(117, 21)
        Me.txtSalesMan.TabIndex = 2
        '
        'txtConcPzh
        '
        Me.txtConcPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtConcPzh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConcPzh.Location = New System.Drawing.Point(79, 45)
        Me.txtConcPzh.MaxLength = 14
        Me.txtConcPzh.Name = "txtConcPzh"
        Me.txtConcPzh.ReadOnly = True
        Me.txtConcPzh.Size = New System.Drawing.Size(116, 21)
        Me.txtConcPzh.TabIndex = 4
        '
        'txtConcVin
        '
        Me.txtConcVin.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtConcVin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConcVin.Location = New System.Drawing.Point(452, 45)
        Me.txtConcVin.MaxLength = 17
        Me.txtConcVin.Name = "txtConcVin"
        Me.txtConcVin.ReadOnly = True
        Me.txtConcVin.Size = New System.Drawing.Size(117, 21)
        Me.txtConcVin.TabIndex = 5
        '
        'txtConcCustomName
        '
        Me.txtConcCustomName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConcCustomName.Location = New System.Drawing.Point(79, 73)
        Me.txtConcCustomName.MaxLength = 20
        Me.txtConcCustomName.Name = "txtConcCustomName"
        Me.txtConcCustomName.ReadOnly = True
        Me.txtConcCustomName.Size = New System.Drawing.Size(665, 21)
        Me.txtConcCustomName.TabIndex = 6
        '
        'txtRemark
        '
        Me.txtRemark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRemark.Location = New System.Drawing.Point(79, 101)
        Me.txtRemark.MaxLength = 100
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.Size = New System.Drawing.Size(665, 199)
        Me.txtRemark.TabIndex = 7
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtDealMoney)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.txtRemark)
        Me.GroupBox2.Controls.Add(Me.txtConcCustomName)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtConcVin)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtConcPzh)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtSalesMan)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtConcPersion)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.dtpConcDate)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtConcId)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(3, 155)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(757, 311)
        Me.GroupBox2.TabIndex = 298
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "成交信息"
        '
        'TxtDealMoney
        '
        Me.TxtDealMoney.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtDealMoney.Location = New System.Drawing.Point(261, 45)
        Me.TxtDealMoney.Name = "TxtDealMoney"
        Me.TxtDealMoney.ReadOnly = True
        Me.TxtDealMoney.Size = New System.Drawing.Size(116, 21)
        Me.TxtDealMoney.TabIndex = 327
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(205, 49)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 326
        Me.Label20.Text = "成交金额"
        '
        'DtpRegisteDate
        '
        Me.DtpRegisteDate.CustomFormat = "yyyy-MM-dd"
        Me.DtpRegisteDate.Enabled = False
        Me.DtpRegisteDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpRegisteDate.Location = New System.Drawing.Point(645, 14)
        Me.DtpRegisteDate.Name = "DtpRegisteDate"
        Me.DtpRegisteDate.Size = New System.Drawing.Size(99, 21)
        Me.DtpRegisteDate.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(583, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 320
        Me.Label4.Text = "登记日期"
        '
        'txtRegister
        '
        Me.txtRegister.Location = New System.Drawing.Point(452, 14)
        Me.txtRegister.MaxLength = 5
        Me.txtRegister.Name = "txtRegister"
        Me.txtRegister.ReadOnly = True
        Me.txtRegister.Size = New System.Drawing.Size(117, 21)
        Me.txtRegister.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(393, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 318
        Me.Label3.Text = "登 记 人"
        '
        'CmbYwType
        '
        Me.CmbYwType.Enabled = False
        Me.CmbYwType.FormattingEnabled = True
        Me.CmbYwType.Location = New System.Drawing.Point(261, 14)
        Me.CmbYwType.Name = "CmbYwType"
        Me.CmbYwType.Size = New System.Drawing.Size(116, 20)
        Me.CmbYwType.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(205, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 316
        Me.Label2.Text = "业务类型"
        '
        'txtOperationId
        '
        Me.txtOperationId.Location = New System.Drawing.Point(79, 14)
        Me.txtOperationId.Name = "txtOperationId"
        Me.txtOperationId.ReadOnly = True
        Me.txtOperationId.Size = New System.Drawing.Size(116, 21)
        Me.txtOperationId.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 314
        Me.Label1.Text = "业务编号"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(768, 25)
        Me.ToolStrip1.TabIndex = 321
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(49, 22)
        Me.cmdExit.Text = "关闭"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtOperationId)
        Me.GroupBox3.Controls.Add(Me.DtpRegisteDate)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtRegister)
        Me.GroupBox3.Controls.Add(Me.CmbYwType)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 25)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(757, 42)
        Me.GroupBox3.TabIndex = 328
        Me.GroupBox3.TabStop = False
        '
        'frmIcRecm_OpertionMx
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(768, 473)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdTslyDefine)
        Me.Controls.Add(Me.cmbHflb)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.clbComplaintType)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmbTsxz)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIcRecm_OpertionMx"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "业务介绍明细"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Column42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column43 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column45 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents clbComplaintType As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdTslyDefine As System.Windows.Forms.Button
    Friend WithEvents cmbTsxz As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbHflb As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpConcDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtConcId As System.Windows.Forms.TextBox
    Friend WithEvents txtRecmCustomName As System.Windows.Forms.TextBox
    Friend WithEvents txtRecmPerson As System.Windows.Forms.TextBox
    Friend WithEvents txtRecmPzh As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtConcCustomName As System.Windows.Forms.TextBox
    Friend WithEvents txtConcVin As System.Windows.Forms.TextBox
    Friend WithEvents txtConcPzh As System.Windows.Forms.TextBox
    Friend WithEvents txtSalesMan As System.Windows.Forms.TextBox
    Friend WithEvents txtConcPersion As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DtpRegisteDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRegister As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmbYwType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOperationId As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtDealMoney As System.Windows.Forms.TextBox
    Friend WithEvents TxtContract As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtJsrdh As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
End Class
