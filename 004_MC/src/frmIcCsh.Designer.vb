<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcCsh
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
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcCsh))
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.rbtnJk = New System.Windows.Forms.RadioButton
        Me.rbtnXk = New System.Windows.Forms.RadioButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnCsh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.lblIckh = New System.Windows.Forms.Label
        Me.TxtIckh = New System.Windows.Forms.TextBox
        Me.BtnRead = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtKhmc = New System.Windows.Forms.TextBox
        Me.txtKyjf = New System.Windows.Forms.TextBox
        Me.txtZkrq = New System.Windows.Forms.TextBox
        Me.txtYxq = New System.Windows.Forms.TextBox
        Me.txtYsmm = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPzh = New System.Windows.Forms.TextBox
        Me.txtLjjf = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblysmm = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.DgvCardPack = New System.Windows.Forms.DataGridView
        Me.Colbcsysl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColTcmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmsl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colYxq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colxmdj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colpackno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colvalidlimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colvaliddays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.collimittype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LblFk = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DgvCardPack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbtnJk
        '
        Me.rbtnJk.AutoSize = True
        Me.rbtnJk.Checked = True
        Me.rbtnJk.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbtnJk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnJk.Location = New System.Drawing.Point(6, 14)
        Me.rbtnJk.Name = "rbtnJk"
        Me.rbtnJk.Size = New System.Drawing.Size(49, 16)
        Me.rbtnJk.TabIndex = 0
        Me.rbtnJk.TabStop = True
        Me.rbtnJk.Text = "旧卡"
        Me.rbtnJk.UseVisualStyleBackColor = True
        '
        'rbtnXk
        '
        Me.rbtnXk.AutoSize = True
        Me.rbtnXk.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbtnXk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnXk.Location = New System.Drawing.Point(78, 14)
        Me.rbtnXk.Name = "rbtnXk"
        Me.rbtnXk.Size = New System.Drawing.Size(49, 16)
        Me.rbtnXk.TabIndex = 1
        Me.rbtnXk.Text = "新卡"
        Me.rbtnXk.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnCsh, Me.ToolStripSeparator4, Me.BtnCancel, Me.ToolStripSeparator3, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(917, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnCsh
        '
        Me.BtnCsh.Enabled = False
        Me.BtnCsh.Image = CType(resources.GetObject("BtnCsh.Image"), System.Drawing.Image)
        Me.BtnCsh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCsh.Name = "BtnCsh"
        Me.BtnCsh.Size = New System.Drawing.Size(61, 22)
        Me.BtnCsh.Text = "初始化"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'lblIckh
        '
        Me.lblIckh.AutoSize = True
        Me.lblIckh.Location = New System.Drawing.Point(63, 26)
        Me.lblIckh.Name = "lblIckh"
        Me.lblIckh.Size = New System.Drawing.Size(53, 12)
        Me.lblIckh.TabIndex = 189
        Me.lblIckh.Text = "会员卡号"
        '
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(125, 22)
        Me.TxtIckh.MaxLength = 11
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.Size = New System.Drawing.Size(92, 21)
        Me.TxtIckh.TabIndex = 187
        '
        'BtnRead
        '
        Me.BtnRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.BtnRead.Location = New System.Drawing.Point(218, 22)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(53, 21)
        Me.BtnRead.TabIndex = 188
        Me.BtnRead.Text = "读卡"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(327, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 190
        Me.Label1.Text = "客户名称"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(327, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 191
        Me.Label2.Text = "可用积分"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(63, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 192
        Me.Label3.Text = "制卡日期"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(327, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 193
        Me.Label4.Text = "有 效 期"
        '
        'txtKhmc
        '
        Me.txtKhmc.Location = New System.Drawing.Point(389, 49)
        Me.txtKhmc.Name = "txtKhmc"
        Me.txtKhmc.ReadOnly = True
        Me.txtKhmc.Size = New System.Drawing.Size(389, 21)
        Me.txtKhmc.TabIndex = 194
        '
        'txtKyjf
        '
        Me.txtKyjf.Location = New System.Drawing.Point(389, 22)
        Me.txtKyjf.Name = "txtKyjf"
        Me.txtKyjf.ReadOnly = True
        Me.txtKyjf.Size = New System.Drawing.Size(146, 21)
        Me.txtKyjf.TabIndex = 195
        '
        'txtZkrq
        '
        Me.txtZkrq.Location = New System.Drawing.Point(125, 76)
        Me.txtZkrq.Name = "txtZkrq"
        Me.txtZkrq.ReadOnly = True
        Me.txtZkrq.Size = New System.Drawing.Size(146, 21)
        Me.txtZkrq.TabIndex = 196
        '
        'txtYxq
        '
        Me.txtYxq.Location = New System.Drawing.Point(389, 76)
        Me.txtYxq.Name = "txtYxq"
        Me.txtYxq.ReadOnly = True
        Me.txtYxq.Size = New System.Drawing.Size(146, 21)
        Me.txtYxq.TabIndex = 197
        '
        'txtYsmm
        '
        Me.txtYsmm.Location = New System.Drawing.Point(125, 22)
        Me.txtYsmm.MaxLength = 11
        Me.txtYsmm.Name = "txtYsmm"
        Me.txtYsmm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtYsmm.Size = New System.Drawing.Size(146, 21)
        Me.txtYsmm.TabIndex = 198
        Me.txtYsmm.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtPzh)
        Me.GroupBox1.Controls.Add(Me.txtLjjf)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.BtnRead)
        Me.GroupBox1.Controls.Add(Me.TxtIckh)
        Me.GroupBox1.Controls.Add(Me.lblIckh)
        Me.GroupBox1.Controls.Add(Me.txtYsmm)
        Me.GroupBox1.Controls.Add(Me.txtYxq)
        Me.GroupBox1.Controls.Add(Me.txtZkrq)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtKyjf)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtKhmc)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblysmm)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 65)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(888, 105)
        Me.GroupBox1.TabIndex = 200
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "IC卡信息"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(63, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 202
        Me.Label6.Text = "牌 照 号"
        '
        'txtPzh
        '
        Me.txtPzh.Location = New System.Drawing.Point(125, 49)
        Me.txtPzh.Name = "txtPzh"
        Me.txtPzh.ReadOnly = True
        Me.txtPzh.Size = New System.Drawing.Size(146, 21)
        Me.txtPzh.TabIndex = 203
        '
        'txtLjjf
        '
        Me.txtLjjf.Location = New System.Drawing.Point(632, 22)
        Me.txtLjjf.Name = "txtLjjf"
        Me.txtLjjf.ReadOnly = True
        Me.txtLjjf.Size = New System.Drawing.Size(146, 21)
        Me.txtLjjf.TabIndex = 201
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(570, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 200
        Me.Label5.Text = "累计积分"
        '
        'lblysmm
        '
        Me.lblysmm.AutoSize = True
        Me.lblysmm.Location = New System.Drawing.Point(27, 26)
        Me.lblysmm.Name = "lblysmm"
        Me.lblysmm.Size = New System.Drawing.Size(89, 12)
        Me.lblysmm.TabIndex = 199
        Me.lblysmm.Text = "请输入原始密码"
        Me.lblysmm.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnXk)
        Me.GroupBox2.Controls.Add(Me.rbtnJk)
        Me.GroupBox2.Location = New System.Drawing.Point(195, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(136, 36)
        Me.GroupBox2.TabIndex = 201
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.DgvCardPack)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 177)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(888, 312)
        Me.GroupBox3.TabIndex = 204
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "卡内信息"
        '
        'DgvCardPack
        '
        Me.DgvCardPack.AllowUserToAddRows = False
        Me.DgvCardPack.AllowUserToDeleteRows = False
        Me.DgvCardPack.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvCardPack.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DgvCardPack.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvCardPack.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Colbcsysl, Me.Colxmmc, Me.ColXmlb, Me.ColTcmc, Me.Colxmsl, Me.colYxq, Me.colBzsm, Me.Colxmdj, Me.ColNo, Me.colpackno, Me.colItemno, Me.Colvalidlimit, Me.colvaliddays, Me.collimittype})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvCardPack.DefaultCellStyle = DataGridViewCellStyle13
        Me.DgvCardPack.Location = New System.Drawing.Point(8, 20)
        Me.DgvCardPack.Name = "DgvCardPack"
        Me.DgvCardPack.RowHeadersWidth = 5
        Me.DgvCardPack.RowTemplate.Height = 23
        Me.DgvCardPack.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvCardPack.Size = New System.Drawing.Size(873, 285)
        Me.DgvCardPack.TabIndex = 9
        '
        'Colbcsysl
        '
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Colbcsysl.DefaultCellStyle = DataGridViewCellStyle14
        Me.Colbcsysl.HeaderText = "本次使用金额↓"
        Me.Colbcsysl.Name = "Colbcsysl"
        Me.Colbcsysl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Colbcsysl.Visible = False
        '
        'Colxmmc
        '
        Me.Colxmmc.HeaderText = "项目名称"
        Me.Colxmmc.Name = "Colxmmc"
        Me.Colxmmc.Width = 90
        '
        'ColXmlb
        '
        Me.ColXmlb.HeaderText = "项目类别"
        Me.ColXmlb.Name = "ColXmlb"
        Me.ColXmlb.Width = 90
        '
        'ColTcmc
        '
        Me.ColTcmc.HeaderText = "套餐名称"
        Me.ColTcmc.Name = "ColTcmc"
        Me.ColTcmc.Width = 200
        '
        'Colxmsl
        '
        Me.Colxmsl.HeaderText = "卡内可用项目数量(金额)"
        Me.Colxmsl.Name = "Colxmsl"
        Me.Colxmsl.Width = 160
        '
        'colYxq
        '
        Me.colYxq.HeaderText = "有效期"
        Me.colYxq.Name = "colYxq"
        Me.colYxq.Width = 90
        '
        'colBzsm
        '
        Me.colBzsm.HeaderText = "备注说明"
        Me.colBzsm.Name = "colBzsm"
        Me.colBzsm.Width = 300
        '
        'Colxmdj
        '
        Me.Colxmdj.HeaderText = "项目单价"
        Me.Colxmdj.Name = "Colxmdj"
        Me.Colxmdj.Visible = False
        '
        'ColNo
        '
        Me.ColNo.HeaderText = "单据"
        Me.ColNo.Name = "ColNo"
        Me.ColNo.Visible = False
        '
        'colpackno
        '
        Me.colpackno.HeaderText = "套餐编号"
        Me.colpackno.Name = "colpackno"
        Me.colpackno.Visible = False
        '
        'colItemno
        '
        Me.colItemno.HeaderText = "项目编号"
        Me.colItemno.Name = "colItemno"
        Me.colItemno.Visible = False
        '
        'Colvalidlimit
        '
        Me.Colvalidlimit.HeaderText = "有效期标识"
        Me.Colvalidlimit.Name = "Colvalidlimit"
        Me.Colvalidlimit.Visible = False
        '
        'colvaliddays
        '
        Me.colvaliddays.HeaderText = "有效天数"
        Me.colvaliddays.Name = "colvaliddays"
        Me.colvaliddays.Visible = False
        '
        'collimittype
        '
        Me.collimittype.HeaderText = "有效期类型"
        Me.collimittype.Name = "collimittype"
        Me.collimittype.Visible = False
        '
        'LblFk
        '
        Me.LblFk.AutoSize = True
        Me.LblFk.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LblFk.Location = New System.Drawing.Point(16, 39)
        Me.LblFk.Name = "LblFk"
        Me.LblFk.Size = New System.Drawing.Size(293, 12)
        Me.LblFk.TabIndex = 304
        Me.LblFk.Text = "说明:会员卡初始化后可以重新发卡,卡内信息将被清零"
        '
        'frmIcCsh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(917, 497)
        Me.Controls.Add(Me.LblFk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frmIcCsh"
        Me.Text = "IC卡初始化"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.DgvCardPack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbtnJk As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnXk As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnCsh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblIckh As System.Windows.Forms.Label
    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtKhmc As System.Windows.Forms.TextBox
    Friend WithEvents txtKyjf As System.Windows.Forms.TextBox
    Friend WithEvents txtZkrq As System.Windows.Forms.TextBox
    Friend WithEvents txtYxq As System.Windows.Forms.TextBox
    Friend WithEvents txtYsmm As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLjjf As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblysmm As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPzh As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DgvCardPack As System.Windows.Forms.DataGridView
    Friend WithEvents Colbcsysl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTcmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYxq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmdj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colpackno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colvalidlimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colvaliddays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collimittype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LblFk As System.Windows.Forms.Label
End Class
