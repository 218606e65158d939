<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParaSecure_AddUser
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParaSecure_AddUser))
        Me.grdUser = New System.Windows.Forms.DataGridView
        Me.colgh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colZw = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdOk = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdCancel = New System.Windows.Forms.ToolStripButton
        Me.btnDms = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        CType(Me.grdUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdUser
        '
        Me.grdUser.AllowUserToAddRows = False
        Me.grdUser.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdUser.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdUser.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colgh, Me.colXm, Me.colBm, Me.colZw})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUser.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdUser.Location = New System.Drawing.Point(1, 32)
        Me.grdUser.MultiSelect = False
        Me.grdUser.Name = "grdUser"
        Me.grdUser.ReadOnly = True
        Me.grdUser.RowHeadersWidth = 10
        Me.grdUser.RowTemplate.Height = 23
        Me.grdUser.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUser.Size = New System.Drawing.Size(570, 290)
        Me.grdUser.TabIndex = 0
        '
        'colgh
        '
        Me.colgh.HeaderText = "工号"
        Me.colgh.Name = "colgh"
        Me.colgh.ReadOnly = True
        Me.colgh.Width = 65
        '
        'colXm
        '
        Me.colXm.HeaderText = "员工姓名"
        Me.colXm.Name = "colXm"
        Me.colXm.ReadOnly = True
        Me.colXm.Width = 140
        '
        'colBm
        '
        Me.colBm.HeaderText = "所属部门"
        Me.colBm.Name = "colBm"
        Me.colBm.ReadOnly = True
        Me.colBm.Width = 140
        '
        'colZw
        '
        Me.colZw.HeaderText = "职务"
        Me.colZw.Name = "colZw"
        Me.colZw.ReadOnly = True
        Me.colZw.Width = 140
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdOk, Me.toolStripSeparator3, Me.btnDms, Me.ToolStripSeparator1, Me.cmdCancel})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(574, 27)
        Me.toolStrip1.TabIndex = 294
        Me.toolStrip1.Text = "toolStrip1"
        '
        'cmdOk
        '
        Me.cmdOk.Image = CType(resources.GetObject("cmdOk.Image"), System.Drawing.Image)
        Me.cmdOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(56, 24)
        Me.cmdOk.Text = "确定"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'cmdCancel
        '
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(56, 24)
        Me.cmdCancel.Text = "关闭"
        '
        'btnDms
        '
        Me.btnDms.Enabled = False
        Me.btnDms.Image = CType(resources.GetObject("btnDms.Image"), System.Drawing.Image)
        Me.btnDms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDms.Name = "btnDms"
        Me.btnDms.Size = New System.Drawing.Size(132, 24)
        Me.btnDms.Text = "同步DMS职工信息"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'frmParaSecure_AddUser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(574, 325)
        Me.ControlBox = False
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.grdUser)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmParaSecure_AddUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "操作员选择"
        CType(Me.grdUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdUser As System.Windows.Forms.DataGridView
    Friend WithEvents colgh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colZw As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents cmdOk As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents btnDms As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
