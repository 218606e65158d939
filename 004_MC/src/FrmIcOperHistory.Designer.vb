<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcOperHistory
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
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcOperHistory))
        Me.dgv = New System.Windows.Forms.DataGridView
        Me.ColHykh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXbkh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColHyjb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColYwdjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColYwlx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFssj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCzy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colsxf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFsje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColKnje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColGsj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDjj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColYxq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFsyy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColBzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtYwlx = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtHykh = New System.Windows.Forms.TextBox
        Me.CbCzrq = New System.Windows.Forms.CheckBox
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpBeg = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnXz = New System.Windows.Forms.Button
        Me.BtnRead = New System.Windows.Forms.Button
        Me.Lblsl = New System.Windows.Forms.Label
        Me.CmbCzy = New System.Windows.Forms.ComboBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColHykh, Me.ColXbkh, Me.ColHyjb, Me.ColYwdjh, Me.ColYwlx, Me.ColFssj, Me.ColCzy, Me.Colsxf, Me.ColFsje, Me.ColJf, Me.ColKnje, Me.ColGsj, Me.ColDjj, Me.ColYxq, Me.ColFsyy, Me.ColBzsm})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgv.Location = New System.Drawing.Point(4, 66)
        Me.dgv.Margin = New System.Windows.Forms.Padding(2)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersWidth = 10
        Me.dgv.RowTemplate.Height = 23
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(921, 399)
        Me.dgv.TabIndex = 7
        '
        'ColHykh
        '
        Me.ColHykh.HeaderText = "会员卡号"
        Me.ColHykh.Name = "ColHykh"
        Me.ColHykh.ReadOnly = True
        '
        'ColXbkh
        '
        Me.ColXbkh.HeaderText = "新补卡号"
        Me.ColXbkh.Name = "ColXbkh"
        Me.ColXbkh.ReadOnly = True
        '
        'ColHyjb
        '
        Me.ColHyjb.HeaderText = "会员级别"
        Me.ColHyjb.Name = "ColHyjb"
        Me.ColHyjb.ReadOnly = True
        '
        'ColYwdjh
        '
        Me.ColYwdjh.HeaderText = "单据号"
        Me.ColYwdjh.Name = "ColYwdjh"
        Me.ColYwdjh.ReadOnly = True
        Me.ColYwdjh.Width = 120
        '
        'ColYwlx
        '
        Me.ColYwlx.HeaderText = "业务类型"
        Me.ColYwlx.Name = "ColYwlx"
        Me.ColYwlx.ReadOnly = True
        '
        'ColFssj
        '
        Me.ColFssj.HeaderText = "操作时间"
        Me.ColFssj.Name = "ColFssj"
        Me.ColFssj.ReadOnly = True
        Me.ColFssj.Width = 130
        '
        'ColCzy
        '
        Me.ColCzy.HeaderText = "操作员"
        Me.ColCzy.Name = "ColCzy"
        Me.ColCzy.ReadOnly = True
        '
        'Colsxf
        '
        Me.Colsxf.HeaderText = "手续费"
        Me.Colsxf.Name = "Colsxf"
        Me.Colsxf.ReadOnly = True
        Me.Colsxf.Visible = False
        '
        'ColFsje
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColFsje.DefaultCellStyle = DataGridViewCellStyle13
        Me.ColFsje.HeaderText = "发生金额"
        Me.ColFsje.Name = "ColFsje"
        Me.ColFsje.ReadOnly = True
        Me.ColFsje.Visible = False
        '
        'ColJf
        '
        Me.ColJf.HeaderText = "积分"
        Me.ColJf.Name = "ColJf"
        Me.ColJf.ReadOnly = True
        Me.ColJf.Visible = False
        '
        'ColKnje
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColKnje.DefaultCellStyle = DataGridViewCellStyle14
        Me.ColKnje.HeaderText = "卡内金额"
        Me.ColKnje.Name = "ColKnje"
        Me.ColKnje.ReadOnly = True
        Me.ColKnje.Visible = False
        '
        'ColGsj
        '
        Me.ColGsj.HeaderText = "工时卷"
        Me.ColGsj.Name = "ColGsj"
        Me.ColGsj.ReadOnly = True
        Me.ColGsj.Visible = False
        '
        'ColDjj
        '
        Me.ColDjj.HeaderText = "代金卷"
        Me.ColDjj.Name = "ColDjj"
        Me.ColDjj.ReadOnly = True
        Me.ColDjj.Visible = False
        '
        'ColYxq
        '
        Me.ColYxq.HeaderText = "有效期"
        Me.ColYxq.Name = "ColYxq"
        Me.ColYxq.ReadOnly = True
        Me.ColYxq.Visible = False
        '
        'ColFsyy
        '
        Me.ColFsyy.HeaderText = "发生原因"
        Me.ColFsyy.Name = "ColFsyy"
        Me.ColFsyy.ReadOnly = True
        Me.ColFsyy.Visible = False
        Me.ColFsyy.Width = 200
        '
        'ColBzsm
        '
        Me.ColBzsm.HeaderText = "备注说明"
        Me.ColBzsm.Name = "ColBzsm"
        Me.ColBzsm.ReadOnly = True
        Me.ColBzsm.Width = 400
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 19)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "会员卡号"
        '
        'TxtYwlx
        '
        Me.TxtYwlx.Location = New System.Drawing.Point(268, 15)
        Me.TxtYwlx.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtYwlx.MaxLength = 11
        Me.TxtYwlx.Name = "TxtYwlx"
        Me.TxtYwlx.ReadOnly = True
        Me.TxtYwlx.Size = New System.Drawing.Size(133, 21)
        Me.TxtYwlx.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(212, 19)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "业务类型"
        '
        'TxtHykh
        '
        Me.TxtHykh.Location = New System.Drawing.Point(62, 15)
        Me.TxtHykh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtHykh.MaxLength = 11
        Me.TxtHykh.Name = "TxtHykh"
        Me.TxtHykh.Size = New System.Drawing.Size(97, 21)
        Me.TxtHykh.TabIndex = 0
        '
        'CbCzrq
        '
        Me.CbCzrq.AutoSize = True
        Me.CbCzrq.Location = New System.Drawing.Point(468, 17)
        Me.CbCzrq.Margin = New System.Windows.Forms.Padding(2)
        Me.CbCzrq.Name = "CbCzrq"
        Me.CbCzrq.Size = New System.Drawing.Size(72, 16)
        Me.CbCzrq.TabIndex = 3
        Me.CbCzrq.Text = "操作日期"
        Me.CbCzrq.UseVisualStyleBackColor = True
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpEnd.Enabled = False
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(663, 15)
        Me.dtpEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(97, 21)
        Me.dtpEnd.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(642, 19)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "到"
        '
        'dtpBeg
        '
        Me.dtpBeg.CustomFormat = "yyyy-MM-dd"
        Me.dtpBeg.Enabled = False
        Me.dtpBeg.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBeg.Location = New System.Drawing.Point(541, 15)
        Me.dtpBeg.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpBeg.Name = "dtpBeg"
        Me.dtpBeg.Size = New System.Drawing.Size(97, 21)
        Me.dtpBeg.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(771, 19)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "操作员"
        '
        'BtnXz
        '
        Me.BtnXz.Location = New System.Drawing.Point(405, 15)
        Me.BtnXz.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnXz.Name = "BtnXz"
        Me.BtnXz.Size = New System.Drawing.Size(38, 21)
        Me.BtnXz.TabIndex = 2
        Me.BtnXz.Text = "选择"
        Me.BtnXz.UseVisualStyleBackColor = True
        '
        'BtnRead
        '
        Me.BtnRead.ForeColor = System.Drawing.Color.Blue
        Me.BtnRead.Location = New System.Drawing.Point(160, 15)
        Me.BtnRead.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(39, 21)
        Me.BtnRead.TabIndex = 1
        Me.BtnRead.Text = "读卡"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'Lblsl
        '
        Me.Lblsl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lblsl.AutoSize = True
        Me.Lblsl.ForeColor = System.Drawing.Color.Red
        Me.Lblsl.Location = New System.Drawing.Point(9, 475)
        Me.Lblsl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lblsl.Name = "Lblsl"
        Me.Lblsl.Size = New System.Drawing.Size(0, 12)
        Me.Lblsl.TabIndex = 18
        '
        'CmbCzy
        '
        Me.CmbCzy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCzy.FormattingEnabled = True
        Me.CmbCzy.Location = New System.Drawing.Point(817, 15)
        Me.CmbCzy.Name = "CmbCzy"
        Me.CmbCzy.Size = New System.Drawing.Size(103, 20)
        Me.CmbCzy.TabIndex = 6
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCheck, Me.ToolStripSeparator2, Me.btnPrint, Me.ToolStripSeparator3, Me.btnCancel, Me.ToolStripSeparator4, Me.btnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(932, 25)
        Me.ToolStrip1.TabIndex = 19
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
        Me.GroupBox1.Controls.Add(Me.TxtHykh)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.CmbCzy)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtYwlx)
        Me.GroupBox1.Controls.Add(Me.BtnRead)
        Me.GroupBox1.Controls.Add(Me.dtpBeg)
        Me.GroupBox1.Controls.Add(Me.BtnXz)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Controls.Add(Me.CbCzrq)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(922, 42)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        '
        'FrmIcOperHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 496)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Lblsl)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "FrmIcOperHistory"
        Me.Text = "会员业务操作日志"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtYwlx As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtHykh As System.Windows.Forms.TextBox
    Friend WithEvents CbCzrq As System.Windows.Forms.CheckBox
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpBeg As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnXz As System.Windows.Forms.Button
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents Lblsl As System.Windows.Forms.Label
    Friend WithEvents CmbCzy As System.Windows.Forms.ComboBox
    Friend WithEvents ColHykh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXbkh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColHyjb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColYwdjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColYwlx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFssj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCzy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colsxf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFsje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColKnje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGsj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDjj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColYxq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFsyy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
