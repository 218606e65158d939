<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcItem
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
        Me.colItemNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPydm = New System.Windows.Forms.DataGridViewTextBoxColumn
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
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItemNo, Me.colItemName, Me.colPydm, Me.colRemark})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 10
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.TabIndex = 1
        '
        'colItemNo
        '
        Me.colItemNo.DataPropertyName = "fitemno"
        Me.colItemNo.HeaderText = "礼品编号"
        Me.colItemNo.Name = "colItemNo"
        Me.colItemNo.Width = 100
        '
        'colItemName
        '
        Me.colItemName.DataPropertyName = "fitemname"
        Me.colItemName.HeaderText = "礼品名称"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.Width = 200
        '
        'colPydm
        '
        Me.colPydm.DataPropertyName = "fitempydm"
        Me.colPydm.HeaderText = "拼音代码"
        Me.colPydm.Name = "colPydm"
        '
        'colRemark
        '
        Me.colRemark.DataPropertyName = "fremark"
        Me.colRemark.HeaderText = "备注说明"
        Me.colRemark.Name = "colRemark"
        Me.colRemark.Width = 300
        '
        'frmIcItem
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(801, 503)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.toolStrip1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "frmIcItem"
        Me.Text = "礼品信息定义"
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
    Friend WithEvents colItemNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPydm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemark As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
