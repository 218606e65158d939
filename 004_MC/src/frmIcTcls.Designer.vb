<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcTcls
    Inherits FormBasePage

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcTcls))
        Me.DgvTcxs = New System.Windows.Forms.DataGridView()
        Me.Colxmlb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colxmmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Coldj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colxmsl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colxfjzrq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCzy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCzsj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colbzsm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnBack = New System.Windows.Forms.ToolStripButton()
        Me.txtTotalJf = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtGsq = New System.Windows.Forms.TextBox()
        Me.Lblknjf = New System.Windows.Forms.Label()
        Me.Lblgsq = New System.Windows.Forms.Label()
        Me.LblJe = New System.Windows.Forms.Label()
        Me.LblDjq = New System.Windows.Forms.Label()
        Me.TxtJf = New System.Windows.Forms.TextBox()
        Me.TxtDjq = New System.Windows.Forms.TextBox()
        Me.TxtJe = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DgvTcxs
        '
        Me.DgvTcxs.AllowUserToAddRows = False
        Me.DgvTcxs.AllowUserToDeleteRows = False
        Me.DgvTcxs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvTcxs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTcxs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Colxmlb, Me.Colxmmc, Me.Coldj, Me.Colxmsl, Me.Colxfjzrq, Me.colCzy, Me.colCzsj, Me.Colbzsm})
        Me.DgvTcxs.Location = New System.Drawing.Point(6, 67)
        Me.DgvTcxs.Name = "DgvTcxs"
        Me.DgvTcxs.ReadOnly = True
        Me.DgvTcxs.RowHeadersWidth = 50
        Me.DgvTcxs.RowTemplate.Height = 23
        Me.DgvTcxs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvTcxs.Size = New System.Drawing.Size(909, 440)
        Me.DgvTcxs.TabIndex = 158
        '
        'Colxmlb
        '
        Me.Colxmlb.HeaderText = "类别"
        Me.Colxmlb.Name = "Colxmlb"
        Me.Colxmlb.ReadOnly = True
        Me.Colxmlb.Width = 80
        '
        'Colxmmc
        '
        Me.Colxmmc.HeaderText = "项目名称"
        Me.Colxmmc.Name = "Colxmmc"
        Me.Colxmmc.ReadOnly = True
        '
        'Coldj
        '
        Me.Coldj.HeaderText = "单价"
        Me.Coldj.Name = "Coldj"
        Me.Coldj.ReadOnly = True
        Me.Coldj.Width = 60
        '
        'Colxmsl
        '
        Me.Colxmsl.HeaderText = "项目数量"
        Me.Colxmsl.Name = "Colxmsl"
        Me.Colxmsl.ReadOnly = True
        Me.Colxmsl.Width = 90
        '
        'Colxfjzrq
        '
        Me.Colxfjzrq.HeaderText = "有效期"
        Me.Colxfjzrq.Name = "Colxfjzrq"
        Me.Colxfjzrq.ReadOnly = True
        Me.Colxfjzrq.Width = 110
        '
        'colCzy
        '
        Me.colCzy.HeaderText = "经手人"
        Me.colCzy.Name = "colCzy"
        Me.colCzy.ReadOnly = True
        Me.colCzy.Width = 90
        '
        'colCzsj
        '
        Me.colCzsj.HeaderText = "操作时间"
        Me.colCzsj.Name = "colCzsj"
        Me.colCzsj.ReadOnly = True
        Me.colCzsj.Width = 120
        '
        'Colbzsm
        '
        Me.Colbzsm.HeaderText = "备注说明"
        Me.Colbzsm.Name = "Colbzsm"
        Me.Colbzsm.ReadOnly = True
        Me.Colbzsm.Width = 500
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint, Me.ToolStripSeparator2, Me.btnBack})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(919, 25)
        Me.ToolStrip1.TabIndex = 165
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(49, 22)
        Me.btnPrint.Text = "导出"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnBack
        '
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(49, 22)
        Me.btnBack.Text = "关闭"
        '
        'txtTotalJf
        '
        Me.txtTotalJf.Location = New System.Drawing.Point(130, 12)
        Me.txtTotalJf.Name = "txtTotalJf"
        Me.txtTotalJf.ReadOnly = True
        Me.txtTotalJf.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalJf.TabIndex = 176
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(74, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 175
        Me.Label15.Text = "累计积分"
        '
        'TxtGsq
        '
        Me.TxtGsq.Location = New System.Drawing.Point(643, 12)
        Me.TxtGsq.Name = "TxtGsq"
        Me.TxtGsq.ReadOnly = True
        Me.TxtGsq.Size = New System.Drawing.Size(100, 21)
        Me.TxtGsq.TabIndex = 172
        '
        'Lblknjf
        '
        Me.Lblknjf.AutoSize = True
        Me.Lblknjf.Location = New System.Drawing.Point(247, 16)
        Me.Lblknjf.Name = "Lblknjf"
        Me.Lblknjf.Size = New System.Drawing.Size(53, 12)
        Me.Lblknjf.TabIndex = 167
        Me.Lblknjf.Text = "积    分"
        '
        'Lblgsq
        '
        Me.Lblgsq.AutoSize = True
        Me.Lblgsq.Location = New System.Drawing.Point(587, 16)
        Me.Lblgsq.Name = "Lblgsq"
        Me.Lblgsq.Size = New System.Drawing.Size(53, 12)
        Me.Lblgsq.TabIndex = 168
        Me.Lblgsq.Text = "工 时 券"
        '
        'LblJe
        '
        Me.LblJe.AutoSize = True
        Me.LblJe.Location = New System.Drawing.Point(757, 16)
        Me.LblJe.Name = "LblJe"
        Me.LblJe.Size = New System.Drawing.Size(53, 12)
        Me.LblJe.TabIndex = 170
        Me.LblJe.Text = "现    金"
        '
        'LblDjq
        '
        Me.LblDjq.AutoSize = True
        Me.LblDjq.Location = New System.Drawing.Point(418, 16)
        Me.LblDjq.Name = "LblDjq"
        Me.LblDjq.Size = New System.Drawing.Size(53, 12)
        Me.LblDjq.TabIndex = 171
        Me.LblDjq.Text = "代 金 券"
        '
        'TxtJf
        '
        Me.TxtJf.Location = New System.Drawing.Point(304, 12)
        Me.TxtJf.Name = "TxtJf"
        Me.TxtJf.ReadOnly = True
        Me.TxtJf.Size = New System.Drawing.Size(100, 21)
        Me.TxtJf.TabIndex = 166
        '
        'TxtDjq
        '
        Me.TxtDjq.Location = New System.Drawing.Point(474, 12)
        Me.TxtDjq.Name = "TxtDjq"
        Me.TxtDjq.ReadOnly = True
        Me.TxtDjq.Size = New System.Drawing.Size(100, 21)
        Me.TxtDjq.TabIndex = 169
        '
        'TxtJe
        '
        Me.TxtJe.Location = New System.Drawing.Point(813, 12)
        Me.TxtJe.Name = "TxtJe"
        Me.TxtJe.ReadOnly = True
        Me.TxtJe.Size = New System.Drawing.Size(92, 21)
        Me.TxtJe.TabIndex = 173
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(6, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 174
        Me.Label37.Text = "当前余额"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtJe)
        Me.GroupBox1.Controls.Add(Me.txtTotalJf)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.TxtDjq)
        Me.GroupBox1.Controls.Add(Me.TxtGsq)
        Me.GroupBox1.Controls.Add(Me.TxtJf)
        Me.GroupBox1.Controls.Add(Me.Lblknjf)
        Me.GroupBox1.Controls.Add(Me.LblDjq)
        Me.GroupBox1.Controls.Add(Me.Lblgsq)
        Me.GroupBox1.Controls.Add(Me.LblJe)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(912, 38)
        Me.GroupBox1.TabIndex = 177
        Me.GroupBox1.TabStop = False
        '
        'frmIcTcls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(919, 512)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.DgvTcxs)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIcTcls"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "卡内套餐历史"
        CType(Me.DgvTcxs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DgvTcxs As System.Windows.Forms.DataGridView
    Friend WithEvents Coltcbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Colxmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coldj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxfjzrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCzy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCzsj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtGsq As System.Windows.Forms.TextBox
    Friend WithEvents Lblknjf As System.Windows.Forms.Label
    Friend WithEvents Lblgsq As System.Windows.Forms.Label
    Friend WithEvents LblJe As System.Windows.Forms.Label
    Friend WithEvents LblDjq As System.Windows.Forms.Label
    Friend WithEvents TxtJf As System.Windows.Forms.TextBox
    Friend WithEvents TxtDjq As System.Windows.Forms.TextBox
    Friend WithEvents TxtJe As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
