<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParaJfxfgz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParaJfxfgz))
        Me.dgvGzmc = New System.Windows.Forms.DataGridView()
        Me.ColGzmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDhbl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSyms = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGssy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClxz = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCllx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtItem = New System.Windows.Forms.TextBox()
        Me.TxtClass = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnSel = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtPrice = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.BtnAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnMod = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnOk = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnExit = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCllx = New System.Windows.Forms.TextBox()
        Me.btnCllx = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtClxz = New System.Windows.Forms.TextBox()
        Me.btnClxz = New System.Windows.Forms.Button()
        Me.chkUse = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBl = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.dgvGzmc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvGzmc
        '
        Me.dgvGzmc.AllowUserToAddRows = False
        Me.dgvGzmc.AllowUserToDeleteRows = False
        Me.dgvGzmc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvGzmc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGzmc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColGzmc, Me.colFid, Me.ColDhbl, Me.ColPrice, Me.colSyms, Me.colGssy, Me.ColClass, Me.colClxz, Me.colCllx})
        Me.dgvGzmc.Location = New System.Drawing.Point(4, 140)
        Me.dgvGzmc.Name = "dgvGzmc"
        Me.dgvGzmc.ReadOnly = True
        Me.dgvGzmc.RowHeadersWidth = 5
        Me.dgvGzmc.RowTemplate.Height = 23
        Me.dgvGzmc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGzmc.Size = New System.Drawing.Size(912, 405)
        Me.dgvGzmc.TabIndex = 0
        '
        'ColGzmc
        '
        Me.ColGzmc.HeaderText = "规则名称"
        Me.ColGzmc.Name = "ColGzmc"
        Me.ColGzmc.ReadOnly = True
        Me.ColGzmc.Width = 180
        '
        'colFid
        '
        Me.colFid.HeaderText = "fid"
        Me.colFid.Name = "colFid"
        Me.colFid.ReadOnly = True
        Me.colFid.Visible = False
        '
        'ColDhbl
        '
        Me.ColDhbl.HeaderText = "抵扣总金额上限(%)"
        Me.ColDhbl.Name = "ColDhbl"
        Me.ColDhbl.ReadOnly = True
        Me.ColDhbl.Width = 130
        '
        'ColPrice
        '
        Me.ColPrice.HeaderText = "积分抵扣单价"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        Me.ColPrice.Width = 120
        '
        'colSyms
        '
        Me.colSyms.HeaderText = "抵扣范围"
        Me.colSyms.Name = "colSyms"
        Me.colSyms.ReadOnly = True
        Me.colSyms.Width = 200
        '
        'colGssy
        '
        Me.colGssy.HeaderText = "工时使用"
        Me.colGssy.Name = "colGssy"
        Me.colGssy.ReadOnly = True
        Me.colGssy.Visible = False
        '
        'ColClass
        '
        Me.ColClass.HeaderText = "适用会员级别"
        Me.ColClass.Name = "ColClass"
        Me.ColClass.ReadOnly = True
        Me.ColClass.Width = 200
        '
        'colClxz
        '
        Me.colClxz.HeaderText = "车辆性质"
        Me.colClxz.Name = "colClxz"
        Me.colClxz.ReadOnly = True
        Me.colClxz.Width = 150
        '
        'colCllx
        '
        Me.colCllx.HeaderText = "适用车型"
        Me.colCllx.Name = "colCllx"
        Me.colCllx.ReadOnly = True
        Me.colCllx.Width = 300
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "规则名称(*)"
        '
        'TxtItem
        '
        Me.TxtItem.Location = New System.Drawing.Point(105, 16)
        Me.TxtItem.Name = "TxtItem"
        Me.TxtItem.ReadOnly = True
        Me.TxtItem.Size = New System.Drawing.Size(138, 21)
        Me.TxtItem.TabIndex = 0
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(105, 44)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(343, 21)
        Me.TxtClass.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 12)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "适用会员级别(*)"
        '
        'BtnSel
        '
        Me.BtnSel.Location = New System.Drawing.Point(454, 44)
        Me.BtnSel.Name = "BtnSel"
        Me.BtnSel.Size = New System.Drawing.Size(37, 21)
        Me.BtnSel.TabIndex = 2
        Me.BtnSel.Text = "选择"
        Me.BtnSel.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(537, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 12)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "单个积分抵扣单价(*)"
        '
        'TxtPrice
        '
        Me.TxtPrice.Location = New System.Drawing.Point(666, 16)
        Me.TxtPrice.Name = "TxtPrice"
        Me.TxtPrice.ReadOnly = True
        Me.TxtPrice.Size = New System.Drawing.Size(67, 21)
        Me.TxtPrice.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnAdd, Me.ToolStripSeparator1, Me.BtnDel, Me.ToolStripSeparator4, Me.BtnMod, Me.ToolStripSeparator2, Me.BtnOk, Me.ToolStripSeparator3, Me.BtnCancel, Me.ToolStripSeparator5, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(920, 25)
        Me.ToolStrip1.TabIndex = 33
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnAdd
        '
        Me.BtnAdd.Image = CType(resources.GetObject("BtnAdd.Image"), System.Drawing.Image)
        Me.BtnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(49, 22)
        Me.BtnAdd.Text = "新增"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BtnDel
        '
        Me.BtnDel.Image = CType(resources.GetObject("BtnDel.Image"), System.Drawing.Image)
        Me.BtnDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnDel.Name = "BtnDel"
        Me.BtnDel.Size = New System.Drawing.Size(49, 22)
        Me.BtnDel.Text = "删除"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'BtnMod
        '
        Me.BtnMod.Image = CType(resources.GetObject("BtnMod.Image"), System.Drawing.Image)
        Me.BtnMod.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnMod.Name = "BtnMod"
        Me.BtnMod.Size = New System.Drawing.Size(49, 22)
        Me.BtnMod.Text = "修改"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'BtnOk
        '
        Me.BtnOk.Enabled = False
        Me.BtnOk.Image = CType(resources.GetObject("BtnOk.Image"), System.Drawing.Image)
        Me.BtnOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(49, 22)
        Me.BtnOk.Text = "确定"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtCllx)
        Me.GroupBox1.Controls.Add(Me.TxtItem)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnCllx)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtClxz)
        Me.GroupBox1.Controls.Add(Me.btnClxz)
        Me.GroupBox1.Controls.Add(Me.chkUse)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtClass)
        Me.GroupBox1.Controls.Add(Me.txtBl)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.BtnSel)
        Me.GroupBox1.Controls.Add(Me.TxtPrice)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(910, 102)
        Me.GroupBox1.TabIndex = 355
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 12)
        Me.Label5.TabIndex = 371
        Me.Label5.Text = "适用车型(*)"
        '
        'txtCllx
        '
        Me.txtCllx.Location = New System.Drawing.Point(105, 73)
        Me.txtCllx.Name = "txtCllx"
        Me.txtCllx.ReadOnly = True
        Me.txtCllx.Size = New System.Drawing.Size(589, 21)
        Me.txtCllx.TabIndex = 372
        '
        'btnCllx
        '
        Me.btnCllx.Location = New System.Drawing.Point(698, 73)
        Me.btnCllx.Name = "btnCllx"
        Me.btnCllx.Size = New System.Drawing.Size(37, 21)
        Me.btnCllx.TabIndex = 370
        Me.btnCllx.Text = "选择"
        Me.btnCllx.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(537, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 12)
        Me.Label4.TabIndex = 368
        Me.Label4.Text = "适用车辆性质(*)"
        '
        'txtClxz
        '
        Me.txtClxz.Location = New System.Drawing.Point(638, 44)
        Me.txtClxz.Name = "txtClxz"
        Me.txtClxz.ReadOnly = True
        Me.txtClxz.Size = New System.Drawing.Size(198, 21)
        Me.txtClxz.TabIndex = 369
        '
        'btnClxz
        '
        Me.btnClxz.Location = New System.Drawing.Point(842, 44)
        Me.btnClxz.Name = "btnClxz"
        Me.btnClxz.Size = New System.Drawing.Size(37, 21)
        Me.btnClxz.TabIndex = 367
        Me.btnClxz.Text = "选择"
        Me.btnClxz.UseVisualStyleBackColor = True
        '
        'chkUse
        '
        Me.chkUse.AutoSize = True
        Me.chkUse.Checked = True
        Me.chkUse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUse.Location = New System.Drawing.Point(781, 18)
        Me.chkUse.Name = "chkUse"
        Me.chkUse.Size = New System.Drawing.Size(96, 16)
        Me.chkUse.TabIndex = 366
        Me.chkUse.Text = "只抵扣工时券"
        Me.chkUse.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(478, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 12)
        Me.Label3.TabIndex = 365
        Me.Label3.Text = "%"
        '
        'txtBl
        '
        Me.txtBl.Location = New System.Drawing.Point(421, 16)
        Me.txtBl.Name = "txtBl"
        Me.txtBl.ReadOnly = True
        Me.txtBl.Size = New System.Drawing.Size(51, 21)
        Me.txtBl.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(249, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(167, 12)
        Me.Label10.TabIndex = 364
        Me.Label10.Text = "抵扣比例不得超过总金额的(*)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(761, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 12)
        Me.Label8.TabIndex = 362
        Me.Label8.Text = "注: (*) 表示必须输入"
        '
        'frmParaJfxfgz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 551)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvGzmc)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "frmParaJfxfgz"
        Me.Text = "积分消费规则"
        CType(Me.dgvGzmc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvGzmc As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtItem As System.Windows.Forms.TextBox
    Friend WithEvents TxtClass As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnSel As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtPrice As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnMod As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtBl As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkUse As System.Windows.Forms.CheckBox
    Friend WithEvents ColGzmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDhbl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSyms As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGssy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColClass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClxz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCllx As System.Windows.Forms.TextBox
    Friend WithEvents btnCllx As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtClxz As System.Windows.Forms.TextBox
    Friend WithEvents btnClxz As System.Windows.Forms.Button
End Class
