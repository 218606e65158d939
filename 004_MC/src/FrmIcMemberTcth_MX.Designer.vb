<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIcMemberTcth_MX
    Inherits MC.FormBasePage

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIcMemberTcth_MX))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.colBz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.DgvTcmx = New System.Windows.Forms.DataGridView
        Me.colDjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTcmx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXmlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXmmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colYxq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DgvTcmx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(873, 25)
        Me.ToolStrip1.TabIndex = 323
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'colBz
        '
        Me.colBz.HeaderText = "备注"
        Me.colBz.Name = "colBz"
        Me.colBz.ReadOnly = True
        Me.colBz.Width = 300
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(7, 388)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 12)
        Me.Label1.TabIndex = 322
        Me.Label1.Text = "备注：对于已经消费部分的套餐，不予退回"
        '
        'DgvTcmx
        '
        Me.DgvTcmx.AllowUserToAddRows = False
        Me.DgvTcmx.AllowUserToDeleteRows = False
        Me.DgvTcmx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvTcmx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTcmx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDjh, Me.colTcmx, Me.colXmlb, Me.colXmmc, Me.colSl, Me.colYxq, Me.colBz})
        Me.DgvTcmx.Location = New System.Drawing.Point(7, 34)
        Me.DgvTcmx.Name = "DgvTcmx"
        Me.DgvTcmx.RowHeadersWidth = 40
        Me.DgvTcmx.RowTemplate.Height = 23
        Me.DgvTcmx.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvTcmx.Size = New System.Drawing.Size(859, 345)
        Me.DgvTcmx.TabIndex = 321
        '
        'colDjh
        '
        Me.colDjh.HeaderText = "套餐编号"
        Me.colDjh.Name = "colDjh"
        Me.colDjh.ReadOnly = True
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
        'FrmIcMemberTcth_MX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 405)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DgvTcmx)
        Me.Name = "FrmIcMemberTcth_MX"
        Me.Text = "套餐明细"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DgvTcmx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents colBz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DgvTcmx As System.Windows.Forms.DataGridView
    Friend WithEvents colDjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTcmx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYxq As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
