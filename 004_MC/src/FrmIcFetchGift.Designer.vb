<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcFetchGift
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcFetchGift))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtDjh = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtBzsm = New System.Windows.Forms.TextBox
        Me.dgvMx = New System.Windows.Forms.DataGridView
        Me.colTcmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXmlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCzy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvMx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(700, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(50, 22)
        Me.BtnExit.Text = "关闭"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtDjh)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtBzsm)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(700, 46)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "单据号"
        '
        'TxtDjh
        '
        Me.TxtDjh.Location = New System.Drawing.Point(60, 16)
        Me.TxtDjh.ReadOnly = True
        Me.TxtDjh.Name = "TxtDjh"
        Me.TxtDjh.Size = New System.Drawing.Size(120, 21)
        Me.TxtDjh.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(200, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "备注"
        '
        'TxtBzsm
        '
        Me.TxtBzsm.Location = New System.Drawing.Point(236, 16)
        Me.TxtBzsm.ReadOnly = True
        Me.TxtBzsm.Name = "TxtBzsm"
        Me.TxtBzsm.Size = New System.Drawing.Size(450, 21)
        Me.TxtBzsm.TabIndex = 5
        '
        'dgvMx
        '
        Me.dgvMx.AllowUserToAddRows = False
        Me.dgvMx.AllowUserToDeleteRows = False
        Me.dgvMx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvMx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTcmc, Me.colXmlb, Me.colXmmc, Me.colDj, Me.colSl, Me.colCzy})
        Me.dgvMx.ReadOnly = True
        Me.dgvMx.RowHeadersWidth = 30
        Me.dgvMx.RowTemplate.Height = 23
        Me.dgvMx.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMx.Location = New System.Drawing.Point(0, 78)
        Me.dgvMx.Name = "dgvMx"
        Me.dgvMx.Size = New System.Drawing.Size(700, 342)
        Me.dgvMx.TabIndex = 6
        '
        'colTcmc
        '
        Me.colTcmc.HeaderText = "套餐名称"
        Me.colTcmc.Name = "colTcmc"
        Me.colTcmc.ReadOnly = True
        Me.colTcmc.Width = 120
        '
        'colXmlb
        '
        Me.colXmlb.HeaderText = "项目类别"
        Me.colXmlb.Name = "colXmlb"
        Me.colXmlb.ReadOnly = True
        Me.colXmlb.Width = 90
        '
        'colXmmc
        '
        Me.colXmmc.HeaderText = "项目名称"
        Me.colXmmc.Name = "colXmmc"
        Me.colXmmc.ReadOnly = True
        Me.colXmmc.Width = 120
        '
        'colDj
        '
        Me.colDj.HeaderText = "单价"
        Me.colDj.Name = "colDj"
        Me.colDj.ReadOnly = True
        Me.colDj.Width = 70
        '
        'colSl
        '
        Me.colSl.HeaderText = "数量"
        Me.colSl.Name = "colSl"
        Me.colSl.ReadOnly = True
        Me.colSl.Width = 70
        '
        'colCzy
        '
        Me.colCzy.HeaderText = "操作员"
        Me.colCzy.Name = "colCzy"
        Me.colCzy.ReadOnly = True
        Me.colCzy.Width = 70
        '
        'FrmIcFetchGift
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 420)
        Me.Controls.Add(Me.dgvMx)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmIcFetchGift"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "套餐领取明细"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvMx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtDjh As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtBzsm As System.Windows.Forms.TextBox
    Friend WithEvents dgvMx As System.Windows.Forms.DataGridView
    Friend WithEvents colTcmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCzy As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
