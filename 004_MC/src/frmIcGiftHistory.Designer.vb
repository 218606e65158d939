<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcGiftHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcGiftHistory))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtIckh = New System.Windows.Forms.TextBox
        Me.dgvLs = New System.Windows.Forms.DataGridView
        Me.colRq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTcmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXmlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCzy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvLs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(780, 25)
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
        Me.GroupBox1.Controls.Add(Me.TxtIckh)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(780, 46)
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
        Me.Label1.Text = "会员卡号"
        '
        'TxtIckh
        '
        Me.TxtIckh.Location = New System.Drawing.Point(72, 16)
        Me.TxtIckh.ReadOnly = True
        Me.TxtIckh.Name = "TxtIckh"
        Me.TxtIckh.Size = New System.Drawing.Size(160, 21)
        Me.TxtIckh.TabIndex = 3
        '
        'dgvLs
        '
        Me.dgvLs.AllowUserToAddRows = False
        Me.dgvLs.AllowUserToDeleteRows = False
        Me.dgvLs.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvLs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRq, Me.colDjh, Me.colLx, Me.colTcmc, Me.colXmlb, Me.colXmmc, Me.colSl, Me.colCzy})
        Me.dgvLs.ReadOnly = True
        Me.dgvLs.RowHeadersWidth = 30
        Me.dgvLs.RowTemplate.Height = 23
        Me.dgvLs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLs.Location = New System.Drawing.Point(0, 78)
        Me.dgvLs.Name = "dgvLs"
        Me.dgvLs.Size = New System.Drawing.Size(780, 362)
        Me.dgvLs.TabIndex = 4
        '
        'colRq
        '
        Me.colRq.HeaderText = "日期"
        Me.colRq.Name = "colRq"
        Me.colRq.ReadOnly = True
        Me.colRq.Width = 120
        '
        'colDjh
        '
        Me.colDjh.HeaderText = "单据号"
        Me.colDjh.Name = "colDjh"
        Me.colDjh.ReadOnly = True
        Me.colDjh.Width = 100
        '
        'colLx
        '
        Me.colLx.HeaderText = "业务类型"
        Me.colLx.Name = "colLx"
        Me.colLx.ReadOnly = True
        Me.colLx.Width = 90
        '
        'colTcmc
        '
        Me.colTcmc.HeaderText = "套餐名称"
        Me.colTcmc.Name = "colTcmc"
        Me.colTcmc.ReadOnly = True
        Me.colTcmc.Width = 110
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
        Me.colXmmc.Width = 110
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
        'frmIcGiftHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 440)
        Me.Controls.Add(Me.dgvLs)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIcGiftHistory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "卡内套餐历史"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvLs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox
    Friend WithEvents dgvLs As System.Windows.Forms.DataGridView
    Friend WithEvents colRq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTcmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCzy As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
