<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcMemberYwjsFX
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
    '可以使用 Windows 窗体设计器修改它  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcMemberYwjsFX))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.dtprkrqE = New System.Windows.Forms.DateTimePicker
        Me.dptrkrqB = New System.Windows.Forms.DateTimePicker
        Me.label5 = New System.Windows.Forms.Label
        Me.CmbFxzq = New System.Windows.Forms.ComboBox
        Me.label3 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.dgvztc = New System.Windows.Forms.DataGridView
        Me.Colfxzq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Coltc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.label7 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.tabControl1 = New System.Windows.Forms.TabControl
        Me.tabPage1 = New System.Windows.Forms.TabPage
        Me.tabPageTrend = New System.Windows.Forms.TabPage
        Me.ZGCQST = New ZedGraph.ZedGraphControl
        Me.tabPageColumnar = New System.Windows.Forms.TabPage
        Me.ZGC_HyjbGCT = New ZedGraph.ZedGraphControl
        Me.dgvdj = New System.Windows.Forms.DataGridView
        Me.coloperationid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coloperationtype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colregister = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colregistedate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colrecmpzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colrecmperson = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colrecmcustomname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colsalesman = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colconcid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colconcdate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colconcperson = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colconcpzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colconcvin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colconccustomname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        CType(Me.dgvztc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl1.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        Me.tabPageTrend.SuspendLayout()
        Me.tabPageColumnar.SuspendLayout()
        CType(Me.dgvdj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCheck, Me.ToolStripSeparator1, Me.btnPrint, Me.ToolStripSeparator2, Me.btnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(935, 25)
        Me.ToolStrip1.TabIndex = 89
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnCheck
        '
        Me.btnCheck.Image = CType(resources.GetObject("btnCheck.Image"), System.Drawing.Image)
        Me.btnCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(49, 22)
        Me.btnCheck.Text = "查询"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(49, 22)
        Me.btnPrint.Text = "导出"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(49, 22)
        Me.btnExit.Text = "关闭"
        '
        'groupBox1
        '
        Me.groupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupBox1.Controls.Add(Me.dtprkrqE)
        Me.groupBox1.Controls.Add(Me.dptrkrqB)
        Me.groupBox1.Controls.Add(Me.label5)
        Me.groupBox1.Controls.Add(Me.CmbFxzq)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Location = New System.Drawing.Point(6, 27)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(925, 50)
        Me.groupBox1.TabIndex = 185
        Me.groupBox1.TabStop = False
        '
        'dtprkrqE
        '
        Me.dtprkrqE.CustomFormat = "yyyy-MM-dd"
        Me.dtprkrqE.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtprkrqE.Location = New System.Drawing.Point(319, 18)
        Me.dtprkrqE.Margin = New System.Windows.Forms.Padding(2)
        Me.dtprkrqE.Name = "dtprkrqE"
        Me.dtprkrqE.Size = New System.Drawing.Size(98, 21)
        Me.dtprkrqE.TabIndex = 229
        '
        'dptrkrqB
        '
        Me.dptrkrqB.CustomFormat = "yyyy-MM-dd"
        Me.dptrkrqB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dptrkrqB.Location = New System.Drawing.Point(195, 18)
        Me.dptrkrqB.Margin = New System.Windows.Forms.Padding(2)
        Me.dptrkrqB.Name = "dptrkrqB"
        Me.dptrkrqB.Size = New System.Drawing.Size(99, 21)
        Me.dptrkrqB.TabIndex = 228
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(2, 23)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(53, 12)
        Me.label5.TabIndex = 227
        Me.label5.Text = "分析周期"
        '
        'CmbFxzq
        '
        Me.CmbFxzq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFxzq.FormattingEnabled = True
        Me.CmbFxzq.Items.AddRange(New Object() {"日", "月"})
        Me.CmbFxzq.Location = New System.Drawing.Point(61, 17)
        Me.CmbFxzq.Name = "CmbFxzq"
        Me.CmbFxzq.Size = New System.Drawing.Size(66, 20)
        Me.CmbFxzq.TabIndex = 0
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("黑体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label3.Location = New System.Drawing.Point(297, 20)
        Me.label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(15, 15)
        Me.label3.TabIndex = 186
        Me.label3.Text = "-"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(136, 21)
        Me.label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(53, 12)
        Me.label1.TabIndex = 183
        Me.label1.Text = "登记日期"
        '
        'dgvztc
        '
        Me.dgvztc.AllowUserToAddRows = False
        Me.dgvztc.AllowUserToDeleteRows = False
        Me.dgvztc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvztc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvztc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Colfxzq, Me.Coltc})
        Me.dgvztc.Location = New System.Drawing.Point(0, 83)
        Me.dgvztc.Name = "dgvztc"
        Me.dgvztc.ReadOnly = True
        Me.dgvztc.RowHeadersWidth = 5
        Me.dgvztc.RowTemplate.Height = 23
        Me.dgvztc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvztc.Size = New System.Drawing.Size(217, 323)
        Me.dgvztc.TabIndex = 236
        '
        'Colfxzq
        '
        Me.Colfxzq.HeaderText = "分析周期"
        Me.Colfxzq.Name = "Colfxzq"
        Me.Colfxzq.ReadOnly = True
        '
        'Coltc
        '
        Me.Coltc.HeaderText = "数量"
        Me.Coltc.Name = "Coltc"
        Me.Coltc.ReadOnly = True
        '
        'label7
        '
        Me.label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label7.AutoSize = True
        Me.label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.label7.Location = New System.Drawing.Point(28, 432)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(137, 12)
        Me.label7.TabIndex = 240
        Me.label7.Text = "单击查看周期内登记明细"
        '
        'label8
        '
        Me.label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label8.AutoSize = True
        Me.label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.label8.Location = New System.Drawing.Point(12, 414)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(161, 12)
        Me.label8.TabIndex = 239
        Me.label8.Text = "注：分析周期以登记日期为准"
        '
        'tabControl1
        '
        Me.tabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabControl1.Controls.Add(Me.tabPage1)
        Me.tabControl1.Controls.Add(Me.tabPageTrend)
        Me.tabControl1.Controls.Add(Me.tabPageColumnar)
        Me.tabControl1.Location = New System.Drawing.Point(224, 84)
        Me.tabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(711, 364)
        Me.tabControl1.TabIndex = 241
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.dgvdj)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(703, 338)
        Me.tabPage1.TabIndex = 3
        Me.tabPage1.Text = "会员明细"
        Me.tabPage1.UseVisualStyleBackColor = True
        '
        'tabPageTrend
        '
        Me.tabPageTrend.Controls.Add(Me.ZGCQST)
        Me.tabPageTrend.Location = New System.Drawing.Point(4, 22)
        Me.tabPageTrend.Margin = New System.Windows.Forms.Padding(4)
        Me.tabPageTrend.Name = "tabPageTrend"
        Me.tabPageTrend.Padding = New System.Windows.Forms.Padding(4)
        Me.tabPageTrend.Size = New System.Drawing.Size(703, 338)
        Me.tabPageTrend.TabIndex = 0
        Me.tabPageTrend.Text = "总趋势图"
        Me.tabPageTrend.UseVisualStyleBackColor = True
        '
        'ZGCQST
        '
        Me.ZGCQST.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZGCQST.Location = New System.Drawing.Point(4, 4)
        Me.ZGCQST.Margin = New System.Windows.Forms.Padding(4)
        Me.ZGCQST.Name = "ZGCQST"
        Me.ZGCQST.ScrollGrace = 0
        Me.ZGCQST.ScrollMaxX = 0
        Me.ZGCQST.ScrollMaxY = 0
        Me.ZGCQST.ScrollMaxY2 = 0
        Me.ZGCQST.ScrollMinX = 0
        Me.ZGCQST.ScrollMinY = 0
        Me.ZGCQST.ScrollMinY2 = 0
        Me.ZGCQST.Size = New System.Drawing.Size(695, 331)
        Me.ZGCQST.TabIndex = 1
        '
        'tabPageColumnar
        '
        Me.tabPageColumnar.Controls.Add(Me.ZGC_HyjbGCT)
        Me.tabPageColumnar.Location = New System.Drawing.Point(4, 22)
        Me.tabPageColumnar.Margin = New System.Windows.Forms.Padding(4)
        Me.tabPageColumnar.Name = "tabPageColumnar"
        Me.tabPageColumnar.Padding = New System.Windows.Forms.Padding(4)
        Me.tabPageColumnar.Size = New System.Drawing.Size(703, 338)
        Me.tabPageColumnar.TabIndex = 1
        Me.tabPageColumnar.Text = "业务类型构成图"
        Me.tabPageColumnar.UseVisualStyleBackColor = True
        '
        'ZGC_HyjbGCT
        '
        Me.ZGC_HyjbGCT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZGC_HyjbGCT.Location = New System.Drawing.Point(4, 4)
        Me.ZGC_HyjbGCT.Margin = New System.Windows.Forms.Padding(4)
        Me.ZGC_HyjbGCT.Name = "ZGC_HyjbGCT"
        Me.ZGC_HyjbGCT.ScrollGrace = 0
        Me.ZGC_HyjbGCT.ScrollMaxX = 0
        Me.ZGC_HyjbGCT.ScrollMaxY = 0
        Me.ZGC_HyjbGCT.ScrollMaxY2 = 0
        Me.ZGC_HyjbGCT.ScrollMinX = 0
        Me.ZGC_HyjbGCT.ScrollMinY = 0
        Me.ZGC_HyjbGCT.ScrollMinY2 = 0
        Me.ZGC_HyjbGCT.Size = New System.Drawing.Size(695, 331)
        Me.ZGC_HyjbGCT.TabIndex = 2
        '
        'dgvdj
        '
        Me.dgvdj.AllowUserToAddRows = False
        Me.dgvdj.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvdj.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvdj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvdj.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.coloperationid, Me.coloperationtype, Me.colregister, Me.colregistedate, Me.colrecmpzh, Me.colrecmperson, Me.colrecmcustomname, Me.colsalesman, Me.colconcid, Me.colconcdate, Me.colconcperson, Me.colconcpzh, Me.colconcvin, Me.colconccustomname, Me.colbzsm})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvdj.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvdj.Location = New System.Drawing.Point(4, 2)
        Me.dgvdj.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvdj.MultiSelect = False
        Me.dgvdj.Name = "dgvdj"
        Me.dgvdj.ReadOnly = True
        Me.dgvdj.RowHeadersWidth = 10
        Me.dgvdj.RowTemplate.Height = 23
        Me.dgvdj.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvdj.Size = New System.Drawing.Size(697, 333)
        Me.dgvdj.TabIndex = 13
        '
        'coloperationid
        '
        Me.coloperationid.HeaderText = "业务编号"
        Me.coloperationid.Name = "coloperationid"
        Me.coloperationid.ReadOnly = True
        '
        'coloperationtype
        '
        Me.coloperationtype.HeaderText = "业务类型"
        Me.coloperationtype.Name = "coloperationtype"
        Me.coloperationtype.ReadOnly = True
        '
        'colregister
        '
        Me.colregister.HeaderText = "登记人"
        Me.colregister.Name = "colregister"
        Me.colregister.ReadOnly = True
        '
        'colregistedate
        '
        Me.colregistedate.HeaderText = "登记日期"
        Me.colregistedate.Name = "colregistedate"
        Me.colregistedate.ReadOnly = True
        '
        'colrecmpzh
        '
        Me.colrecmpzh.HeaderText = "介绍人牌照号"
        Me.colrecmpzh.Name = "colrecmpzh"
        Me.colrecmpzh.ReadOnly = True
        Me.colrecmpzh.Width = 150
        '
        'colrecmperson
        '
        Me.colrecmperson.HeaderText = "介绍人"
        Me.colrecmperson.Name = "colrecmperson"
        Me.colrecmperson.ReadOnly = True
        '
        'colrecmcustomname
        '
        Me.colrecmcustomname.HeaderText = "介绍人客户名称"
        Me.colrecmcustomname.Name = "colrecmcustomname"
        Me.colrecmcustomname.ReadOnly = True
        Me.colrecmcustomname.Width = 150
        '
        'colsalesman
        '
        Me.colsalesman.HeaderText = "经办业务员"
        Me.colsalesman.Name = "colsalesman"
        Me.colsalesman.ReadOnly = True
        Me.colsalesman.Width = 120
        '
        'colconcid
        '
        Me.colconcid.HeaderText = "成交业务编号"
        Me.colconcid.Name = "colconcid"
        Me.colconcid.ReadOnly = True
        Me.colconcid.Width = 150
        '
        'colconcdate
        '
        Me.colconcdate.HeaderText = "成交日期"
        Me.colconcdate.Name = "colconcdate"
        Me.colconcdate.ReadOnly = True
        '
        'colconcperson
        '
        Me.colconcperson.HeaderText = "成交人"
        Me.colconcperson.Name = "colconcperson"
        Me.colconcperson.ReadOnly = True
        '
        'colconcpzh
        '
        Me.colconcpzh.HeaderText = "成交业务牌照号"
        Me.colconcpzh.Name = "colconcpzh"
        Me.colconcpzh.ReadOnly = True
        Me.colconcpzh.Width = 150
        '
        'colconcvin
        '
        Me.colconcvin.HeaderText = "成交业务VIN码"
        Me.colconcvin.Name = "colconcvin"
        Me.colconcvin.ReadOnly = True
        Me.colconcvin.Width = 150
        '
        'colconccustomname
        '
        Me.colconccustomname.HeaderText = "成交客户名称"
        Me.colconccustomname.Name = "colconccustomname"
        Me.colconccustomname.ReadOnly = True
        Me.colconccustomname.Width = 150
        '
        'colbzsm
        '
        Me.colbzsm.HeaderText = "备注说明"
        Me.colbzsm.Name = "colbzsm"
        Me.colbzsm.ReadOnly = True
        Me.colbzsm.Width = 300
        '
        'frmIcMemberYwjsFX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(935, 452)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.dgvztc)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmIcMemberYwjsFX"
        Me.Text = "业务介绍分析"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        CType(Me.dgvztc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl1.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        Me.tabPageTrend.ResumeLayout(False)
        Me.tabPageColumnar.ResumeLayout(False)
        CType(Me.dgvdj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents CmbFxzq As System.Windows.Forms.ComboBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents dgvztc As System.Windows.Forms.DataGridView
    Private WithEvents Colfxzq As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Coltc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents tabControl1 As System.Windows.Forms.TabControl
    Private WithEvents tabPage1 As System.Windows.Forms.TabPage
    Private WithEvents tabPageTrend As System.Windows.Forms.TabPage
    Private WithEvents tabPageColumnar As System.Windows.Forms.TabPage
    Private WithEvents ZGCQST As ZedGraph.ZedGraphControl
    Private WithEvents ZGC_HyjbGCT As ZedGraph.ZedGraphControl
    Friend WithEvents dtprkrqE As System.Windows.Forms.DateTimePicker
    Friend WithEvents dptrkrqB As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgvdj As System.Windows.Forms.DataGridView
    Friend WithEvents coloperationid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coloperationtype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colregister As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colregistedate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colrecmpzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colrecmperson As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colrecmcustomname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colsalesman As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colconcid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colconcdate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colconcperson As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colconcpzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colconcvin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colconccustomname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
