<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcDiscount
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcDiscount))
        Me.Dgv = New System.Windows.Forms.DataGridView
        Me.ColGzbh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColGs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColWx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colyxqsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSyjb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAge = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColBzsm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colisvalid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colvalidbegin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Colvalidend = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAgeB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAgeE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TxtGzbh = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtSyjb = New System.Windows.Forms.TextBox
        Me.TxtXllx = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtGs = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtWx = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtXs = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtBzsm = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnJb = New System.Windows.Forms.Button
        Me.BtnXl = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtCx = New System.Windows.Forms.TextBox
        Me.BtnCx = New System.Windows.Forms.Button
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.dtpBegin = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtAgeE = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtAgeB = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.ChkValidDate = New System.Windows.Forms.CheckBox
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Dgv
        '
        Me.Dgv.AllowUserToAddRows = False
        Me.Dgv.AllowUserToDeleteRows = False
        Me.Dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColGzbh, Me.ColGs, Me.ColWx, Me.ColXs, Me.Colyxqsm, Me.ColSyjb, Me.colAge, Me.ColXllx, Me.ColCx, Me.ColBzsm, Me.Colisvalid, Me.Colvalidbegin, Me.Colvalidend, Me.colAgeB, Me.colAgeE})
        Me.Dgv.Location = New System.Drawing.Point(7, 181)
        Me.Dgv.Margin = New System.Windows.Forms.Padding(4)
        Me.Dgv.MultiSelect = False
        Me.Dgv.Name = "Dgv"
        Me.Dgv.ReadOnly = True
        Me.Dgv.RowHeadersWidth = 10
        Me.Dgv.RowTemplate.Height = 23
        Me.Dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv.Size = New System.Drawing.Size(934, 342)
        Me.Dgv.TabIndex = 15
        '
        'ColGzbh
        '
        Me.ColGzbh.HeaderText = "优惠规则编号"
        Me.ColGzbh.Name = "ColGzbh"
        Me.ColGzbh.ReadOnly = True
        Me.ColGzbh.Width = 130
        '
        'ColGs
        '
        Me.ColGs.HeaderText = "工时费优惠率"
        Me.ColGs.Name = "ColGs"
        Me.ColGs.ReadOnly = True
        Me.ColGs.Width = 130
        '
        'ColWx
        '
        Me.ColWx.HeaderText = "维修材料费优惠率"
        Me.ColWx.Name = "ColWx"
        Me.ColWx.ReadOnly = True
        Me.ColWx.Width = 150
        '
        'ColXs
        '
        Me.ColXs.HeaderText = "销售材料费优惠率"
        Me.ColXs.Name = "ColXs"
        Me.ColXs.ReadOnly = True
        Me.ColXs.Width = 150
        '
        'Colyxqsm
        '
        Me.Colyxqsm.HeaderText = "有效期说明"
        Me.Colyxqsm.Name = "Colyxqsm"
        Me.Colyxqsm.ReadOnly = True
        Me.Colyxqsm.Width = 280
        '
        'ColSyjb
        '
        Me.ColSyjb.HeaderText = "适用会员级别"
        Me.ColSyjb.Name = "ColSyjb"
        Me.ColSyjb.ReadOnly = True
        Me.ColSyjb.Width = 130
        '
        'colAge
        '
        Me.colAge.HeaderText = "适用车龄范围"
        Me.colAge.Name = "colAge"
        Me.colAge.ReadOnly = True
        Me.colAge.Width = 140
        '
        'ColXllx
        '
        Me.ColXllx.HeaderText = "适用维修类型"
        Me.ColXllx.Name = "ColXllx"
        Me.ColXllx.ReadOnly = True
        Me.ColXllx.Width = 200
        '
        'ColCx
        '
        Me.ColCx.HeaderText = "适用车类大类"
        Me.ColCx.Name = "ColCx"
        Me.ColCx.ReadOnly = True
        Me.ColCx.Width = 200
        '
        'ColBzsm
        '
        Me.ColBzsm.HeaderText = "备注说明"
        Me.ColBzsm.Name = "ColBzsm"
        Me.ColBzsm.ReadOnly = True
        Me.ColBzsm.Width = 200
        '
        'Colisvalid
        '
        Me.Colisvalid.HeaderText = "是否有有效期"
        Me.Colisvalid.Name = "Colisvalid"
        Me.Colisvalid.ReadOnly = True
        Me.Colisvalid.Visible = False
        '
        'Colvalidbegin
        '
        Me.Colvalidbegin.HeaderText = "开始日期"
        Me.Colvalidbegin.Name = "Colvalidbegin"
        Me.Colvalidbegin.ReadOnly = True
        Me.Colvalidbegin.Visible = False
        '
        'Colvalidend
        '
        Me.Colvalidend.HeaderText = "结束日期"
        Me.Colvalidend.Name = "Colvalidend"
        Me.Colvalidend.ReadOnly = True
        Me.Colvalidend.Visible = False
        '
        'colAgeB
        '
        Me.colAgeB.HeaderText = "起始车龄"
        Me.colAgeB.Name = "colAgeB"
        Me.colAgeB.ReadOnly = True
        Me.colAgeB.Visible = False
        '
        'colAgeE
        '
        Me.colAgeE.HeaderText = "结束车龄"
        Me.colAgeE.Name = "colAgeE"
        Me.colAgeE.ReadOnly = True
        Me.colAgeE.Visible = False
        '
        'TxtGzbh
        '
        Me.TxtGzbh.Location = New System.Drawing.Point(92, 12)
        Me.TxtGzbh.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtGzbh.Name = "TxtGzbh"
        Me.TxtGzbh.ReadOnly = True
        Me.TxtGzbh.Size = New System.Drawing.Size(99, 21)
        Me.TxtGzbh.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 16)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "优惠规则编号"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(427, 43)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "适用会员级别"
        '
        'TxtSyjb
        '
        Me.TxtSyjb.Location = New System.Drawing.Point(532, 39)
        Me.TxtSyjb.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtSyjb.Name = "TxtSyjb"
        Me.TxtSyjb.ReadOnly = True
        Me.TxtSyjb.Size = New System.Drawing.Size(355, 21)
        Me.TxtSyjb.TabIndex = 6
        '
        'TxtXllx
        '
        Me.TxtXllx.Location = New System.Drawing.Point(532, 65)
        Me.TxtXllx.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtXllx.Name = "TxtXllx"
        Me.TxtXllx.ReadOnly = True
        Me.TxtXllx.Size = New System.Drawing.Size(355, 21)
        Me.TxtXllx.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(427, 69)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "适用维修类型"
        '
        'TxtGs
        '
        Me.TxtGs.Location = New System.Drawing.Point(293, 12)
        Me.TxtGs.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtGs.Name = "TxtGs"
        Me.TxtGs.ReadOnly = True
        Me.TxtGs.Size = New System.Drawing.Size(94, 21)
        Me.TxtGs.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(196, 16)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "工时费优惠率(*)"
        '
        'TxtWx
        '
        Me.TxtWx.Location = New System.Drawing.Point(532, 12)
        Me.TxtWx.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtWx.Name = "TxtWx"
        Me.TxtWx.ReadOnly = True
        Me.TxtWx.Size = New System.Drawing.Size(86, 21)
        Me.TxtWx.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(427, 16)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 12)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "维修材料费优惠率"
        '
        'TxtXs
        '
        Me.TxtXs.Location = New System.Drawing.Point(775, 12)
        Me.TxtXs.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtXs.Name = "TxtXs"
        Me.TxtXs.ReadOnly = True
        Me.TxtXs.Size = New System.Drawing.Size(82, 21)
        Me.TxtXs.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(667, 16)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 12)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "销售材料费优惠率"
        '
        'TxtBzsm
        '
        Me.TxtBzsm.Location = New System.Drawing.Point(92, 116)
        Me.TxtBzsm.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtBzsm.Name = "TxtBzsm"
        Me.TxtBzsm.ReadOnly = True
        Me.TxtBzsm.Size = New System.Drawing.Size(681, 21)
        Me.TxtBzsm.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 120)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 12)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "备 注 说 明"
        '
        'btnJb
        '
        Me.btnJb.Enabled = False
        Me.btnJb.Location = New System.Drawing.Point(887, 39)
        Me.btnJb.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJb.Name = "btnJb"
        Me.btnJb.Size = New System.Drawing.Size(37, 20)
        Me.btnJb.TabIndex = 7
        Me.btnJb.Text = "选择"
        Me.btnJb.UseVisualStyleBackColor = True
        '
        'BtnXl
        '
        Me.BtnXl.Enabled = False
        Me.BtnXl.Location = New System.Drawing.Point(887, 65)
        Me.BtnXl.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnXl.Name = "BtnXl"
        Me.BtnXl.Size = New System.Drawing.Size(37, 20)
        Me.BtnXl.TabIndex = 11
        Me.BtnXl.Text = "选择"
        Me.BtnXl.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(388, 16)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 12)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "%"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(622, 16)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 12)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "%"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(860, 16)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(11, 12)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "%"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 95)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 12)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "适用车型大类"
        '
        'TxtCx
        '
        Me.TxtCx.Location = New System.Drawing.Point(92, 89)
        Me.TxtCx.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtCx.Name = "TxtCx"
        Me.TxtCx.ReadOnly = True
        Me.TxtCx.Size = New System.Drawing.Size(795, 21)
        Me.TxtCx.TabIndex = 12
        '
        'BtnCx
        '
        Me.BtnCx.Enabled = False
        Me.BtnCx.Location = New System.Drawing.Point(887, 89)
        Me.BtnCx.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCx.Name = "BtnCx"
        Me.BtnCx.Size = New System.Drawing.Size(37, 20)
        Me.BtnCx.TabIndex = 13
        Me.BtnCx.Text = "选择"
        Me.BtnCx.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAdd, Me.ToolStripSeparator1, Me.BtnDel, Me.ToolStripSeparator2, Me.BtnEdit, Me.ToolStripSeparator3, Me.BtnOk, Me.ToolStripSeparator4, Me.BtnCancel, Me.ToolStripSeparator5, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(946, 25)
        Me.ToolStrip1.TabIndex = 30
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.dtpBegin)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtAgeE)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtAgeB)
        Me.GroupBox1.Controls.Add(Me.BtnCx)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtCx)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TxtBzsm)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TxtGzbh)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TxtSyjb)
        Me.GroupBox1.Controls.Add(Me.BtnXl)
        Me.GroupBox1.Controls.Add(Me.TxtXllx)
        Me.GroupBox1.Controls.Add(Me.btnJb)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TxtGs)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TxtXs)
        Me.GroupBox1.Controls.Add(Me.TxtWx)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ChkValidDate)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(932, 150)
        Me.GroupBox1.TabIndex = 355
        Me.GroupBox1.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(327, 69)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(59, 12)
        Me.Label16.TabIndex = 369
        Me.Label16.Text = "(单位:月)"
        '
        'dtpBegin
        '
        Me.dtpBegin.CustomFormat = "yyyy-MM-dd"
        Me.dtpBegin.Enabled = False
        Me.dtpBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBegin.Location = New System.Drawing.Point(92, 39)
        Me.dtpBegin.Name = "dtpBegin"
        Me.dtpBegin.Size = New System.Drawing.Size(99, 21)
        Me.dtpBegin.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(197, 68)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(11, 12)
        Me.Label15.TabIndex = 356
        Me.Label15.Text = "~"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 70)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.TabIndex = 356
        Me.Label14.Text = "适用车龄范围"
        '
        'txtAgeE
        '
        Me.txtAgeE.Location = New System.Drawing.Point(225, 65)
        Me.txtAgeE.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAgeE.Name = "txtAgeE"
        Me.txtAgeE.ReadOnly = True
        Me.txtAgeE.Size = New System.Drawing.Size(98, 21)
        Me.txtAgeE.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(197, 42)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(11, 12)
        Me.Label13.TabIndex = 366
        Me.Label13.Text = "-"
        '
        'txtAgeB
        '
        Me.txtAgeB.Location = New System.Drawing.Point(92, 65)
        Me.txtAgeB.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAgeB.Name = "txtAgeB"
        Me.txtAgeB.ReadOnly = True
        Me.txtAgeB.Size = New System.Drawing.Size(99, 21)
        Me.txtAgeB.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(790, 120)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(125, 12)
        Me.Label12.TabIndex = 362
        Me.Label12.Text = "注: (*) 表示必须输入"
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpEnd.Enabled = False
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(225, 38)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(98, 21)
        Me.dtpEnd.TabIndex = 5
        '
        'ChkValidDate
        '
        Me.ChkValidDate.AutoSize = True
        Me.ChkValidDate.Enabled = False
        Me.ChkValidDate.Location = New System.Drawing.Point(5, 41)
        Me.ChkValidDate.Name = "ChkValidDate"
        Me.ChkValidDate.Size = New System.Drawing.Size(84, 16)
        Me.ChkValidDate.TabIndex = 363
        Me.ChkValidDate.Text = "适用有效期"
        Me.ChkValidDate.UseVisualStyleBackColor = True
        '
        'frmIcDiscount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 532)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Dgv)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.KeyPreview = True
        Me.Name = "frmIcDiscount"
        Me.ShowInTaskbar = False
        Me.Text = "优惠规则定义"
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Dgv As System.Windows.Forms.DataGridView
    Friend WithEvents TxtGzbh As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtSyjb As System.Windows.Forms.TextBox
    Friend WithEvents TxtXllx As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtGs As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtWx As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtXs As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtBzsm As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnJb As System.Windows.Forms.Button
    Friend WithEvents BtnXl As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtCx As System.Windows.Forms.TextBox
    Friend WithEvents BtnCx As System.Windows.Forms.Button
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpBegin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChkValidDate As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtAgeE As System.Windows.Forms.TextBox
    Friend WithEvents txtAgeB As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ColGzbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColWx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colyxqsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSyjb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colisvalid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colvalidbegin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colvalidend As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAgeB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAgeE As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
