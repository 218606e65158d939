<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcjfkfsz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcjfkfsz))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnDel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnOk = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtjfE = New System.Windows.Forms.TextBox
        Me.txtjfB = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtPrice = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmbType = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.BtnSel = New System.Windows.Forms.Button
        Me.TxtClass = New System.Windows.Forms.TextBox
        Me.TxtBzsm = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtUser = New System.Windows.Forms.TextBox
        Me.BtnUser = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Nud = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.dgvExchangeItem = New System.Windows.Forms.DataGridView
        Me.Coldhms = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJfB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJfE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDhfs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colday = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPerson = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColClass = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvExchangeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAdd, Me.ToolStripSeparator1, Me.BtnDel, Me.ToolStripSeparator2, Me.BtnEdit, Me.ToolStripSeparator3, Me.BtnOk, Me.ToolStripSeparator4, Me.BtnCancel, Me.ToolStripSeparator5, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(948, 25)
        Me.ToolStrip1.TabIndex = 301
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(49, 22)
        Me.btnAdd.Text = "新增"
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'BtnEdit
        '
        Me.BtnEdit.Image = CType(resources.GetObject("BtnEdit.Image"), System.Drawing.Image)
        Me.BtnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.Size = New System.Drawing.Size(49, 22)
        Me.BtnEdit.Text = "修改"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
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
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(178, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(17, 12)
        Me.Label22.TabIndex = 311
        Me.Label22.Text = "至"
        '
        'txtjfE
        '
        Me.txtjfE.Location = New System.Drawing.Point(202, 12)
        Me.txtjfE.Name = "txtjfE"
        Me.txtjfE.ReadOnly = True
        Me.txtjfE.Size = New System.Drawing.Size(94, 21)
        Me.txtjfE.TabIndex = 310
        '
        'txtjfB
        '
        Me.txtjfB.Location = New System.Drawing.Point(88, 12)
        Me.txtjfB.Name = "txtjfB"
        Me.txtjfB.ReadOnly = True
        Me.txtjfB.Size = New System.Drawing.Size(81, 21)
        Me.txtjfB.TabIndex = 309
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 16)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 12)
        Me.Label15.TabIndex = 312
        Me.Label15.Text = "积分范围(*)"
        '
        'TxtPrice
        '
        Me.TxtPrice.Location = New System.Drawing.Point(677, 12)
        Me.TxtPrice.Name = "TxtPrice"
        Me.TxtPrice.ReadOnly = True
        Me.TxtPrice.Size = New System.Drawing.Size(71, 21)
        Me.TxtPrice.TabIndex = 314
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(556, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 12)
        Me.Label6.TabIndex = 315
        Me.Label6.Text = "每个积分兑换数量(*)"
        '
        'CmbType
        '
        Me.CmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbType.Enabled = False
        Me.CmbType.FormattingEnabled = True
        Me.CmbType.Items.AddRange(New Object() {"工时券", "代金券", "现金"})
        Me.CmbType.Location = New System.Drawing.Point(382, 12)
        Me.CmbType.Name = "CmbType"
        Me.CmbType.Size = New System.Drawing.Size(168, 20)
        Me.CmbType.TabIndex = 313
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(305, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 12)
        Me.Label5.TabIndex = 316
        Me.Label5.Text = "兑换方式(*)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.BtnSel)
        Me.GroupBox1.Controls.Add(Me.TxtClass)
        Me.GroupBox1.Controls.Add(Me.CmbType)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TxtBzsm)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.TxtUser)
        Me.GroupBox1.Controls.Add(Me.txtjfE)
        Me.GroupBox1.Controls.Add(Me.BtnUser)
        Me.GroupBox1.Controls.Add(Me.txtjfB)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TxtPrice)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Nud)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(937, 119)
        Me.GroupBox1.TabIndex = 356
        Me.GroupBox1.TabStop = False
        '
        'BtnSel
        '
        Me.BtnSel.Enabled = False
        Me.BtnSel.Location = New System.Drawing.Point(889, 39)
        Me.BtnSel.Name = "BtnSel"
        Me.BtnSel.Size = New System.Drawing.Size(37, 22)
        Me.BtnSel.TabIndex = 378
        Me.BtnSel.Text = "选择"
        Me.BtnSel.UseVisualStyleBackColor = True
        '
        'TxtClass
        '
        Me.TxtClass.Location = New System.Drawing.Point(88, 40)
        Me.TxtClass.Name = "TxtClass"
        Me.TxtClass.ReadOnly = True
        Me.TxtClass.Size = New System.Drawing.Size(799, 21)
        Me.TxtClass.TabIndex = 379
        '
        'TxtBzsm
        '
        Me.TxtBzsm.Location = New System.Drawing.Point(88, 93)
        Me.TxtBzsm.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtBzsm.MaxLength = 100
        Me.TxtBzsm.Name = "TxtBzsm"
        Me.TxtBzsm.ReadOnly = True
        Me.TxtBzsm.Size = New System.Drawing.Size(652, 21)
        Me.TxtBzsm.TabIndex = 376
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 97)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 377
        Me.Label1.Text = "备 注 说 明"
        '
        'TxtUser
        '
        Me.TxtUser.Location = New System.Drawing.Point(88, 67)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.ReadOnly = True
        Me.TxtUser.Size = New System.Drawing.Size(799, 21)
        Me.TxtUser.TabIndex = 374
        '
        'BtnUser
        '
        Me.BtnUser.Enabled = False
        Me.BtnUser.Location = New System.Drawing.Point(888, 67)
        Me.BtnUser.Name = "BtnUser"
        Me.BtnUser.Size = New System.Drawing.Size(38, 21)
        Me.BtnUser.TabIndex = 373
        Me.BtnUser.Text = "选择"
        Me.BtnUser.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 375
        Me.Label4.Text = "授权发放人员"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(903, 16)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 372
        Me.Label3.Text = "天"
        '
        'Nud
        '
        Me.Nud.Enabled = False
        Me.Nud.Location = New System.Drawing.Point(834, 12)
        Me.Nud.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Nud.Name = "Nud"
        Me.Nud.Size = New System.Drawing.Size(59, 21)
        Me.Nud.TabIndex = 370
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(758, 16)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 12)
        Me.Label11.TabIndex = 371
        Me.Label11.Text = "有效天数(*)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(7, 44)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 368
        Me.Label2.Text = "适用会员级别"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(208, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(11, 12)
        Me.Label13.TabIndex = 366
        Me.Label13.Text = "-"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(782, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(125, 12)
        Me.Label12.TabIndex = 362
        Me.Label12.Text = "注: (*) 表示必须输入"
        '
        'dgvExchangeItem
        '
        Me.dgvExchangeItem.AllowUserToAddRows = False
        Me.dgvExchangeItem.AllowUserToDeleteRows = False
        Me.dgvExchangeItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvExchangeItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExchangeItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Coldhms, Me.ColJfB, Me.ColJfE, Me.ColDhfs, Me.ColPrice, Me.colday, Me.ColPerson, Me.ColClass, Me.Colbzsm, Me.colFid})
        Me.dgvExchangeItem.Location = New System.Drawing.Point(5, 152)
        Me.dgvExchangeItem.Name = "dgvExchangeItem"
        Me.dgvExchangeItem.ReadOnly = True
        Me.dgvExchangeItem.RowHeadersWidth = 50
        Me.dgvExchangeItem.RowTemplate.Height = 23
        Me.dgvExchangeItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExchangeItem.Size = New System.Drawing.Size(938, 333)
        Me.dgvExchangeItem.TabIndex = 357
        '
        'Coldhms
        '
        Me.Coldhms.HeaderText = "兑换描述"
        Me.Coldhms.Name = "Coldhms"
        Me.Coldhms.ReadOnly = True
        Me.Coldhms.Width = 600
        '
        'ColJfB
        '
        Me.ColJfB.HeaderText = "积分范围_开始"
        Me.ColJfB.Name = "ColJfB"
        Me.ColJfB.ReadOnly = True
        Me.ColJfB.Visible = False
        '
        'ColJfE
        '
        Me.ColJfE.HeaderText = "积分范围_截止"
        Me.ColJfE.Name = "ColJfE"
        Me.ColJfE.ReadOnly = True
        Me.ColJfE.Visible = False
        '
        'ColDhfs
        '
        Me.ColDhfs.HeaderText = "兑换方式"
        Me.ColDhfs.Name = "ColDhfs"
        Me.ColDhfs.ReadOnly = True
        Me.ColDhfs.Visible = False
        '
        'ColPrice
        '
        Me.ColPrice.HeaderText = "兑换单价"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        Me.ColPrice.Visible = False
        '
        'colday
        '
        Me.colday.HeaderText = "有效天数"
        Me.colday.Name = "colday"
        Me.colday.ReadOnly = True
        Me.colday.Visible = False
        Me.colday.Width = 150
        '
        'ColPerson
        '
        Me.ColPerson.HeaderText = "适用人员"
        Me.ColPerson.Name = "ColPerson"
        Me.ColPerson.ReadOnly = True
        Me.ColPerson.Width = 150
        '
        'ColClass
        '
        Me.ColClass.HeaderText = "适用会员级别"
        Me.ColClass.Name = "ColClass"
        Me.ColClass.ReadOnly = True
        Me.ColClass.Width = 150
        '
        'Colbzsm
        '
        Me.Colbzsm.HeaderText = "备注说明"
        Me.Colbzsm.Name = "Colbzsm"
        Me.Colbzsm.ReadOnly = True
        Me.Colbzsm.Width = 300
        '
        'colFid
        '
        Me.colFid.HeaderText = "fid"
        Me.colFid.Name = "colFid"
        Me.colFid.ReadOnly = True
        Me.colFid.Visible = False
        '
        'frmIcjfkfsz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(948, 496)
        Me.Controls.Add(Me.dgvExchangeItem)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmIcjfkfsz"
        Me.ShowInTaskbar = False
        Me.Text = "积分兑换定义"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvExchangeItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtjfE As System.Windows.Forms.TextBox
    Friend WithEvents txtjfB As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmbType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtUser As System.Windows.Forms.TextBox
    Friend WithEvents BtnUser As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtBzsm As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvExchangeItem As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSel As System.Windows.Forms.Button
    Friend WithEvents TxtClass As System.Windows.Forms.TextBox
    Friend WithEvents Coldhms As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJfB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJfE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDhfs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colday As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPerson As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColClass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFid As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
