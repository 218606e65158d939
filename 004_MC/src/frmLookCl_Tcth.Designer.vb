<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookCl_Tcth
    Inherits FormBasePage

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookCl_Tcth))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_query = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_back = New System.Windows.Forms.ToolStripButton()
        Me.txt_pydm = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_dph = New System.Windows.Forms.TextBox()
        Me.txt_pzh = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgv_CL = New System.Windows.Forms.DataGridView()
        Me.col_pzh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_dph = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_khh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_khmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.toolStrip1.SuspendLayout()
        CType(Me.dgv_CL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_query, Me.toolStripSeparator1, Me.btn_back})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(637, 27)
        Me.toolStrip1.TabIndex = 318
        Me.toolStrip1.Text = "toolStrip1"
        '
        'btn_query
        '
        Me.btn_query.Image = CType(resources.GetObject("btn_query.Image"), System.Drawing.Image)
        Me.btn_query.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_query.Name = "btn_query"
        Me.btn_query.Size = New System.Drawing.Size(56, 24)
        Me.btn_query.Text = "查询"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btn_back
        '
        Me.btn_back.Image = CType(resources.GetObject("btn_back.Image"), System.Drawing.Image)
        Me.btn_back.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_back.Name = "btn_back"
        Me.btn_back.Size = New System.Drawing.Size(56, 24)
        Me.btn_back.Text = "关闭"
        '
        'txt_pydm
        '
        Me.txt_pydm.Location = New System.Drawing.Point(425, 13)
        Me.txt_pydm.MaxLength = 14
        Me.txt_pydm.Name = "txt_pydm"
        Me.txt_pydm.Size = New System.Drawing.Size(108, 21)
        Me.txt_pydm.TabIndex = 313
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(342, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 317
        Me.Label3.Text = "车主拼音代码"
        '
        'txt_dph
        '
        Me.txt_dph.Location = New System.Drawing.Point(196, 13)
        Me.txt_dph.MaxLength = 17
        Me.txt_dph.Name = "txt_dph"
        Me.txt_dph.Size = New System.Drawing.Size(142, 21)
        Me.txt_dph.TabIndex = 312
        '
        'txt_pzh
        '
        Me.txt_pzh.Location = New System.Drawing.Point(56, 13)
        Me.txt_pzh.MaxLength = 14
        Me.txt_pzh.Name = "txt_pzh"
        Me.txt_pzh.Size = New System.Drawing.Size(85, 21)
        Me.txt_pzh.TabIndex = 311
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(146, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 315
        Me.Label2.Text = "底盘号"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 316
        Me.Label1.Text = "牌照号"
        '
        'dgv_CL
        '
        Me.dgv_CL.AllowUserToAddRows = False
        Me.dgv_CL.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_CL.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv_CL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_CL.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col_pzh, Me.col_dph, Me.col_khh, Me.col_khmc})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_CL.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv_CL.Location = New System.Drawing.Point(3, 67)
        Me.dgv_CL.MultiSelect = False
        Me.dgv_CL.Name = "dgv_CL"
        Me.dgv_CL.ReadOnly = True
        Me.dgv_CL.RowHeadersWidth = 10
        Me.dgv_CL.RowTemplate.Height = 23
        Me.dgv_CL.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_CL.Size = New System.Drawing.Size(622, 289)
        Me.dgv_CL.TabIndex = 314
        '
        'col_pzh
        '
        Me.col_pzh.HeaderText = "牌照号"
        Me.col_pzh.Name = "col_pzh"
        Me.col_pzh.ReadOnly = True
        Me.col_pzh.Width = 110
        '
        'col_dph
        '
        Me.col_dph.HeaderText = "底盘号"
        Me.col_dph.Name = "col_dph"
        Me.col_dph.ReadOnly = True
        Me.col_dph.Width = 150
        '
        'col_khh
        '
        Me.col_khh.HeaderText = "客户号"
        Me.col_khh.Name = "col_khh"
        Me.col_khh.ReadOnly = True
        Me.col_khh.Width = 110
        '
        'col_khmc
        '
        Me.col_khmc.HeaderText = "客户名称"
        Me.col_khmc.Name = "col_khmc"
        Me.col_khmc.ReadOnly = True
        Me.col_khmc.Width = 252
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_pzh)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_pydm)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt_dph)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(547, 40)
        Me.GroupBox1.TabIndex = 319
        Me.GroupBox1.TabStop = False
        '
        'frmLookCl_Tcth
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(637, 368)
        Me.ControlBox = False
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.dgv_CL)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookCl_Tcth"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "车辆信息查询"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        CType(Me.dgv_CL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents btn_query As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_back As System.Windows.Forms.ToolStripButton
    Friend WithEvents txt_pydm As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_dph As System.Windows.Forms.TextBox
    Friend WithEvents txt_pzh As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgv_CL As System.Windows.Forms.DataGridView
    Friend WithEvents col_pzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_dph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_khh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_khmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
