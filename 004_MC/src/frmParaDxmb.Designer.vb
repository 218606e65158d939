<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParaDxmb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParaDxmb))
        Me.dgvmb = New System.Windows.Forms.DataGridView
        Me.colYwlb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxzt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCjr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCjsj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colNr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cbStatus = New System.Windows.Forms.CheckBox
        Me.cboKbzd = New System.Windows.Forms.ComboBox
        Me.cbokbzdz = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.txtContent = New System.Windows.Forms.TextBox
        Me.label3 = New System.Windows.Forms.Label
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.label2 = New System.Windows.Forms.Label
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.btnAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.label1 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        CType(Me.dgvmb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvmb
        '
        Me.dgvmb.AllowUserToAddRows = False
        Me.dgvmb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvmb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvmb.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colYwlb, Me.colDxzt, Me.colCjr, Me.colCjsj, Me.colStatus, Me.colNr})
        Me.dgvmb.Location = New System.Drawing.Point(9, 69)
        Me.dgvmb.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvmb.MultiSelect = False
        Me.dgvmb.Name = "dgvmb"
        Me.dgvmb.ReadOnly = True
        Me.dgvmb.RowHeadersWidth = 10
        Me.dgvmb.RowTemplate.Height = 23
        Me.dgvmb.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvmb.Size = New System.Drawing.Size(712, 153)
        Me.dgvmb.TabIndex = 226
        '
        'colYwlb
        '
        Me.colYwlb.HeaderText = "业务类别"
        Me.colYwlb.Name = "colYwlb"
        Me.colYwlb.ReadOnly = True
        '
        'colDxzt
        '
        Me.colDxzt.HeaderText = "短信主题"
        Me.colDxzt.Name = "colDxzt"
        Me.colDxzt.ReadOnly = True
        '
        'colCjr
        '
        Me.colCjr.HeaderText = "创建人"
        Me.colCjr.Name = "colCjr"
        Me.colCjr.ReadOnly = True
        '
        'colCjsj
        '
        Me.colCjsj.HeaderText = "创建时间"
        Me.colCjsj.Name = "colCjsj"
        Me.colCjsj.ReadOnly = True
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "状态"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Width = 60
        '
        'colNr
        '
        Me.colNr.HeaderText = "内容"
        Me.colNr.Name = "colNr"
        Me.colNr.ReadOnly = True
        Me.colNr.Width = 400
        '
        'cbStatus
        '
        Me.cbStatus.AutoSize = True
        Me.cbStatus.Location = New System.Drawing.Point(250, 18)
        Me.cbStatus.Name = "cbStatus"
        Me.cbStatus.Size = New System.Drawing.Size(48, 16)
        Me.cbStatus.TabIndex = 225
        Me.cbStatus.Text = "默认"
        Me.cbStatus.UseVisualStyleBackColor = True
        '
        'cboKbzd
        '
        Me.cboKbzd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKbzd.FormattingEnabled = True
        Me.cboKbzd.Location = New System.Drawing.Point(82, 40)
        Me.cboKbzd.Name = "cboKbzd"
        Me.cboKbzd.Size = New System.Drawing.Size(162, 20)
        Me.cboKbzd.TabIndex = 223
        '
        'cbokbzdz
        '
        Me.cbokbzdz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbokbzdz.FormattingEnabled = True
        Me.cbokbzdz.Location = New System.Drawing.Point(250, 40)
        Me.cbokbzdz.Name = "cbokbzdz"
        Me.cbokbzdz.Size = New System.Drawing.Size(162, 20)
        Me.cbokbzdz.TabIndex = 224
        Me.cbokbzdz.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 12)
        Me.Label4.TabIndex = 222
        Me.Label4.Text = "可 变 字 段"
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'txtContent
        '
        Me.txtContent.Location = New System.Drawing.Point(82, 66)
        Me.txtContent.MaxLength = 500
        Me.txtContent.Multiline = True
        Me.txtContent.Name = "txtContent"
        Me.txtContent.Size = New System.Drawing.Size(624, 155)
        Me.txtContent.TabIndex = 221
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(5, 66)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(71, 12)
        Me.label3.TabIndex = 220
        Me.label3.Text = "短 信 内 容"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(82, 13)
        Me.txtSubject.MaxLength = 100
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(162, 21)
        Me.txtSubject.TabIndex = 219
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(5, 16)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(71, 12)
        Me.label2.TabIndex = 218
        Me.label2.Text = "短 信 主 题"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(90, 14)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(162, 20)
        Me.cboType.TabIndex = 217
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(49, 22)
        Me.btnAdd.Text = "确定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(13, 18)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(71, 12)
        Me.label1.TabIndex = 216
        Me.label1.Text = "业 务 类 别"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAdd, Me.ToolStripSeparator1, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(729, 25)
        Me.ToolStrip1.TabIndex = 215
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboType)
        Me.GroupBox1.Controls.Add(Me.label1)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(261, 42)
        Me.GroupBox1.TabIndex = 227
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbokbzdz)
        Me.GroupBox2.Controls.Add(Me.label2)
        Me.GroupBox2.Controls.Add(Me.cbStatus)
        Me.GroupBox2.Controls.Add(Me.txtSubject)
        Me.GroupBox2.Controls.Add(Me.cboKbzd)
        Me.GroupBox2.Controls.Add(Me.label3)
        Me.GroupBox2.Controls.Add(Me.txtContent)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 220)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(712, 228)
        Me.GroupBox2.TabIndex = 228
        Me.GroupBox2.TabStop = False
        '
        'frmParaDxmb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 453)
        Me.Controls.Add(Me.dgvmb)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmParaDxmb"
        Me.Text = "短信模板定义"
        CType(Me.dgvmb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvmb As System.Windows.Forms.DataGridView
    Friend WithEvents colYwlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxzt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCjr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCjsj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbStatus As System.Windows.Forms.CheckBox
    Friend WithEvents cboKbzd As System.Windows.Forms.ComboBox
    Friend WithEvents cbokbzdz As System.Windows.Forms.ComboBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Private WithEvents txtContent As System.Windows.Forms.TextBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents txtSubject As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
