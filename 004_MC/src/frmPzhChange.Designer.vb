<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPzhChange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPzhChange))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LblZf = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnOk = New System.Windows.Forms.ToolStripButton
        Me.lblLine1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnExit = New System.Windows.Forms.ToolStripButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtOldPzh = New System.Windows.Forms.TextBox
        Me.TxtNewPzh = New System.Windows.Forms.TextBox
        Me.Txtsm = New System.Windows.Forms.TextBox
        Me.GroupBox3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(44, 69)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(729, 103)
        Me.GroupBox3.TabIndex = 420
        Me.GroupBox3.TabStop = False
        '
        'LblZf
        '
        Me.LblZf.AutoSize = True
        Me.LblZf.Location = New System.Drawing.Point(44, 44)
        Me.LblZf.Name = "LblZf"
        Me.LblZf.Size = New System.Drawing.Size(335, 12)
        Me.LblZf.TabIndex = 421
        Me.LblZf.Text = "说明：客户车辆牌照发生变更时,此处变更只变更会员相关牌照"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnOk, Me.lblLine1, Me.BtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(804, 25)
        Me.ToolStrip1.TabIndex = 422
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnOk
        '
        Me.BtnOk.Image = CType(resources.GetObject("BtnOk.Image"), System.Drawing.Image)
        Me.BtnOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(49, 22)
        Me.BtnOk.Text = "确定"
        '
        'lblLine1
        '
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(6, 25)
        '
        'BtnExit
        '
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(49, 22)
        Me.BtnExit.Text = "关闭"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(70, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 423
        Me.Label1.Text = "原牌照号(*)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(251, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 424
        Me.Label2.Text = "新牌照号(*)"
        '
        'TxtOldPzh
        '
        Me.TxtOldPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtOldPzh.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtOldPzh.Location = New System.Drawing.Point(142, 110)
        Me.TxtOldPzh.MaxLength = 14
        Me.TxtOldPzh.Name = "TxtOldPzh"
        Me.TxtOldPzh.Size = New System.Drawing.Size(113, 21)
        Me.TxtOldPzh.TabIndex = 0
        '
        'TxtNewPzh
        '
        Me.TxtNewPzh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNewPzh.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtNewPzh.Location = New System.Drawing.Point(372, 110)
        Me.TxtNewPzh.MaxLength = 14
        Me.TxtNewPzh.Name = "TxtNewPzh"
        Me.TxtNewPzh.Size = New System.Drawing.Size(113, 21)
        Me.TxtNewPzh.TabIndex = 1
        '
        'Txtsm
        '
        Me.Txtsm.Location = New System.Drawing.Point(45, 176)
        Me.Txtsm.Multiline = True
        Me.Txtsm.Name = "Txtsm"
        Me.Txtsm.ReadOnly = True
        Me.Txtsm.Size = New System.Drawing.Size(727, 248)
        Me.Txtsm.TabIndex = 425
        '
        'frmPzhChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 434)
        Me.Controls.Add(Me.Txtsm)
        Me.Controls.Add(Me.TxtNewPzh)
        Me.Controls.Add(Me.TxtOldPzh)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.LblZf)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "frmPzhChange"
        Me.Text = "车辆牌照号更改"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LblZf As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblLine1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtOldPzh As System.Windows.Forms.TextBox
    Friend WithEvents TxtNewPzh As System.Windows.Forms.TextBox
    Friend WithEvents Txtsm As System.Windows.Forms.TextBox
End Class
