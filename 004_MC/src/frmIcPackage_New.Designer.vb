<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcPackage_New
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdAddNew = New System.Windows.Forms.ToolStripButton
        Me.line11 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdModify = New System.Windows.Forms.ToolStripButton
        Me.line12 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.colPackNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colClsName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUser = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEnabled = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRemark = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.toolStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAddNew, Me.line11, Me.cmdModify, Me.line12, Me.cmdExit})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(801, 25)
        Me.toolStrip1.TabIndex = 0
        '
        'cmdAddNew
        '
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Text = "新建"
        '
        'line11
        '
        Me.line11.Name = "line11"
        '
        'cmdModify
        '
        Me.cmdModify.Name = "cmdModify"
        Me.cmdModify.Text = "修改"
        '
        'line12
        '
        Me.line12.Name = "line12"
        '
        'cmdExit
        '
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Text = "关闭"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPackNo, Me.colClsName, Me.colUser, Me.colTime, Me.colEnabled, Me.colRemark})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 10
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.TabIndex = 1
        '
        'colPackNo
        '
        Me.colPackNo.DataPropertyName = "fpackno"
        Me.colPackNo.HeaderText = "套餐编号"
        Me.colPackNo.Name = "colPackNo"
        Me.colPackNo.Width = 110
        '
        'colClsName
        '
        Me.colClsName.DataPropertyName = "fclsname"
        Me.colClsName.HeaderText = "会员级别"
        Me.colClsName.Name = "colClsName"
        Me.colClsName.Width = 120
        '
        'colUser
        '
        Me.colUser.DataPropertyName = "fcreatedusername"
        Me.colUser.HeaderText = "创建人"
        Me.colUser.Name = "colUser"
        '
        'colTime
        '
        Me.colTime.DataPropertyName = "fcreatetime"
        Me.colTime.HeaderText = "创建时间"
        Me.colTime.Name = "colTime"
        Me.colTime.Width = 130
        '
        'colEnabled
        '
        Me.colEnabled.DataPropertyName = "fenabled"
        Me.colEnabled.HeaderText = "启用"
        Me.colEnabled.Name = "colEnabled"
        Me.colEnabled.Width = 60
        '
        'colRemark
        '
        Me.colRemark.DataPropertyName = "fremark"
        Me.colRemark.HeaderText = "备注说明"
        Me.colRemark.Name = "colRemark"
        Me.colRemark.Width = 250
        '
        'frmIcPackage_New
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(801, 503)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.toolStrip1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "frmIcPackage_New"
        Me.Text = "入会套餐定义"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents cmdAddNew As System.Windows.Forms.ToolStripButton
    Private WithEvents line11 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmdModify As System.Windows.Forms.ToolStripButton
    Private WithEvents line12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents colPackNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClsName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEnabled As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemark As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
