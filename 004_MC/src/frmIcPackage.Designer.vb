<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcPackage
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
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton
        Me.line13 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.colPackNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPackName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUser = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colValid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRemark = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.toolStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAddNew, Me.line11, Me.cmdModify, Me.line12, Me.cmdDelete, Me.line13, Me.cmdExit})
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
        'cmdDelete
        '
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Text = "删除"
        '
        'line13
        '
        Me.line13.Name = "line13"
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
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPackNo, Me.colPackName, Me.colUser, Me.colDate, Me.colValid, Me.colRemark})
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
        'colPackName
        '
        Me.colPackName.DataPropertyName = "fpackname"
        Me.colPackName.HeaderText = "套餐名称"
        Me.colPackName.Name = "colPackName"
        Me.colPackName.Width = 200
        '
        'colUser
        '
        Me.colUser.DataPropertyName = "fuser"
        Me.colUser.HeaderText = "制定人"
        Me.colUser.Name = "colUser"
        '
        'colDate
        '
        Me.colDate.DataPropertyName = "fdate"
        Me.colDate.HeaderText = "制定日期"
        Me.colDate.Name = "colDate"
        '
        'colValid
        '
        Me.colValid.DataPropertyName = "fvalid"
        Me.colValid.HeaderText = "有效期限"
        Me.colValid.Name = "colValid"
        Me.colValid.Width = 180
        '
        'colRemark
        '
        Me.colRemark.DataPropertyName = "fremark"
        Me.colRemark.HeaderText = "备注说明"
        Me.colRemark.Name = "colRemark"
        Me.colRemark.Width = 250
        '
        'frmIcPackage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(801, 503)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.toolStrip1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "frmIcPackage"
        Me.Text = "套餐信息定义"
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
    Private WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Private WithEvents line13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents colPackNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPackName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemark As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
