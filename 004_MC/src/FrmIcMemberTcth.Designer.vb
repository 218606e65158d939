<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcMemberTcth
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcMemberTcth))
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.DgvCardPack = New System.Windows.Forms.DataGridView
        Me.colDjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_sel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHykh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFkhj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFfgsq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFfdjq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFfjf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colJe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFfsj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFfr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkFfrq = New System.Windows.Forms.CheckBox
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.btnTh = New System.Windows.Forms.ToolStripButton
        Me.txtDph = New System.Windows.Forms.TextBox
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnSelect = New System.Windows.Forms.ToolStripButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpBeg = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnXz = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnRead = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.TxtHykh = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Label2 = New System.Windows.Forms.Label
        Me.DgvTcmx = New System.Windows.Forms.DataGridView
        Me.colDjhMx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTcmx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXmlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colYxq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBz1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.DgvCardPack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DgvTcmx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAll
        '
        Me.chkAll.Location = New System.Drawing.Point(18, 330)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(48, 16)
        Me.chkAll.TabIndex = 450
        Me.chkAll.Text = "全选"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'DgvCardPack
        '
        Me.DgvCardPack.AllowUserToAddRows = False
        Me.DgvCardPack.AllowUserToDeleteRows = False
        Me.DgvCardPack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvCardPack.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvCardPack.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDjh, Me.col_sel, Me.colHykh, Me.colFkhj, Me.colFfgsq, Me.colFfdjq, Me.colFfjf, Me.colJe, Me.colLp, Me.colFfsj, Me.colFfr, Me.colBz})
        Me.DgvCardPack.Location = New System.Drawing.Point(6, 71)
        Me.DgvCardPack.Name = "DgvCardPack"
        Me.DgvCardPack.RowHeadersWidth = 40
        Me.DgvCardPack.RowTemplate.Height = 23
        Me.DgvCardPack.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvCardPack.Size = New System.Drawing.Size(1009, 253)
        Me.DgvCardPack.TabIndex = 448
        '
        'colDjh
        '
        Me.colDjh.HeaderText = "单据号"
        Me.colDjh.Name = "colDjh"
        Me.colDjh.Visible = False
        '
        'col_sel
        '
        Me.col_sel.HeaderText = "选择"
        Me.col_sel.Name = "col_sel"
        Me.col_sel.Width = 60
        '
        'colHykh
        '
        Me.colHykh.HeaderText = "会员卡号"
        Me.colHykh.Name = "colHykh"
        Me.colHykh.ReadOnly = True
        '
        'colFkhj
        '
        Me.colFkhj.HeaderText = "发卡环节"
        Me.colFkhj.Name = "colFkhj"
        Me.colFkhj.ReadOnly = True
        '
        'colFfgsq
        '
        Me.colFfgsq.HeaderText = "发放工时券"
        Me.colFfgsq.Name = "colFfgsq"
        Me.colFfgsq.ReadOnly = True
        '
        'colFfdjq
        '
        Me.colFfdjq.HeaderText = "发放代金券"
        Me.colFfdjq.Name = "colFfdjq"
        Me.colFfdjq.ReadOnly = True
        '
        'colFfjf
        '
        Me.colFfjf.HeaderText = "发放积分"
        Me.colFfjf.Name = "colFfjf"
        Me.colFfjf.ReadOnly = True
        '
        'colJe
        '
        Me.colJe.HeaderText = "储值金额"
        Me.colJe.Name = "colJe"
        '
        'colLp
        '
        Me.colLp.HeaderText = "发放礼品数"
        Me.colLp.Name = "colLp"
        Me.colLp.Width = 110
        '
        'colFfsj
        '
        Me.colFfsj.HeaderText = "发放时间"
        Me.colFfsj.Name = "colFfsj"
        Me.colFfsj.ReadOnly = True
        Me.colFfsj.Width = 150
        '
        'colFfr
        '
        Me.colFfr.HeaderText = "发放人"
        Me.colFfr.Name = "colFfr"
        Me.colFfr.ReadOnly = True
        '
        'colBz
        '
        Me.colBz.HeaderText = "备注"
        Me.colBz.Name = "colBz"
        Me.colBz.ReadOnly = True
        Me.colBz.Width = 300
        '
        'chkFfrq
        '
        Me.chkFfrq.AutoSize = True
        Me.chkFfrq.Checked = True
        Me.chkFfrq.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFfrq.Location = New System.Drawing.Point(549, 16)
        Me.chkFfrq.Name = "chkFfrq"
        Me.chkFfrq.Size = New System.Drawing.Size(96, 16)
        Me.chkFfrq.TabIndex = 449
        Me.chkFfrq.Text = "套餐发放日期"
        Me.chkFfrq.UseVisualStyleBackColor = True
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(776, 14)
        Me.dtpEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(102, 21)
        Me.dtpEnd.TabIndex = 446
        '
        'btnTh
        '
        Me.btnTh.Enabled = False
        Me.btnTh.Image = CType(resources.GetObject("btnTh.Image"), System.Drawing.Image)
        Me.btnTh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTh.Name = "btnTh"
        Me.btnTh.Size = New System.Drawing.Size(49, 22)
        Me.btnTh.Text = "退回"
        '
        'txtDph
        '
        Me.txtDph.Location = New System.Drawing.Point(266, 14)
        Me.txtDph.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDph.Name = "txtDph"
        Me.txtDph.Size = New System.Drawing.Size(179, 21)
        Me.txtDph.TabIndex = 442
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'BtnSelect
        '
        Me.BtnSelect.Image = CType(resources.GetObject("BtnSelect.Image"), System.Drawing.Image)
        Me.BtnSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSelect.Name = "BtnSelect"
        Me.BtnSelect.Size = New System.Drawing.Size(49, 22)
        Me.BtnSelect.Text = "查询"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(760, 18)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 12)
        Me.Label9.TabIndex = 447
        Me.Label9.Text = "-"
        '
        'dtpBeg
        '
        Me.dtpBeg.CustomFormat = "yyyy-MM-dd"
        Me.dtpBeg.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBeg.Location = New System.Drawing.Point(653, 14)
        Me.dtpBeg.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpBeg.Name = "dtpBeg"
        Me.dtpBeg.Size = New System.Drawing.Size(102, 21)
        Me.dtpBeg.TabIndex = 445
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(217, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 444
        Me.Label1.Text = "底盘号"
        '
        'btnXz
        '
        Me.btnXz.Location = New System.Drawing.Point(448, 13)
        Me.btnXz.Margin = New System.Windows.Forms.Padding(2)
        Me.btnXz.Name = "btnXz"
        Me.btnXz.Size = New System.Drawing.Size(47, 22)
        Me.btnXz.TabIndex = 443
        Me.btnXz.Text = "选择"
        Me.btnXz.UseVisualStyleBackColor = True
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
        'BtnRead
        '
        Me.BtnRead.ForeColor = System.Drawing.Color.Blue
        Me.BtnRead.Location = New System.Drawing.Point(162, 14)
        Me.BtnRead.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(48, 21)
        Me.BtnRead.TabIndex = 438
        Me.BtnRead.Text = "读卡"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 439
        Me.Label3.Text = "会员卡号"
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'TxtHykh
        '
        Me.TxtHykh.Location = New System.Drawing.Point(65, 14)
        Me.TxtHykh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtHykh.MaxLength = 11
        Me.TxtHykh.Name = "TxtHykh"
        Me.TxtHykh.Size = New System.Drawing.Size(94, 21)
        Me.TxtHykh.TabIndex = 437
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSelect, Me.ToolStripSeparator3, Me.btnTh, Me.ToolStripSeparator4, Me.BtnCancel, Me.ToolStripSeparator5, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1022, 25)
        Me.ToolStrip1.TabIndex = 436
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(16, 461)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 12)
        Me.Label2.TabIndex = 452
        Me.Label2.Text = "备注：对于已经消费部分的套餐，不予退回"
        '
        'DgvTcmx
        '
        Me.DgvTcmx.AllowUserToAddRows = False
        Me.DgvTcmx.AllowUserToDeleteRows = False
        Me.DgvTcmx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvTcmx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTcmx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDjhMx, Me.colTcmx, Me.colXmlb, Me.colXmmc, Me.colSl, Me.colYxq, Me.colBz1})
        Me.DgvTcmx.Location = New System.Drawing.Point(6, 355)
        Me.DgvTcmx.Name = "DgvTcmx"
        Me.DgvTcmx.RowHeadersWidth = 40
        Me.DgvTcmx.RowTemplate.Height = 23
        Me.DgvTcmx.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvTcmx.Size = New System.Drawing.Size(1009, 100)
        Me.DgvTcmx.TabIndex = 453
        '
        'colDjhMx
        '
        Me.colDjhMx.HeaderText = "套餐编号"
        Me.colDjhMx.Name = "colDjhMx"
        Me.colDjhMx.ReadOnly = True
        '
        'colTcmx
        '
        Me.colTcmx.HeaderText = "套餐名称"
        Me.colTcmx.Name = "colTcmx"
        Me.colTcmx.ReadOnly = True
        '
        'colXmlb
        '
        Me.colXmlb.HeaderText = "项目类别"
        Me.colXmlb.Name = "colXmlb"
        Me.colXmlb.ReadOnly = True
        '
        'colXmmc
        '
        Me.colXmmc.HeaderText = "项目名称"
        Me.colXmmc.Name = "colXmmc"
        Me.colXmmc.ReadOnly = True
        '
        'colSl
        '
        Me.colSl.HeaderText = "数量"
        Me.colSl.Name = "colSl"
        Me.colSl.ReadOnly = True
        '
        'colYxq
        '
        Me.colYxq.HeaderText = "有效期"
        Me.colYxq.Name = "colYxq"
        Me.colYxq.ReadOnly = True
        Me.colYxq.Width = 150
        '
        'colBz1
        '
        Me.colBz1.HeaderText = "备注"
        Me.colBz1.Name = "colBz1"
        Me.colBz1.ReadOnly = True
        Me.colBz1.Width = 315
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(443, 339)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 454
        Me.Label4.Text = "套餐明细"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnRead)
        Me.GroupBox1.Controls.Add(Me.TxtHykh)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnXz)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpBeg)
        Me.GroupBox1.Controls.Add(Me.chkFfrq)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Controls.Add(Me.txtDph)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(890, 42)
        Me.GroupBox1.TabIndex = 455
        Me.GroupBox1.TabStop = False
        '
        'FrmIcMemberTcth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1022, 480)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DgvTcmx)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.DgvCardPack)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "FrmIcMemberTcth"
        Me.Text = "套餐退回"
        CType(Me.DgvCardPack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DgvTcmx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents DgvCardPack As System.Windows.Forms.DataGridView
    Friend WithEvents chkFfrq As System.Windows.Forms.CheckBox
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnTh As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtDph As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpBeg As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnXz As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TxtHykh As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DgvTcmx As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents colDjhMx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTcmx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYxq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBz1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHykh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFkhj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFfgsq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFfdjq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFfjf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFfsj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFfr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
