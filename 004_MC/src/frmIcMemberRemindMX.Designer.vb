<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcMemberRemindMX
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcMemberRemindMX))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.dgvMx = New System.Windows.Forms.DataGridView
        Me.colmcardno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colkhmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colpzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmobile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colclsname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvMx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint, Me.ToolStripSeparator1, Me.btnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(50, 22)
        Me.btnPrint.Text = "导出"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 22)
        Me.btnExit.Text = "退出"
        '
        'dgvMx
        '
        Me.dgvMx.AllowUserToAddRows = False
        Me.dgvMx.AllowUserToDeleteRows = False
        Me.dgvMx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvMx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colmcardno, Me.colkhmc, Me.colpzh, Me.colmobile, Me.colclsname, Me.colrq})
        Me.dgvMx.ReadOnly = True
        Me.dgvMx.RowHeadersWidth = 30
        Me.dgvMx.RowTemplate.Height = 23
        Me.dgvMx.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMx.Location = New System.Drawing.Point(0, 25)
        Me.dgvMx.Name = "dgvMx"
        Me.dgvMx.Size = New System.Drawing.Size(760, 415)
        Me.dgvMx.TabIndex = 1
        '
        'colmcardno
        '
        Me.colmcardno.HeaderText = "会员卡号"
        Me.colmcardno.Name = "colmcardno"
        Me.colmcardno.ReadOnly = True
        Me.colmcardno.Width = 100
        '
        'colkhmc
        '
        Me.colkhmc.HeaderText = "会员姓名"
        Me.colkhmc.Name = "colkhmc"
        Me.colkhmc.ReadOnly = True
        Me.colkhmc.Width = 90
        '
        'colpzh
        '
        Me.colpzh.HeaderText = "牌照号"
        Me.colpzh.Name = "colpzh"
        Me.colpzh.ReadOnly = True
        Me.colpzh.Width = 90
        '
        'colmobile
        '
        Me.colmobile.HeaderText = "手机号码"
        Me.colmobile.Name = "colmobile"
        Me.colmobile.ReadOnly = True
        Me.colmobile.Width = 100
        '
        'colclsname
        '
        Me.colclsname.HeaderText = "会员级别"
        Me.colclsname.Name = "colclsname"
        Me.colclsname.ReadOnly = True
        Me.colclsname.Width = 90
        '
        'colrq
        '
        Me.colrq.HeaderText = "日期"
        Me.colrq.Name = "colrq"
        Me.colrq.ReadOnly = True
        Me.colrq.Width = 100
        '
        'frmIcMemberRemindMX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 440)
        Me.Controls.Add(Me.dgvMx)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIcMemberRemindMX"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "会员提醒"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvMx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvMx As System.Windows.Forms.DataGridView
    Friend WithEvents colmcardno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colkhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colpzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colclsname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colrq As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
