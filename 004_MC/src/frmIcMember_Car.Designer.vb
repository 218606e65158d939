<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcMember_Car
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcMember_Car))
        Me.dgvCl = New System.Windows.Forms.DataGridView
        Me.colPzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFdjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLxr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMobile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLxrdh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colJlrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colJlr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtlxr = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtLxdh = New System.Windows.Forms.TextBox
        Me.lblDph = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtpzh = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtDph = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnOk = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFdjh = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbCllx = New System.Windows.Forms.ComboBox
        Me.dtplzrq = New System.Windows.Forms.DateTimePicker
        Me.Label43 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.dgvCl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvCl
        '
        Me.dgvCl.AllowUserToAddRows = False
        Me.dgvCl.AllowUserToDeleteRows = False
        Me.dgvCl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPzh, Me.colDph, Me.colFdjh, Me.colCllx, Me.colLxr, Me.colMobile, Me.colLxrdh, Me.colJlrq, Me.colJlr, Me.colBzsm})
        Me.dgvCl.Location = New System.Drawing.Point(3, 135)
        Me.dgvCl.Name = "dgvCl"
        Me.dgvCl.RowHeadersWidth = 50
        Me.dgvCl.RowTemplate.Height = 23
        Me.dgvCl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCl.Size = New System.Drawing.Size(844, 314)
        Me.dgvCl.TabIndex = 5
        '
        'colPzh
        '
        Me.colPzh.HeaderText = "牌照号"
        Me.colPzh.Name = "colPzh"
        '
        'colDph
        '
        Me.colDph.HeaderText = "底盘号"
        Me.colDph.Name = "colDph"
        Me.colDph.Width = 130
        '
        'colFdjh
        '
        Me.colFdjh.HeaderText = "发动机号"
        Me.colFdjh.Name = "colFdjh"
        '
        'colCllx
        '
        Me.colCllx.HeaderText = "车辆类型"
        Me.colCllx.Name = "colCllx"
        '
        'colLxr
        '
        Me.colLxr.HeaderText = "联系人"
        Me.colLxr.Name = "colLxr"
        '
        'colMobile
        '
        Me.colMobile.HeaderText = "手机号码"
        Me.colMobile.Name = "colMobile"
        '
        'colLxrdh
        '
        Me.colLxrdh.HeaderText = "联系人电话"
        Me.colLxrdh.Name = "colLxrdh"
        Me.colLxrdh.Width = 150
        '
        'colJlrq
        '
        Me.colJlrq.HeaderText = "建立日期"
        Me.colJlrq.Name = "colJlrq"
        Me.colJlrq.Width = 140
        '
        'colJlr
        '
        Me.colJlr.HeaderText = "建立人"
        Me.colJlr.Name = "colJlr"
        '
        'colBzsm
        '
        Me.colBzsm.HeaderText = "说明"
        Me.colBzsm.Name = "colBzsm"
        Me.colBzsm.Width = 500
        '
        'txtlxr
        '
        Me.txtlxr.Location = New System.Drawing.Point(237, 39)
        Me.txtlxr.MaxLength = 100
        Me.txtlxr.Name = "txtlxr"
        Me.txtlxr.Size = New System.Drawing.Size(167, 21)
        Me.txtlxr.TabIndex = 5
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(177, 43)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(59, 12)
        Me.Label48.TabIndex = 453
        Me.Label48.Text = "联系人(*)"
        '
        'txtLxdh
        '
        Me.txtLxdh.Location = New System.Drawing.Point(655, 39)
        Me.txtLxdh.MaxLength = 100
        Me.txtLxdh.Name = "txtLxdh"
        Me.txtLxdh.Size = New System.Drawing.Size(187, 21)
        Me.txtLxdh.TabIndex = 7
        '
        'lblDph
        '
        Me.lblDph.AutoSize = True
        Me.lblDph.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblDph.Location = New System.Drawing.Point(177, 18)
        Me.lblDph.Name = "lblDph"
        Me.lblDph.Size = New System.Drawing.Size(59, 12)
        Me.lblDph.TabIndex = 451
        Me.lblDph.Text = "底盘号(*)"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(580, 43)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(71, 12)
        Me.Label53.TabIndex = 454
        Me.Label53.Text = "联系电话(*)"
        '
        'txtpzh
        '
        Me.txtpzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtpzh.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtpzh.Location = New System.Drawing.Point(64, 14)
        Me.txtpzh.MaxLength = 14
        Me.txtpzh.Name = "txtpzh"
        Me.txtpzh.Size = New System.Drawing.Size(107, 21)
        Me.txtpzh.TabIndex = 0
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(3, 18)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(59, 12)
        Me.Label46.TabIndex = 452
        Me.Label46.Text = "牌照号(*)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 66)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 490
        Me.Label18.Text = "备注说明"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(64, 66)
        Me.txtRemark.MaxLength = 200
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(777, 37)
        Me.txtRemark.TabIndex = 8
        '
        'txtDph
        '
        Me.txtDph.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDph.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtDph.Location = New System.Drawing.Point(237, 14)
        Me.txtDph.MaxLength = 17
        Me.txtDph.Name = "txtDph"
        Me.txtDph.Size = New System.Drawing.Size(167, 21)
        Me.txtDph.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnOk, Me.ToolStripSeparator3, Me.btnCancel, Me.ToolStripSeparator1, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(852, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnOk
        '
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
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 22)
        Me.btnCancel.Text = "取消资格"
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
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(479, 39)
        Me.txtMobile.MaxLength = 30
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(95, 21)
        Me.txtMobile.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(407, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 492
        Me.Label1.Text = "手机号码(*)"
        '
        'txtFdjh
        '
        Me.txtFdjh.Location = New System.Drawing.Point(479, 14)
        Me.txtFdjh.MaxLength = 30
        Me.txtFdjh.Name = "txtFdjh"
        Me.txtFdjh.Size = New System.Drawing.Size(97, 21)
        Me.txtFdjh.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(407, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 494
        Me.Label2.Text = "发动机号"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(580, 18)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 12)
        Me.Label10.TabIndex = 496
        Me.Label10.Text = "车辆类型(*)"
        '
        'cmbCllx
        '
        Me.cmbCllx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCllx.FormattingEnabled = True
        Me.cmbCllx.Items.AddRange(New Object() {"", "储值", "兑换", "套餐项目领取"})
        Me.cmbCllx.Location = New System.Drawing.Point(655, 14)
        Me.cmbCllx.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbCllx.Name = "cmbCllx"
        Me.cmbCllx.Size = New System.Drawing.Size(187, 20)
        Me.cmbCllx.TabIndex = 3
        '
        'dtplzrq
        '
        Me.dtplzrq.CustomFormat = "yyyy-MM-dd"
        Me.dtplzrq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtplzrq.Location = New System.Drawing.Point(64, 39)
        Me.dtplzrq.Name = "dtplzrq"
        Me.dtplzrq.Size = New System.Drawing.Size(107, 21)
        Me.dtplzrq.TabIndex = 4
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(3, 43)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 12)
        Me.Label43.TabIndex = 498
        Me.Label43.Text = "购车日期"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbCllx)
        Me.GroupBox1.Controls.Add(Me.dtplzrq)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.txtRemark)
        Me.GroupBox1.Controls.Add(Me.txtpzh)
        Me.GroupBox1.Controls.Add(Me.txtMobile)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblDph)
        Me.GroupBox1.Controls.Add(Me.txtDph)
        Me.GroupBox1.Controls.Add(Me.txtlxr)
        Me.GroupBox1.Controls.Add(Me.txtFdjh)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtLxdh)
        Me.GroupBox1.Controls.Add(Me.Label53)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(846, 109)
        Me.GroupBox1.TabIndex = 499
        Me.GroupBox1.TabStop = False
        '
        'frmIcMember_Car
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(852, 453)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvCl)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIcMember_Car"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "会员对应车辆"
        CType(Me.dgvCl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvCl As System.Windows.Forms.DataGridView
    Friend WithEvents txtlxr As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtLxdh As System.Windows.Forms.TextBox
    Friend WithEvents lblDph As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtpzh As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtDph As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFdjh As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbCllx As System.Windows.Forms.ComboBox
    Friend WithEvents colPzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFdjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLxr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLxrdh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJlrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJlr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtplzrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
