<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcRecm_OperationCheck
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcRecm_OperationCheck))
        Me.CbXsrq = New System.Windows.Forms.CheckBox
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpBeg = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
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
        Me.Lblsl = New System.Windows.Forms.Label
        Me.txtpzh = New System.Windows.Forms.TextBox
        Me.txtJsr = New System.Windows.Forms.TextBox
        Me.txtJsyw = New System.Windows.Forms.TextBox
        Me.btnJsyw = New System.Windows.Forms.Button
        Me.dgvhz = New System.Windows.Forms.DataGridView
        Me.colrecmpersonhj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coloperationtypehj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colcount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnHz = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.dgvdj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvhz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CbXsrq
        '
        Me.CbXsrq.AutoSize = True
        Me.CbXsrq.Location = New System.Drawing.Point(7, 14)
        Me.CbXsrq.Margin = New System.Windows.Forms.Padding(2)
        Me.CbXsrq.Name = "CbXsrq"
        Me.CbXsrq.Size = New System.Drawing.Size(72, 16)
        Me.CbXsrq.TabIndex = 0
        Me.CbXsrq.Text = "登记日期"
        Me.CbXsrq.UseVisualStyleBackColor = True
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpEnd.Enabled = False
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(201, 12)
        Me.dtpEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(97, 21)
        Me.dtpEnd.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(182, 16)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "到"
        '
        'dtpBeg
        '
        Me.dtpBeg.CustomFormat = "yyyy-MM-dd"
        Me.dtpBeg.Enabled = False
        Me.dtpBeg.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBeg.Location = New System.Drawing.Point(83, 12)
        Me.dtpBeg.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpBeg.Name = "dtpBeg"
        Me.dtpBeg.Size = New System.Drawing.Size(97, 21)
        Me.dtpBeg.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(302, 16)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "介绍人牌照号"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(468, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "介绍人"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(608, 16)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "介绍业务"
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
        Me.dgvdj.Location = New System.Drawing.Point(2, 68)
        Me.dgvdj.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvdj.MultiSelect = False
        Me.dgvdj.Name = "dgvdj"
        Me.dgvdj.ReadOnly = True
        Me.dgvdj.RowHeadersWidth = 10
        Me.dgvdj.RowTemplate.Height = 23
        Me.dgvdj.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvdj.Size = New System.Drawing.Size(931, 439)
        Me.dgvdj.TabIndex = 12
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
        'Lblsl
        '
        Me.Lblsl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lblsl.AutoSize = True
        Me.Lblsl.ForeColor = System.Drawing.Color.Red
        Me.Lblsl.Location = New System.Drawing.Point(7, 514)
        Me.Lblsl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lblsl.Name = "Lblsl"
        Me.Lblsl.Size = New System.Drawing.Size(0, 12)
        Me.Lblsl.TabIndex = 17
        '
        'txtpzh
        '
        Me.txtpzh.Location = New System.Drawing.Point(381, 12)
        Me.txtpzh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtpzh.Name = "txtpzh"
        Me.txtpzh.Size = New System.Drawing.Size(78, 21)
        Me.txtpzh.TabIndex = 3
        '
        'txtJsr
        '
        Me.txtJsr.Location = New System.Drawing.Point(511, 12)
        Me.txtJsr.Margin = New System.Windows.Forms.Padding(2)
        Me.txtJsr.Name = "txtJsr"
        Me.txtJsr.Size = New System.Drawing.Size(91, 21)
        Me.txtJsr.TabIndex = 4
        '
        'txtJsyw
        '
        Me.txtJsyw.Location = New System.Drawing.Point(662, 12)
        Me.txtJsyw.Margin = New System.Windows.Forms.Padding(2)
        Me.txtJsyw.Name = "txtJsyw"
        Me.txtJsyw.ReadOnly = True
        Me.txtJsyw.Size = New System.Drawing.Size(215, 21)
        Me.txtJsyw.TabIndex = 20
        '
        'btnJsyw
        '
        Me.btnJsyw.Location = New System.Drawing.Point(880, 12)
        Me.btnJsyw.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJsyw.Name = "btnJsyw"
        Me.btnJsyw.Size = New System.Drawing.Size(41, 20)
        Me.btnJsyw.TabIndex = 5
        Me.btnJsyw.Text = "选择"
        Me.btnJsyw.UseVisualStyleBackColor = True
        '
        'dgvhz
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvhz.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvhz.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvhz.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colrecmpersonhj, Me.coloperationtypehj, Me.colcount})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvhz.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvhz.Location = New System.Drawing.Point(248, 391)
        Me.dgvhz.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvhz.Name = "dgvhz"
        Me.dgvhz.RowTemplate.Height = 23
        Me.dgvhz.Size = New System.Drawing.Size(156, 28)
        Me.dgvhz.TabIndex = 23
        Me.dgvhz.Visible = False
        '
        'colrecmpersonhj
        '
        Me.colrecmpersonhj.HeaderText = "介绍人"
        Me.colrecmpersonhj.Name = "colrecmpersonhj"
        '
        'coloperationtypehj
        '
        Me.coloperationtypehj.HeaderText = "业务类别"
        Me.coloperationtypehj.Name = "coloperationtypehj"
        '
        'colcount
        '
        Me.colcount.HeaderText = "次数"
        Me.colcount.Name = "colcount"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCheck, Me.ToolStripSeparator2, Me.btnPrint, Me.ToolStripSeparator3, Me.btnCancel, Me.ToolStripSeparator1, Me.btnHz, Me.ToolStripSeparator4, Me.btnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(937, 25)
        Me.ToolStrip1.TabIndex = 24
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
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
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(49, 22)
        Me.btnCancel.Text = "取消"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnHz
        '
        Me.btnHz.Image = CType(resources.GetObject("btnHz.Image"), System.Drawing.Image)
        Me.btnHz.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHz.Name = "btnHz"
        Me.btnHz.Size = New System.Drawing.Size(121, 22)
        Me.btnHz.Text = "按介绍人汇总导出"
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtJsyw)
        Me.GroupBox1.Controls.Add(Me.dtpBeg)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.btnJsyw)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Controls.Add(Me.CbXsrq)
        Me.GroupBox1.Controls.Add(Me.txtJsr)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtpzh)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(930, 37)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        '
        'FrmIcRecm_OperationCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(937, 538)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvhz)
        Me.Controls.Add(Me.Lblsl)
        Me.Controls.Add(Me.dgvdj)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcRecm_OperationCheck"
        Me.Text = "业务介绍查询"
        CType(Me.dgvdj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvhz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CbXsrq As System.Windows.Forms.CheckBox
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpBeg As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvdj As System.Windows.Forms.DataGridView
    Friend WithEvents Lblsl As System.Windows.Forms.Label
    Friend WithEvents txtpzh As System.Windows.Forms.TextBox
    Friend WithEvents txtJsr As System.Windows.Forms.TextBox
    Friend WithEvents txtJsyw As System.Windows.Forms.TextBox
    Friend WithEvents btnJsyw As System.Windows.Forms.Button
    Friend WithEvents dgvhz As System.Windows.Forms.DataGridView
    Friend WithEvents colrecmpersonhj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coloperationtypehj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHz As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
