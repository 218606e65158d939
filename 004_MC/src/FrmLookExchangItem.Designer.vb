<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLookExchangItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLookExchangItem))
        Me.dgvExchangeItem = New System.Windows.Forms.DataGridView
        Me.ColExchangeItem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPydm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDhfs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colKcsl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColLimitDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColMaxBy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPercent = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPerson = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColClass = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColXllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnOK = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.TxtExchangeItem = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPydm = New System.Windows.Forms.TextBox
        Me.btnQuery = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.dgvExchangeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvExchangeItem
        '
        Me.dgvExchangeItem.AllowUserToAddRows = False
        Me.dgvExchangeItem.AllowUserToDeleteRows = False
        Me.dgvExchangeItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExchangeItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColExchangeItem, Me.colPydm, Me.ColDhfs, Me.ColPrice, Me.colKcsl, Me.ColLimitDate, Me.ColMaxBy, Me.ColPercent, Me.ColPerson, Me.ColClass, Me.ColXllx})
        Me.dgvExchangeItem.Location = New System.Drawing.Point(2, 70)
        Me.dgvExchangeItem.Name = "dgvExchangeItem"
        Me.dgvExchangeItem.ReadOnly = True
        Me.dgvExchangeItem.RowHeadersWidth = 50
        Me.dgvExchangeItem.RowTemplate.Height = 23
        Me.dgvExchangeItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExchangeItem.Size = New System.Drawing.Size(880, 417)
        Me.dgvExchangeItem.TabIndex = 1
        '
        'ColExchangeItem
        '
        Me.ColExchangeItem.HeaderText = "兑换项目名称"
        Me.ColExchangeItem.Name = "ColExchangeItem"
        Me.ColExchangeItem.ReadOnly = True
        Me.ColExchangeItem.Width = 150
        '
        'colPydm
        '
        Me.colPydm.HeaderText = "拼音代码"
        Me.colPydm.Name = "colPydm"
        Me.colPydm.ReadOnly = True
        '
        'ColDhfs
        '
        Me.ColDhfs.HeaderText = "兑换方式"
        Me.ColDhfs.Name = "ColDhfs"
        Me.ColDhfs.ReadOnly = True
        '
        'ColPrice
        '
        Me.ColPrice.HeaderText = "兑换单价"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        '
        'colKcsl
        '
        Me.colKcsl.HeaderText = "库存数量"
        Me.colKcsl.Name = "colKcsl"
        Me.colKcsl.ReadOnly = True
        Me.colKcsl.Width = 90
        '
        'ColLimitDate
        '
        Me.ColLimitDate.HeaderText = "兑换有效期"
        Me.ColLimitDate.Name = "ColLimitDate"
        Me.ColLimitDate.ReadOnly = True
        '
        'ColMaxBy
        '
        Me.ColMaxBy.HeaderText = "最高兑换基数类型"
        Me.ColMaxBy.Name = "ColMaxBy"
        Me.ColMaxBy.ReadOnly = True
        Me.ColMaxBy.Visible = False
        Me.ColMaxBy.Width = 150
        '
        'ColPercent
        '
        Me.ColPercent.HeaderText = "最高可兑换比例"
        Me.ColPercent.Name = "ColPercent"
        Me.ColPercent.ReadOnly = True
        Me.ColPercent.Visible = False
        Me.ColPercent.Width = 150
        '
        'ColPerson
        '
        Me.ColPerson.HeaderText = "适用人员"
        Me.ColPerson.Name = "ColPerson"
        Me.ColPerson.ReadOnly = True
        '
        'ColClass
        '
        Me.ColClass.HeaderText = "适用会员级别"
        Me.ColClass.Name = "ColClass"
        Me.ColClass.ReadOnly = True
        Me.ColClass.Width = 200
        '
        'ColXllx
        '
        Me.ColXllx.HeaderText = "适用修理类型"
        Me.ColXllx.Name = "ColXllx"
        Me.ColXllx.ReadOnly = True
        Me.ColXllx.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnOK, Me.ToolStripSeparator1, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(886, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnOK
        '
        Me.BtnOK.Image = CType(resources.GetObject("BtnOK.Image"), System.Drawing.Image)
        Me.BtnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(49, 22)
        Me.BtnOK.Text = "确认"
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
        'TxtExchangeItem
        '
        Me.TxtExchangeItem.Location = New System.Drawing.Point(90, 14)
        Me.TxtExchangeItem.Name = "TxtExchangeItem"
        Me.TxtExchangeItem.Size = New System.Drawing.Size(161, 21)
        Me.TxtExchangeItem.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 290
        Me.Label2.Text = "兑换项目名称"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(257, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 358
        Me.Label11.Text = "拼音代码"
        '
        'txtPydm
        '
        Me.txtPydm.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPydm.Location = New System.Drawing.Point(318, 14)
        Me.txtPydm.Name = "txtPydm"
        Me.txtPydm.Size = New System.Drawing.Size(123, 21)
        Me.txtPydm.TabIndex = 1
        '
        'btnQuery
        '
        Me.btnQuery.Location = New System.Drawing.Point(445, 13)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(46, 23)
        Me.btnQuery.TabIndex = 2
        Me.btnQuery.Text = "查询"
        Me.btnQuery.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtExchangeItem)
        Me.GroupBox1.Controls.Add(Me.btnQuery)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtPydm)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(499, 41)
        Me.GroupBox1.TabIndex = 359
        Me.GroupBox1.TabStop = False
        '
        'FrmLookExchangItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 495)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvExchangeItem)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLookExchangItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "查找可兑换项目"
        CType(Me.dgvExchangeItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvExchangeItem As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TxtExchangeItem As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPydm As System.Windows.Forms.TextBox
    Friend WithEvents ColExchangeItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPydm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDhfs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKcsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColLimitDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColMaxBy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPercent As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPerson As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColClass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
