<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcClassChangeNew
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcClassChangeNew))
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label149 = New System.Windows.Forms.Label
        Me.DgvDown = New System.Windows.Forms.DataGridView
        Me.ColJjIckh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjClsno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTotalPoint = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjknjf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjfkrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjyxrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjPzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjDph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjkhmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjcllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColJjlzrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label151 = New System.Windows.Forms.Label
        Me.TxtJjpzh = New System.Windows.Forms.TextBox
        Me.ChkJjIckh = New System.Windows.Forms.CheckBox
        Me.TxtJjIckh_end = New System.Windows.Forms.TextBox
        Me.TxtJjIckh_start = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnQueryJj = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnJjOper = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnJjCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnClose = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.DgvDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"", "申请", "提交", "退回"})
        Me.ComboBox2.Location = New System.Drawing.Point(534, 112)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(74, 20)
        Me.ComboBox2.TabIndex = 39
        Me.ComboBox2.Visible = False
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(478, 116)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(53, 12)
        Me.Label149.TabIndex = 38
        Me.Label149.Text = "审核状态"
        Me.Label149.Visible = False
        '
        'DgvDown
        '
        Me.DgvDown.AllowUserToAddRows = False
        Me.DgvDown.AllowUserToDeleteRows = False
        Me.DgvDown.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvDown.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvDown.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvDown.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColJjIckh, Me.ColJjClsno, Me.colTotalPoint, Me.ColJjknjf, Me.ColJjfkrq, Me.ColJjyxrq, Me.ColJjPzh, Me.ColJjDph, Me.ColJjkhmc, Me.ColJjcllx, Me.ColJjlzrq})
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvDown.DefaultCellStyle = DataGridViewCellStyle2
        Me.DgvDown.Location = New System.Drawing.Point(5, 65)
        Me.DgvDown.Name = "DgvDown"
        Me.DgvDown.RowHeadersWidth = 5
        Me.DgvDown.RowTemplate.Height = 23
        Me.DgvDown.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvDown.Size = New System.Drawing.Size(981, 356)
        Me.DgvDown.TabIndex = 37
        '
        'ColJjIckh
        '
        Me.ColJjIckh.HeaderText = "会员卡号"
        Me.ColJjIckh.Name = "ColJjIckh"
        '
        'ColJjClsno
        '
        Me.ColJjClsno.HeaderText = "会员级别"
        Me.ColJjClsno.Name = "ColJjClsno"
        '
        'colTotalPoint
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colTotalPoint.DefaultCellStyle = DataGridViewCellStyle3
        Me.colTotalPoint.HeaderText = "累计积分"
        Me.colTotalPoint.Name = "colTotalPoint"
        '
        'ColJjknjf
        '
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ColJjknjf.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColJjknjf.HeaderText = "卡内积分"
        Me.ColJjknjf.Name = "ColJjknjf"
        '
        'ColJjfkrq
        '
        Me.ColJjfkrq.HeaderText = "发卡日期"
        Me.ColJjfkrq.Name = "ColJjfkrq"
        '
        'ColJjyxrq
        '
        Me.ColJjyxrq.HeaderText = "有效日期"
        Me.ColJjyxrq.Name = "ColJjyxrq"
        '
        'ColJjPzh
        '
        Me.ColJjPzh.HeaderText = "牌照号"
        Me.ColJjPzh.Name = "ColJjPzh"
        '
        'ColJjDph
        '
        Me.ColJjDph.HeaderText = "底盘号"
        Me.ColJjDph.Name = "ColJjDph"
        '
        'ColJjkhmc
        '
        Me.ColJjkhmc.HeaderText = "客户名称"
        Me.ColJjkhmc.Name = "ColJjkhmc"
        '
        'ColJjcllx
        '
        Me.ColJjcllx.HeaderText = "车辆类型"
        Me.ColJjcllx.Name = "ColJjcllx"
        '
        'ColJjlzrq
        '
        Me.ColJjlzrq.HeaderText = "购车日期"
        Me.ColJjlzrq.Name = "ColJjlzrq"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(326, 17)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(53, 12)
        Me.Label151.TabIndex = 36
        Me.Label151.Text = "牌 照 号"
        '
        'TxtJjpzh
        '
        Me.TxtJjpzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtJjpzh.Location = New System.Drawing.Point(386, 13)
        Me.TxtJjpzh.Name = "TxtJjpzh"
        Me.TxtJjpzh.Size = New System.Drawing.Size(100, 21)
        Me.TxtJjpzh.TabIndex = 32
        '
        'ChkJjIckh
        '
        Me.ChkJjIckh.AutoSize = True
        Me.ChkJjIckh.Location = New System.Drawing.Point(10, 15)
        Me.ChkJjIckh.Name = "ChkJjIckh"
        Me.ChkJjIckh.Size = New System.Drawing.Size(72, 16)
        Me.ChkJjIckh.TabIndex = 35
        Me.ChkJjIckh.Text = "会员卡号"
        Me.ChkJjIckh.UseVisualStyleBackColor = True
        '
        'TxtJjIckh_end
        '
        Me.TxtJjIckh_end.Location = New System.Drawing.Point(212, 13)
        Me.TxtJjIckh_end.MaxLength = 11
        Me.TxtJjIckh_end.Name = "TxtJjIckh_end"
        Me.TxtJjIckh_end.ReadOnly = True
        Me.TxtJjIckh_end.Size = New System.Drawing.Size(100, 21)
        Me.TxtJjIckh_end.TabIndex = 30
        '
        'TxtJjIckh_start
        '
        Me.TxtJjIckh_start.Location = New System.Drawing.Point(83, 13)
        Me.TxtJjIckh_start.MaxLength = 11
        Me.TxtJjIckh_start.Name = "TxtJjIckh_start"
        Me.TxtJjIckh_start.ReadOnly = True
        Me.TxtJjIckh_start.Size = New System.Drawing.Size(100, 21)
        Me.TxtJjIckh_start.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(189, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "至"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnQueryJj, Me.ToolStripSeparator3, Me.BtnJjOper, Me.ToolStripSeparator1, Me.BtnJjCancel, Me.ToolStripSeparator2, Me.btnClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(992, 25)
        Me.ToolStrip1.TabIndex = 44
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnQueryJj
        '
        Me.BtnQueryJj.Image = CType(resources.GetObject("BtnQueryJj.Image"), System.Drawing.Image)
        Me.BtnQueryJj.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnQueryJj.Name = "BtnQueryJj"
        Me.BtnQueryJj.Size = New System.Drawing.Size(49, 22)
        Me.BtnQueryJj.Text = "查询"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'BtnJjOper
        '
        Me.BtnJjOper.Enabled = False
        Me.BtnJjOper.Image = CType(resources.GetObject("BtnJjOper.Image"), System.Drawing.Image)
        Me.BtnJjOper.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnJjOper.Name = "BtnJjOper"
        Me.BtnJjOper.Size = New System.Drawing.Size(49, 22)
        Me.BtnJjOper.Text = "变更"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BtnJjCancel
        '
        Me.BtnJjCancel.Enabled = False
        Me.BtnJjCancel.Image = CType(resources.GetObject("BtnJjCancel.Image"), System.Drawing.Image)
        Me.BtnJjCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnJjCancel.Name = "BtnJjCancel"
        Me.BtnJjCancel.Size = New System.Drawing.Size(49, 22)
        Me.BtnJjCancel.Text = "取消"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(49, 22)
        Me.btnClose.Text = "关闭"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtJjpzh)
        Me.GroupBox1.Controls.Add(Me.Label151)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ChkJjIckh)
        Me.GroupBox1.Controls.Add(Me.TxtJjIckh_start)
        Me.GroupBox1.Controls.Add(Me.TxtJjIckh_end)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(494, 38)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        '
        'FrmIcClassChangeNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 428)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label149)
        Me.Controls.Add(Me.DgvDown)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FrmIcClassChangeNew"
        Me.Text = "会员级别变更"
        CType(Me.DgvDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents DgvDown As System.Windows.Forms.DataGridView
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents TxtJjpzh As System.Windows.Forms.TextBox
    Friend WithEvents ChkJjIckh As System.Windows.Forms.CheckBox
    Friend WithEvents TxtJjIckh_end As System.Windows.Forms.TextBox
    Friend WithEvents TxtJjIckh_start As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnJjOper As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnJjCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnQueryJj As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColJjIckh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjClsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotalPoint As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjknjf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjfkrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjyxrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjPzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjDph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjkhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjcllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColJjlzrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

End Class
