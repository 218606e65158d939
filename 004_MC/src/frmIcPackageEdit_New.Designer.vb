<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcPackageEdit_New
    Inherits FormBasePage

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcPackageEdit_New))
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnOk = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtItemName = New System.Windows.Forms.TextBox
        Me.TxtRemark_Mx = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnIn = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.CmbClassNo = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.cmbItemType = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnSelGift = New System.Windows.Forms.Button
        Me.lblValiddaysB = New System.Windows.Forms.Label
        Me.dtpLimitdate = New System.Windows.Forms.DateTimePicker
        Me.lblValiddaysE = New System.Windows.Forms.Label
        Me.nudValiddays = New System.Windows.Forms.NumericUpDown
        Me.cmbLimittype = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.dgvPackagedetail_New = New System.Windows.Forms.DataGridView
        Me.colItemtype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLimittype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLimitdate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colValiddays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRemark = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudValiddays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPackagedetail_New, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnOk, Me.ToolStripSeparator1, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(886, 25)
        Me.ToolStrip1.TabIndex = 358
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnOk
        '
        Me.BtnOk.Image = CType(resources.GetObject("BtnOk.Image"), System.Drawing.Image)
        Me.BtnOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(49, 22)
        Me.BtnOk.Text = "保存"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(341, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 12)
        Me.Label3.TabIndex = 271
        Me.Label3.Text = "项目名称(*)"
        '
        'txtItemName
        '
        Me.txtItemName.Location = New System.Drawing.Point(413, 13)
        Me.txtItemName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtItemName.MaxLength = 50
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.ReadOnly = True
        Me.txtItemName.Size = New System.Drawing.Size(291, 21)
        Me.txtItemName.TabIndex = 2
        '
        'TxtRemark_Mx
        '
        Me.TxtRemark_Mx.Location = New System.Drawing.Point(413, 40)
        Me.TxtRemark_Mx.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TxtRemark_Mx.Name = "TxtRemark_Mx"
        Me.TxtRemark_Mx.Size = New System.Drawing.Size(291, 21)
        Me.TxtRemark_Mx.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(341, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 269
        Me.Label4.Text = "备注说明"
        '
        'btnIn
        '
        Me.btnIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIn.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnIn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnIn.Location = New System.Drawing.Point(717, 37)
        Me.btnIn.Margin = New System.Windows.Forms.Padding(2)
        Me.btnIn.Name = "btnIn"
        Me.btnIn.Size = New System.Drawing.Size(78, 27)
        Me.btnIn.TabIndex = 6
        Me.btnIn.Text = "录入(&I)"
        Me.btnIn.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Enabled = False
        Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDel.Location = New System.Drawing.Point(798, 37)
        Me.btnDel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(69, 27)
        Me.btnDel.TabIndex = 7
        Me.btnDel.Text = "删除(&O)"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(787, 13)
        Me.txtQty.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(81, 21)
        Me.txtQty.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(710, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 185
        Me.Label2.Text = "项目数量(*)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.chkEnabled)
        Me.GroupBox3.Controls.Add(Me.CmbClassNo)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtRemark)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 26)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(877, 74)
        Me.GroupBox3.TabIndex = 361
        Me.GroupBox3.TabStop = False
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(259, 17)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(48, 16)
        Me.chkEnabled.TabIndex = 362
        Me.chkEnabled.Text = "启用"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'CmbClassNo
        '
        Me.CmbClassNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbClassNo.FormattingEnabled = True
        Me.CmbClassNo.Location = New System.Drawing.Point(113, 15)
        Me.CmbClassNo.Name = "CmbClassNo"
        Me.CmbClassNo.Size = New System.Drawing.Size(125, 20)
        Me.CmbClassNo.TabIndex = 361
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(15, 46)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 360
        Me.Label22.Text = "备注"
        '
        'txtRemark
        '
        Me.txtRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(54, 42)
        Me.txtRemark.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(682, 21)
        Me.txtRemark.TabIndex = 359
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(742, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(125, 12)
        Me.Label12.TabIndex = 356
        Me.Label12.Text = "注: (*) 表示必须输入"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(12, 19)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(95, 12)
        Me.Label44.TabIndex = 240
        Me.Label44.Text = "适用会员级别(*)"
        '
        'cmbItemType
        '
        Me.cmbItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbItemType.FormattingEnabled = True
        Me.cmbItemType.Location = New System.Drawing.Point(80, 13)
        Me.cmbItemType.Name = "cmbItemType"
        Me.cmbItemType.Size = New System.Drawing.Size(243, 20)
        Me.cmbItemType.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnSelGift)
        Me.GroupBox4.Controls.Add(Me.lblValiddaysB)
        Me.GroupBox4.Controls.Add(Me.dtpLimitdate)
        Me.GroupBox4.Controls.Add(Me.lblValiddaysE)
        Me.GroupBox4.Controls.Add(Me.nudValiddays)
        Me.GroupBox4.Controls.Add(Me.txtItemName)
        Me.GroupBox4.Controls.Add(Me.cmbLimittype)
        Me.GroupBox4.Controls.Add(Me.TxtRemark_Mx)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.btnDel)
        Me.GroupBox4.Controls.Add(Me.btnIn)
        Me.GroupBox4.Controls.Add(Me.txtQty)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.cmbItemType)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 375)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(876, 71)
        Me.GroupBox4.TabIndex = 362
        Me.GroupBox4.TabStop = False
        '
        'btnSelGift
        '
        Me.btnSelGift.Location = New System.Drawing.Point(641, 11)
        Me.btnSelGift.Name = "btnSelGift"
        Me.btnSelGift.Size = New System.Drawing.Size(63, 24)
        Me.btnSelGift.TabIndex = 363
        Me.btnSelGift.Text = "选择礼品"
        Me.btnSelGift.UseVisualStyleBackColor = True
        Me.btnSelGift.Visible = False
        '
        'lblValiddaysB
        '
        Me.lblValiddaysB.AutoSize = True
        Me.lblValiddaysB.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblValiddaysB.Location = New System.Drawing.Point(174, 44)
        Me.lblValiddaysB.Name = "lblValiddaysB"
        Me.lblValiddaysB.Size = New System.Drawing.Size(41, 12)
        Me.lblValiddaysB.TabIndex = 368
        Me.lblValiddaysB.Text = "入会后"
        Me.lblValiddaysB.Visible = False
        '
        'dtpLimitdate
        '
        Me.dtpLimitdate.CustomFormat = "yyyy-MM-dd"
        Me.dtpLimitdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLimitdate.Location = New System.Drawing.Point(176, 40)
        Me.dtpLimitdate.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpLimitdate.Name = "dtpLimitdate"
        Me.dtpLimitdate.Size = New System.Drawing.Size(86, 21)
        Me.dtpLimitdate.TabIndex = 365
        Me.dtpLimitdate.Value = New Date(2010, 11, 4, 0, 0, 0, 0)
        Me.dtpLimitdate.Visible = False
        '
        'lblValiddaysE
        '
        Me.lblValiddaysE.AutoSize = True
        Me.lblValiddaysE.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblValiddaysE.Location = New System.Drawing.Point(270, 44)
        Me.lblValiddaysE.Name = "lblValiddaysE"
        Me.lblValiddaysE.Size = New System.Drawing.Size(53, 12)
        Me.lblValiddaysE.TabIndex = 366
        Me.lblValiddaysE.Text = "天内有效"
        Me.lblValiddaysE.Visible = False
        '
        'nudValiddays
        '
        Me.nudValiddays.Location = New System.Drawing.Point(216, 40)
        Me.nudValiddays.Margin = New System.Windows.Forms.Padding(2)
        Me.nudValiddays.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudValiddays.Name = "nudValiddays"
        Me.nudValiddays.Size = New System.Drawing.Size(50, 21)
        Me.nudValiddays.TabIndex = 364
        Me.nudValiddays.Visible = False
        '
        'cmbLimittype
        '
        Me.cmbLimittype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimittype.FormattingEnabled = True
        Me.cmbLimittype.Items.AddRange(New Object() {"指定日期", "可变日期"})
        Me.cmbLimittype.Location = New System.Drawing.Point(79, 40)
        Me.cmbLimittype.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbLimittype.Name = "cmbLimittype"
        Me.cmbLimittype.Size = New System.Drawing.Size(90, 20)
        Me.cmbLimittype.TabIndex = 363
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 367
        Me.Label1.Text = "有效期(*)"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 17)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(71, 12)
        Me.Label24.TabIndex = 184
        Me.Label24.Text = "项目类别(*)"
        '
        'dgvPackagedetail_New
        '
        Me.dgvPackagedetail_New.AllowUserToAddRows = False
        Me.dgvPackagedetail_New.AllowUserToDeleteRows = False
        Me.dgvPackagedetail_New.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPackagedetail_New.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPackagedetail_New.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItemtype, Me.colItemName, Me.colQty, Me.colLimit, Me.colLimittype, Me.colLimitdate, Me.colValiddays, Me.colRemark})
        Me.dgvPackagedetail_New.Location = New System.Drawing.Point(7, 112)
        Me.dgvPackagedetail_New.Name = "dgvPackagedetail_New"
        Me.dgvPackagedetail_New.ReadOnly = True
        Me.dgvPackagedetail_New.RowHeadersWidth = 5
        Me.dgvPackagedetail_New.RowTemplate.Height = 23
        Me.dgvPackagedetail_New.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPackagedetail_New.Size = New System.Drawing.Size(875, 261)
        Me.dgvPackagedetail_New.TabIndex = 357
        '
        'colItemtype
        '
        Me.colItemtype.HeaderText = "项目类别"
        Me.colItemtype.Name = "colItemtype"
        Me.colItemtype.ReadOnly = True
        Me.colItemtype.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colItemName
        '
        Me.colItemName.HeaderText = "项目名称"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colQty
        '
        Me.colQty.HeaderText = "项目数量"
        Me.colQty.Name = "colQty"
        Me.colQty.ReadOnly = True
        Me.colQty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colQty.Width = 120
        '
        'colLimit
        '
        Me.colLimit.HeaderText = "有效期"
        Me.colLimit.Name = "colLimit"
        Me.colLimit.ReadOnly = True
        Me.colLimit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colLimit.Width = 150
        '
        'colLimittype
        '
        Me.colLimittype.HeaderText = "有效期模式"
        Me.colLimittype.Name = "colLimittype"
        Me.colLimittype.ReadOnly = True
        Me.colLimittype.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colLimittype.Visible = False
        '
        'colLimitdate
        '
        Me.colLimitdate.HeaderText = "有效期(日期)"
        Me.colLimitdate.Name = "colLimitdate"
        Me.colLimitdate.ReadOnly = True
        Me.colLimitdate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colLimitdate.Visible = False
        '
        'colValiddays
        '
        Me.colValiddays.HeaderText = "有效期(天数)"
        Me.colValiddays.Name = "colValiddays"
        Me.colValiddays.ReadOnly = True
        Me.colValiddays.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colValiddays.Visible = False
        '
        'colRemark
        '
        Me.colRemark.HeaderText = "备注说明"
        Me.colRemark.Name = "colRemark"
        Me.colRemark.ReadOnly = True
        Me.colRemark.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRemark.Width = 250
        '
        'frmIcPackageEdit_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 452)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvPackagedetail_New)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIcPackageEdit_New"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "入会尊享套餐定义"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudValiddays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPackagedetail_New, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents TxtRemark_Mx As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnIn As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cmbItemType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dgvPackagedetail_New As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CmbClassNo As System.Windows.Forms.ComboBox
    Friend WithEvents BtnOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblValiddaysE As System.Windows.Forms.Label
    Friend WithEvents dtpLimitdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents nudValiddays As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbLimittype As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblValiddaysB As System.Windows.Forms.Label
    Friend WithEvents colItemtype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLimittype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLimitdate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValiddays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemark As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSelGift As System.Windows.Forms.Button
End Class
