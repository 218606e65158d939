<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmquery_servicehis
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmquery_servicehis))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPzh = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDph = New System.Windows.Forms.TextBox
        Me.dgvWts = New System.Windows.Forms.DataGridView
        Me.colWtsh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXlrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colXllx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colYwjd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colGls = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colJsdjh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colJsrq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colZje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvWts, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GroupBox1.Controls.Add(Me.txtPzh)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDph)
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
        Me.Label1.Text = "牌照号"
        '
        'txtPzh
        '
        Me.txtPzh.Location = New System.Drawing.Point(66, 16)
        Me.txtPzh.ReadOnly = True
        Me.txtPzh.Name = "txtPzh"
        Me.txtPzh.Size = New System.Drawing.Size(120, 21)
        Me.txtPzh.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(210, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "底盘号"
        '
        'txtDph
        '
        Me.txtDph.Location = New System.Drawing.Point(264, 16)
        Me.txtDph.ReadOnly = True
        Me.txtDph.Name = "txtDph"
        Me.txtDph.Size = New System.Drawing.Size(160, 21)
        Me.txtDph.TabIndex = 5
        '
        'dgvWts
        '
        Me.dgvWts.AllowUserToAddRows = False
        Me.dgvWts.AllowUserToDeleteRows = False
        Me.dgvWts.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvWts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colWtsh, Me.colXlrq, Me.colXllx, Me.colYwjd, Me.colGls, Me.colJsdjh, Me.colJsrq, Me.colZje})
        Me.dgvWts.ReadOnly = True
        Me.dgvWts.RowHeadersWidth = 30
        Me.dgvWts.RowTemplate.Height = 23
        Me.dgvWts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvWts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvWts.Location = New System.Drawing.Point(0, 78)
        Me.dgvWts.Name = "dgvWts"
        Me.dgvWts.Size = New System.Drawing.Size(780, 362)
        Me.dgvWts.TabIndex = 6
        '
        'colWtsh
        '
        Me.colWtsh.HeaderText = "委托书号"
        Me.colWtsh.Name = "colWtsh"
        Me.colWtsh.ReadOnly = True
        Me.colWtsh.Width = 100
        '
        'colXlrq
        '
        Me.colXlrq.HeaderText = "修理日期"
        Me.colXlrq.Name = "colXlrq"
        Me.colXlrq.ReadOnly = True
        Me.colXlrq.Width = 90
        '
        'colXllx
        '
        Me.colXllx.HeaderText = "修理类型"
        Me.colXllx.Name = "colXllx"
        Me.colXllx.ReadOnly = True
        Me.colXllx.Width = 90
        '
        'colYwjd
        '
        Me.colYwjd.HeaderText = "业务接待"
        Me.colYwjd.Name = "colYwjd"
        Me.colYwjd.ReadOnly = True
        Me.colYwjd.Width = 90
        '
        'colGls
        '
        Me.colGls.HeaderText = "公里数"
        Me.colGls.Name = "colGls"
        Me.colGls.ReadOnly = True
        Me.colGls.Width = 70
        '
        'colJsdjh
        '
        Me.colJsdjh.HeaderText = "结算单号"
        Me.colJsdjh.Name = "colJsdjh"
        Me.colJsdjh.ReadOnly = True
        Me.colJsdjh.Width = 100
        '
        'colJsrq
        '
        Me.colJsrq.HeaderText = "结算日期"
        Me.colJsrq.Name = "colJsrq"
        Me.colJsrq.ReadOnly = True
        Me.colJsrq.Width = 90
        '
        'colZje
        '
        Me.colZje.HeaderText = "总金额"
        Me.colZje.Name = "colZje"
        Me.colZje.ReadOnly = True
        Me.colZje.Width = 90
        '
        'frmquery_servicehis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 440)
        Me.Controls.Add(Me.dgvWts)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmquery_servicehis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "维修历史查询"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvWts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPzh As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDph As System.Windows.Forms.TextBox
    Friend WithEvents dgvWts As System.Windows.Forms.DataGridView
    Friend WithEvents colWtsh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYwjd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGls As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJsdjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJsrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colZje As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
