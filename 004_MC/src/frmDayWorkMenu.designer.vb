Imports MC
Namespace Global.MC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDayWorkMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDayWorkMenu))
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btn_ok = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_back = New System.Windows.Forms.ToolStripButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnLeft = New System.Windows.Forms.Button
        Me.btnRight = New System.Windows.Forms.Button
        Me.btnAllLeft = New System.Windows.Forms.Button
        Me.btnAllRight = New System.Windows.Forms.Button
        Me.LBLeft = New System.Windows.Forms.ListBox
        Me.LbRight = New System.Windows.Forms.ListBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_ok, Me.toolStripSeparator1, Me.btn_back})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(808, 27)
        Me.toolStrip1.TabIndex = 237
        Me.toolStrip1.Text = "toolStrip1"
        '
        'btn_ok
        '
        Me.btn_ok.Image = CType(resources.GetObject("btn_ok.Image"), System.Drawing.Image)
        Me.btn_ok.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(56, 24)
        Me.btn_ok.Text = "确定"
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 238
        Me.Label1.Text = "我的所有功能"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(464, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 239
        Me.Label2.Text = "我的工作台"
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLeft.Location = New System.Drawing.Point(364, 137)
        Me.btnLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(72, 28)
        Me.btnLeft.TabIndex = 298
        Me.btnLeft.Text = ">"
        Me.btnLeft.UseVisualStyleBackColor = True
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRight.Location = New System.Drawing.Point(364, 216)
        Me.btnRight.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(72, 28)
        Me.btnRight.TabIndex = 299
        Me.btnRight.Text = "<"
        Me.btnRight.UseVisualStyleBackColor = True
        '
        'btnAllLeft
        '
        Me.btnAllLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAllLeft.Location = New System.Drawing.Point(322, 487)
        Me.btnAllLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAllLeft.Name = "btnAllLeft"
        Me.btnAllLeft.Size = New System.Drawing.Size(137, 38)
        Me.btnAllLeft.TabIndex = 300
        Me.btnAllLeft.Text = "——>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "——>"
        Me.btnAllLeft.UseVisualStyleBackColor = True
        Me.btnAllLeft.Visible = False
        '
        'btnAllRight
        '
        Me.btnAllRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAllRight.Location = New System.Drawing.Point(364, 303)
        Me.btnAllRight.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAllRight.Name = "btnAllRight"
        Me.btnAllRight.Size = New System.Drawing.Size(72, 28)
        Me.btnAllRight.TabIndex = 301
        Me.btnAllRight.Text = "<<"
        Me.btnAllRight.UseVisualStyleBackColor = True
        '
        'LBLeft
        '
        Me.LBLeft.FormattingEnabled = True
        Me.LBLeft.ItemHeight = 12
        Me.LBLeft.Location = New System.Drawing.Point(4, 69)
        Me.LBLeft.Name = "LBLeft"
        Me.LBLeft.Size = New System.Drawing.Size(311, 412)
        Me.LBLeft.TabIndex = 302
        '
        'LbRight
        '
        Me.LbRight.FormattingEnabled = True
        Me.LbRight.ItemHeight = 12
        Me.LbRight.Location = New System.Drawing.Point(466, 69)
        Me.LbRight.Name = "LbRight"
        Me.LbRight.Size = New System.Drawing.Size(300, 412)
        Me.LbRight.TabIndex = 303
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(85, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 12)
        Me.Label12.TabIndex = 363
        Me.Label12.Text = "注:双击选中"
        '
        'frmDayWorkMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 491)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.LbRight)
        Me.Controls.Add(Me.LBLeft)
        Me.Controls.Add(Me.btnAllRight)
        Me.Controls.Add(Me.btnAllLeft)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.toolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmDayWorkMenu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "工作台定义"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents btn_ok As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_back As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnAllLeft As System.Windows.Forms.Button
    Friend WithEvents btnAllRight As System.Windows.Forms.Button
    Friend WithEvents LBLeft As System.Windows.Forms.ListBox
    Friend WithEvents LbRight As System.Windows.Forms.ListBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
End Namespace
