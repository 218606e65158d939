<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcItemValidateMX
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcItemValidateMX))
        Me.tbtc = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSbzt = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvGsq = New System.Windows.Forms.DataGridView
        Me.colTxzt1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmcardno1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colclsno1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColHyxm1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPzh1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSjhm1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmlb1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmsl1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDqrq1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dgvDjq = New System.Windows.Forms.DataGridView
        Me.colTxzt2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmcardno2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colclsno2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColHyxm2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPzh2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSjhm2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmlb2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmsl2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDqrq2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.dgvJf = New System.Windows.Forms.DataGridView
        Me.colTxzt3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmcardno3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colclsno3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColHyxm3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPzh3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSjhm3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmlb3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmsl3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDqrq3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXmbh3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnDxfs = New System.Windows.Forms.ToolStripButton
        Me.tbtc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvGsq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvDjq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgvJf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbtc
        '
        Me.tbtc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbtc.Controls.Add(Me.TabPage1)
        Me.tbtc.Controls.Add(Me.TabPage2)
        Me.tbtc.Controls.Add(Me.TabPage3)
        Me.tbtc.Location = New System.Drawing.Point(5, 69)
        Me.tbtc.Name = "tbtc"
        Me.tbtc.SelectedIndex = 0
        Me.tbtc.Size = New System.Drawing.Size(886, 469)
        Me.tbtc.TabIndex = 315
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgvGsq)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(878, 443)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "1"
        Me.TabPage1.Text = "工时券到期提醒"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbSbzt)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(197, 39)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'cmbSbzt
        '
        Me.cmbSbzt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSbzt.FormattingEnabled = True
        Me.cmbSbzt.Items.AddRange(New Object() {"", "未提醒", "已提醒"})
        Me.cmbSbzt.Location = New System.Drawing.Point(66, 12)
        Me.cmbSbzt.Name = "cmbSbzt"
        Me.cmbSbzt.Size = New System.Drawing.Size(121, 20)
        Me.cmbSbzt.TabIndex = 311
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 312
        Me.Label1.Text = "提醒状态"
        '
        'dgvGsq
        '
        Me.dgvGsq.AllowUserToAddRows = False
        Me.dgvGsq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGsq.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGsq.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGsq.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTxzt1, Me.colmcardno1, Me.colclsno1, Me.ColHyxm1, Me.ColPzh1, Me.ColSjhm1, Me.ColXmlb1, Me.ColXmsl1, Me.ColDqrq1})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGsq.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvGsq.Location = New System.Drawing.Point(4, 4)
        Me.dgvGsq.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvGsq.MultiSelect = False
        Me.dgvGsq.Name = "dgvGsq"
        Me.dgvGsq.ReadOnly = True
        Me.dgvGsq.RowHeadersWidth = 50
        Me.dgvGsq.RowTemplate.Height = 23
        Me.dgvGsq.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGsq.Size = New System.Drawing.Size(868, 435)
        Me.dgvGsq.TabIndex = 15
        Me.dgvGsq.Tag = "1"
        '
        'colTxzt1
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colTxzt1.DefaultCellStyle = DataGridViewCellStyle2
        Me.colTxzt1.HeaderText = "状态"
        Me.colTxzt1.Name = "colTxzt1"
        Me.colTxzt1.ReadOnly = True
        '
        'colmcardno1
        '
        Me.colmcardno1.HeaderText = "会员卡号"
        Me.colmcardno1.Name = "colmcardno1"
        Me.colmcardno1.ReadOnly = True
        '
        'colclsno1
        '
        Me.colclsno1.HeaderText = "会员级别"
        Me.colclsno1.Name = "colclsno1"
        Me.colclsno1.ReadOnly = True
        '
        'ColHyxm1
        '
        Me.ColHyxm1.HeaderText = "客户名称"
        Me.ColHyxm1.Name = "ColHyxm1"
        Me.ColHyxm1.ReadOnly = True
        '
        'ColPzh1
        '
        Me.ColPzh1.HeaderText = "牌照号"
        Me.ColPzh1.Name = "ColPzh1"
        Me.ColPzh1.ReadOnly = True
        '
        'ColSjhm1
        '
        Me.ColSjhm1.HeaderText = "手机号码"
        Me.ColSjhm1.Name = "ColSjhm1"
        Me.ColSjhm1.ReadOnly = True
        '
        'ColXmlb1
        '
        Me.ColXmlb1.HeaderText = "项目类别"
        Me.ColXmlb1.Name = "ColXmlb1"
        Me.ColXmlb1.ReadOnly = True
        '
        'ColXmsl1
        '
        Me.ColXmsl1.HeaderText = "项目数量"
        Me.ColXmsl1.Name = "ColXmsl1"
        Me.ColXmsl1.ReadOnly = True
        '
        'ColDqrq1
        '
        Me.ColDqrq1.HeaderText = "到期日期"
        Me.ColDqrq1.Name = "ColDqrq1"
        Me.ColDqrq1.ReadOnly = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dgvDjq)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(878, 461)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "2"
        Me.TabPage2.Text = "代金券到期提醒"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgvDjq
        '
        Me.dgvDjq.AllowUserToAddRows = False
        Me.dgvDjq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDjq.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvDjq.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDjq.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTxzt2, Me.colmcardno2, Me.colclsno2, Me.ColHyxm2, Me.ColPzh2, Me.ColSjhm2, Me.ColXmlb2, Me.ColXmsl2, Me.ColDqrq2})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDjq.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvDjq.Location = New System.Drawing.Point(3, 4)
        Me.dgvDjq.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvDjq.MultiSelect = False
        Me.dgvDjq.Name = "dgvDjq"
        Me.dgvDjq.ReadOnly = True
        Me.dgvDjq.RowHeadersWidth = 50
        Me.dgvDjq.RowTemplate.Height = 23
        Me.dgvDjq.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDjq.Size = New System.Drawing.Size(871, 453)
        Me.dgvDjq.TabIndex = 307
        Me.dgvDjq.Tag = "2"
        '
        'colTxzt2
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colTxzt2.DefaultCellStyle = DataGridViewCellStyle4
        Me.colTxzt2.HeaderText = "状态"
        Me.colTxzt2.Name = "colTxzt2"
        Me.colTxzt2.ReadOnly = True
        '
        'colmcardno2
        '
        Me.colmcardno2.HeaderText = "会员卡号"
        Me.colmcardno2.Name = "colmcardno2"
        Me.colmcardno2.ReadOnly = True
        '
        'colclsno2
        '
        Me.colclsno2.HeaderText = "会员级别"
        Me.colclsno2.Name = "colclsno2"
        Me.colclsno2.ReadOnly = True
        '
        'ColHyxm2
        '
        Me.ColHyxm2.HeaderText = "客户名称"
        Me.ColHyxm2.Name = "ColHyxm2"
        Me.ColHyxm2.ReadOnly = True
        '
        'ColPzh2
        '
        Me.ColPzh2.HeaderText = "牌照号"
        Me.ColPzh2.Name = "ColPzh2"
        Me.ColPzh2.ReadOnly = True
        '
        'ColSjhm2
        '
        Me.ColSjhm2.HeaderText = "手机号码"
        Me.ColSjhm2.Name = "ColSjhm2"
        Me.ColSjhm2.ReadOnly = True
        '
        'ColXmlb2
        '
        Me.ColXmlb2.HeaderText = "项目类别"
        Me.ColXmlb2.Name = "ColXmlb2"
        Me.ColXmlb2.ReadOnly = True
        '
        'ColXmsl2
        '
        Me.ColXmsl2.HeaderText = "项目数量"
        Me.ColXmsl2.Name = "ColXmsl2"
        Me.ColXmsl2.ReadOnly = True
        '
        'ColDqrq2
        '
        Me.ColDqrq2.HeaderText = "到期日期"
        Me.ColDqrq2.Name = "ColDqrq2"
        Me.ColDqrq2.ReadOnly = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dgvJf)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(878, 461)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "3"
        Me.TabPage3.Text = "积分到期提醒"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dgvJf
        '
        Me.dgvJf.AllowUserToAddRows = False
        Me.dgvJf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJf.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvJf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvJf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTxzt3, Me.colmcardno3, Me.colclsno3, Me.ColHyxm3, Me.ColPzh3, Me.ColSjhm3, Me.ColXmlb3, Me.ColXmsl3, Me.ColDqrq3, Me.ColXmbh3})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvJf.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvJf.Location = New System.Drawing.Point(2, 4)
        Me.dgvJf.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvJf.MultiSelect = False
        Me.dgvJf.Name = "dgvJf"
        Me.dgvJf.ReadOnly = True
        Me.dgvJf.RowHeadersWidth = 50
        Me.dgvJf.RowTemplate.Height = 23
        Me.dgvJf.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvJf.Size = New System.Drawing.Size(871, 453)
        Me.dgvJf.TabIndex = 308
        Me.dgvJf.Tag = "3"
        '
        'colTxzt3
        '
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colTxzt3.DefaultCellStyle = DataGridViewCellStyle10
        Me.colTxzt3.HeaderText = "状态"
        Me.colTxzt3.Name = "colTxzt3"
        Me.colTxzt3.ReadOnly = True
        '
        'colmcardno3
        '
        Me.colmcardno3.HeaderText = "会员卡号"
        Me.colmcardno3.Name = "colmcardno3"
        Me.colmcardno3.ReadOnly = True
        '
        'colclsno3
        '
        Me.colclsno3.HeaderText = "会员级别"
        Me.colclsno3.Name = "colclsno3"
        Me.colclsno3.ReadOnly = True
        '
        'ColHyxm3
        '
        Me.ColHyxm3.HeaderText = "客户名称"
        Me.ColHyxm3.Name = "ColHyxm3"
        Me.ColHyxm3.ReadOnly = True
        '
        'ColPzh3
        '
        Me.ColPzh3.HeaderText = "牌照号"
        Me.ColPzh3.Name = "ColPzh3"
        Me.ColPzh3.ReadOnly = True
        '
        'ColSjhm3
        '
        Me.ColSjhm3.HeaderText = "手机号码"
        Me.ColSjhm3.Name = "ColSjhm3"
        Me.ColSjhm3.ReadOnly = True
        '
        'ColXmlb3
        '
        Me.ColXmlb3.HeaderText = "项目类别"
        Me.ColXmlb3.Name = "ColXmlb3"
        Me.ColXmlb3.ReadOnly = True
        '
        'ColXmsl3
        '
        Me.ColXmsl3.HeaderText = "项目数量"
        Me.ColXmsl3.Name = "ColXmsl3"
        Me.ColXmsl3.ReadOnly = True
        '
        'ColDqrq3
        '
        Me.ColDqrq3.HeaderText = "到期日期"
        Me.ColDqrq3.Name = "ColDqrq3"
        Me.ColDqrq3.ReadOnly = True
        '
        'ColXmbh3
        '
        Me.ColXmbh3.HeaderText = "项目编号"
        Me.ColXmbh3.Name = "ColXmbh3"
        Me.ColXmbh3.ReadOnly = True
        Me.ColXmbh3.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(49, 22)
        Me.btnExit.Text = "关闭"
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(49, 22)
        Me.btnPrint.Text = "导出"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'toolStrip1
        '
        Me.toolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDxfs, Me.ToolStripSeparator3, Me.btnPrint, Me.ToolStripSeparator4, Me.btnExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(896, 25)
        Me.toolStrip1.TabIndex = 310
        Me.toolStrip1.Text = "ToolStrip1"
        '
        'btnDxfs
        '
        Me.btnDxfs.Image = CType(resources.GetObject("btnDxfs.Image"), System.Drawing.Image)
        Me.btnDxfs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDxfs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDxfs.Name = "btnDxfs"
        Me.btnDxfs.Size = New System.Drawing.Size(79, 22)
        Me.btnDxfs.Text = "发送短信"
        '
        'frmIcItemValidateMX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(896, 543)
        Me.Controls.Add(Me.tbtc)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIcItemValidateMX"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "套餐到期提醒明细"
        Me.tbtc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvGsq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvDjq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.dgvJf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbtc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents dgvGsq As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dgvDjq As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents dgvJf As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSbzt As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDxfs As System.Windows.Forms.ToolStripButton
    Friend WithEvents colTxzt1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmcardno1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colclsno1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColHyxm1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPzh1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSjhm1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmlb1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmsl1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDqrq1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTxzt2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmcardno2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colclsno2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColHyxm2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPzh2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSjhm2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmlb2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmsl2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDqrq2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTxzt3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmcardno3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colclsno3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColHyxm3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPzh3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSjhm3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmlb3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmsl3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDqrq3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmbh3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
