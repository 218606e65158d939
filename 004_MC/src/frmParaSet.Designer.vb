<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParaSet
    Inherits FormBasePage

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParaSet))
        Me.chkLjjf = New System.Windows.Forms.CheckBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdDone = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdCancel = New System.Windows.Forms.ToolStripButton
        Me.line15 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkGsq = New System.Windows.Forms.CheckBox
        Me.chkDjq = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkGszk = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkGsqJf = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkDjqJf = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkCzJf = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkTcth = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkJfql = New System.Windows.Forms.CheckBox
        Me.chkIcream = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.numFkyxq = New System.Windows.Forms.NumericUpDown
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.chkGiftJs = New System.Windows.Forms.CheckBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.chkHysjJstx = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.chkDjprint = New System.Windows.Forms.CheckBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.cmbIcream = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.toolStrip1.SuspendLayout()
        CType(Me.numFkyxq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkLjjf
        '
        Me.chkLjjf.AutoSize = True
        Me.chkLjjf.Location = New System.Drawing.Point(42, 91)
        Me.chkLjjf.Name = "chkLjjf"
        Me.chkLjjf.Size = New System.Drawing.Size(144, 16)
        Me.chkLjjf.TabIndex = 423
        Me.chkLjjf.Text = "启用累计积分升级控制"
        Me.chkLjjf.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(384, 38)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(142, 21)
        Me.Label26.TabIndex = 425
        Me.Label26.Text = "基本参数设置"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label14.Location = New System.Drawing.Point(28, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(953, 12)
        Me.Label14.TabIndex = 424
        Me.Label14.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDone, Me.ToolStripSeparator1, Me.cmdCancel, Me.line15, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(1048, 27)
        Me.toolStrip1.TabIndex = 426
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'cmdCancel
        '
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(56, 24)
        Me.cmdCancel.Text = "取消"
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
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label8.Location = New System.Drawing.Point(28, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(953, 12)
        Me.Label8.TabIndex = 427
        Me.Label8.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(252, 92)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(239, 12)
        Me.Label21.TabIndex = 428
        Me.Label21.Text = "启用后,会员级别的变更依据客户的累计积分"
        '
        'chkGsq
        '
        Me.chkGsq.AutoSize = True
        Me.chkGsq.Checked = True
        Me.chkGsq.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGsq.Location = New System.Drawing.Point(42, 123)
        Me.chkGsq.Name = "chkGsq"
        Me.chkGsq.Size = New System.Drawing.Size(144, 16)
        Me.chkGsq.TabIndex = 429
        Me.chkGsq.Text = "启用工时券一次性使用"
        Me.chkGsq.UseVisualStyleBackColor = True
        '
        'chkDjq
        '
        Me.chkDjq.AutoSize = True
        Me.chkDjq.Checked = True
        Me.chkDjq.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDjq.Location = New System.Drawing.Point(42, 155)
        Me.chkDjq.Name = "chkDjq"
        Me.chkDjq.Size = New System.Drawing.Size(144, 16)
        Me.chkDjq.TabIndex = 430
        Me.chkDjq.Text = "启用代金券一次性使用"
        Me.chkDjq.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(28, 131)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(953, 12)
        Me.Label1.TabIndex = 431
        Me.Label1.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Location = New System.Drawing.Point(28, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(953, 12)
        Me.Label2.TabIndex = 432
        Me.Label2.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Location = New System.Drawing.Point(28, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(953, 12)
        Me.Label3.TabIndex = 434
        Me.Label3.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'chkGszk
        '
        Me.chkGszk.AutoSize = True
        Me.chkGszk.Location = New System.Drawing.Point(42, 186)
        Me.chkGszk.Name = "chkGszk"
        Me.chkGszk.Size = New System.Drawing.Size(144, 16)
        Me.chkGszk.TabIndex = 433
        Me.chkGszk.Text = "启用工时先打折后抵扣"
        Me.chkGszk.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(252, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(293, 12)
        Me.Label4.TabIndex = 435
        Me.Label4.Text = "启用后,一张工时券只能使用一次,剩余值不能再次使用"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(252, 157)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(293, 12)
        Me.Label5.TabIndex = 436
        Me.Label5.Text = "启用后,一张代金券只能使用一次,剩余值不能再次使用"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(252, 190)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(443, 12)
        Me.Label6.TabIndex = 437
        Me.Label6.Text = "未启用,工时费用工时券抵扣后再打折; 启用后,工时费先进行打折,再用工时券抵扣"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(252, 222)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(167, 12)
        Me.Label7.TabIndex = 440
        Me.Label7.Text = "启用后,工时券抵扣将参与积分"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label9.Location = New System.Drawing.Point(28, 227)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(953, 12)
        Me.Label9.TabIndex = 439
        Me.Label9.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'chkGsqJf
        '
        Me.chkGsqJf.AutoSize = True
        Me.chkGsqJf.Location = New System.Drawing.Point(42, 218)
        Me.chkGsqJf.Name = "chkGsqJf"
        Me.chkGsqJf.Size = New System.Drawing.Size(132, 16)
        Me.chkGsqJf.TabIndex = 438
        Me.chkGsqJf.Text = "启用工时券参与积分"
        Me.chkGsqJf.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(252, 250)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(167, 12)
        Me.Label10.TabIndex = 443
        Me.Label10.Text = "启用后,代金券抵扣将参与积分"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label11.Location = New System.Drawing.Point(28, 260)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(953, 12)
        Me.Label11.TabIndex = 442
        Me.Label11.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'chkDjqJf
        '
        Me.chkDjqJf.AutoSize = True
        Me.chkDjqJf.Location = New System.Drawing.Point(42, 248)
        Me.chkDjqJf.Name = "chkDjqJf"
        Me.chkDjqJf.Size = New System.Drawing.Size(132, 16)
        Me.chkDjqJf.TabIndex = 441
        Me.chkDjqJf.Text = "启用代金券参与积分"
        Me.chkDjqJf.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(252, 284)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(179, 12)
        Me.Label12.TabIndex = 446
        Me.Label12.Text = "启用后,储值消费金额将参与积分"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label13.Location = New System.Drawing.Point(28, 296)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(953, 12)
        Me.Label13.TabIndex = 445
        Me.Label13.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'chkCzJf
        '
        Me.chkCzJf.AutoSize = True
        Me.chkCzJf.Checked = True
        Me.chkCzJf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCzJf.Location = New System.Drawing.Point(42, 282)
        Me.chkCzJf.Name = "chkCzJf"
        Me.chkCzJf.Size = New System.Drawing.Size(120, 16)
        Me.chkCzJf.TabIndex = 444
        Me.chkCzJf.Text = "启用储值参与积分"
        Me.chkCzJf.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(252, 317)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(191, 12)
        Me.Label15.TabIndex = 449
        Me.Label15.Text = "启用后,套餐退回必须凭卡才能操作"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label16.Location = New System.Drawing.Point(28, 331)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(953, 12)
        Me.Label16.TabIndex = 448
        Me.Label16.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'chkTcth
        '
        Me.chkTcth.AutoSize = True
        Me.chkTcth.Checked = True
        Me.chkTcth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTcth.Location = New System.Drawing.Point(42, 318)
        Me.chkTcth.Name = "chkTcth"
        Me.chkTcth.Size = New System.Drawing.Size(120, 16)
        Me.chkTcth.TabIndex = 447
        Me.chkTcth.Text = "启用凭卡套餐退回"
        Me.chkTcth.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(252, 353)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(329, 12)
        Me.Label17.TabIndex = 451
        Me.Label17.Text = "启用后,会员到期未及时续卡,卡内所有兑换积分将被自动清零"
        '
        'chkJfql
        '
        Me.chkJfql.AutoSize = True
        Me.chkJfql.Location = New System.Drawing.Point(42, 352)
        Me.chkJfql.Name = "chkJfql"
        Me.chkJfql.Size = New System.Drawing.Size(156, 16)
        Me.chkJfql.TabIndex = 450
        Me.chkJfql.Text = "启用会员卡到期积分清零"
        Me.chkJfql.UseVisualStyleBackColor = True
        '
        'chkIcream
        '
        Me.chkIcream.AutoSize = True
        Me.chkIcream.Location = New System.Drawing.Point(45, 489)
        Me.chkIcream.Name = "chkIcream"
        Me.chkIcream.Size = New System.Drawing.Size(144, 16)
        Me.chkIcream.TabIndex = 453
        Me.chkIcream.Text = "启用和新系统对接功能"
        Me.chkIcream.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label19.Location = New System.Drawing.Point(29, 464)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(953, 12)
        Me.Label19.TabIndex = 454
        Me.Label19.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(432, 489)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(221, 12)
        Me.Label20.TabIndex = 455
        Me.Label20.Text = "启用后请重新登录系统，并进行相关配置"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label22.Location = New System.Drawing.Point(29, 539)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(953, 12)
        Me.Label22.TabIndex = 457
        Me.Label22.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(46, 527)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(89, 12)
        Me.Label23.TabIndex = 458
        Me.Label23.Text = "默认发卡有效期"
        '
        'numFkyxq
        '
        Me.numFkyxq.Location = New System.Drawing.Point(254, 525)
        Me.numFkyxq.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numFkyxq.Name = "numFkyxq"
        Me.numFkyxq.Size = New System.Drawing.Size(120, 21)
        Me.numFkyxq.TabIndex = 459
        Me.numFkyxq.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(386, 528)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(17, 12)
        Me.Label24.TabIndex = 460
        Me.Label24.Text = "年"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label18.Location = New System.Drawing.Point(28, 366)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(953, 12)
        Me.Label18.TabIndex = 452
        Me.Label18.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label25.Location = New System.Drawing.Point(29, 399)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(953, 12)
        Me.Label25.TabIndex = 461
        Me.Label25.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'chkGiftJs
        '
        Me.chkGiftJs.AutoSize = True
        Me.chkGiftJs.Location = New System.Drawing.Point(42, 386)
        Me.chkGiftJs.Name = "chkGiftJs"
        Me.chkGiftJs.Size = New System.Drawing.Size(144, 16)
        Me.chkGiftJs.TabIndex = 462
        Me.chkGiftJs.Text = "启用结算处可领取礼品"
        Me.chkGiftJs.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(253, 387)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(215, 12)
        Me.Label27.TabIndex = 463
        Me.Label27.Text = "启用后，会员财务结算时,可以领取礼品"
        '
        'chkHysjJstx
        '
        Me.chkHysjJstx.AutoSize = True
        Me.chkHysjJstx.Location = New System.Drawing.Point(45, 420)
        Me.chkHysjJstx.Name = "chkHysjJstx"
        Me.chkHysjJstx.Size = New System.Drawing.Size(144, 16)
        Me.chkHysjJstx.TabIndex = 465
        Me.chkHysjJstx.Text = "启用会员升级结算提醒"
        Me.chkHysjJstx.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label28.Location = New System.Drawing.Point(29, 429)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(953, 12)
        Me.Label28.TabIndex = 466
        Me.Label28.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(253, 422)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(377, 12)
        Me.Label29.TabIndex = 467
        Me.Label29.Text = "启用后,会员财务结算后,如果满足升级条件，自动给予结算员消息提醒"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label30.Location = New System.Drawing.Point(29, 502)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(953, 12)
        Me.Label30.TabIndex = 468
        Me.Label30.Text = "______________________________________________________________________________________________" & _
            "______________________________________________________________"
        '
        'chkDjprint
        '
        Me.chkDjprint.AutoSize = True
        Me.chkDjprint.Location = New System.Drawing.Point(45, 453)
        Me.chkDjprint.Name = "chkDjprint"
        Me.chkDjprint.Size = New System.Drawing.Size(120, 16)
        Me.chkDjprint.TabIndex = 469
        Me.chkDjprint.Text = "启用结算小票打印"
        Me.chkDjprint.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(253, 453)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(203, 12)
        Me.Label31.TabIndex = 470
        Me.Label31.Text = "启用后,财务结算后可以直接打印票据"
        '
        'cmbIcream
        '
        Me.cmbIcream.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIcream.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbIcream.FormattingEnabled = True
        Me.cmbIcream.Items.AddRange(New Object() {"", "ICREAM", "Crs", "Icream + Crs", "上海通用", "一汽大众"})
        Me.cmbIcream.Location = New System.Drawing.Point(306, 486)
        Me.cmbIcream.Name = "cmbIcream"
        Me.cmbIcream.Size = New System.Drawing.Size(120, 20)
        Me.cmbIcream.TabIndex = 471
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(252, 490)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 472
        Me.Label32.Text = "对接品牌"
        '
        'frmParaSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1048, 608)
        Me.Controls.Add(Me.cmbIcream)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.chkDjprint)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.chkHysjJstx)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.chkGiftJs)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.numFkyxq)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.chkIcream)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.chkJfql)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.chkTcth)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.chkCzJf)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.chkDjqJf)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.chkGsqJf)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkGszk)
        Me.Controls.Add(Me.chkDjq)
        Me.Controls.Add(Me.chkGsq)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.chkLjjf)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label30)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmParaSet"
        Me.Text = "默认发卡有效期"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        CType(Me.numFkyxq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkLjjf As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents cmdDone As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmdCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents line15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkGsq As System.Windows.Forms.CheckBox
    Friend WithEvents chkDjq As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkGszk As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkGsqJf As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkDjqJf As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkCzJf As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkTcth As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkJfql As System.Windows.Forms.CheckBox
    Friend WithEvents chkIcream As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents numFkyxq As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chkGiftJs As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkHysjJstx As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents chkDjprint As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cmbIcream As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
End Class
