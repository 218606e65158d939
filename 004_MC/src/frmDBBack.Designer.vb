<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBBack
    Inherits FormBasePage

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBBack))
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cmd_sure = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmd_cancel = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDatabaseHuiyuan = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAddressHuiyuan = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.txtContent = New System.Windows.Forms.TextBox()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.toolStrip1.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmd_sure, Me.ToolStripSeparator1, Me.cmd_cancel})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(796, 27)
        Me.toolStrip1.TabIndex = 33
        Me.toolStrip1.Text = "toolStrip1"
        '
        'cmd_sure
        '
        Me.cmd_sure.Image = CType(resources.GetObject("cmd_sure.Image"), System.Drawing.Image)
        Me.cmd_sure.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_sure.Name = "cmd_sure"
        Me.cmd_sure.Size = New System.Drawing.Size(56, 24)
        Me.cmd_sure.Text = "备份"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'cmd_cancel
        '
        Me.cmd_cancel.Image = CType(resources.GetObject("cmd_cancel.Image"), System.Drawing.Image)
        Me.cmd_cancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(56, 24)
        Me.cmd_cancel.Text = "关闭"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(27, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(539, 12)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = vbTab & "注：数据库备份完毕后，为了保证备份数据库的安全性，建议将当前备份同时拷贝至其他安全的地方!"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.txtDatabaseHuiyuan)
        Me.groupBox1.Controls.Add(Me.Label8)
        Me.groupBox1.Controls.Add(Me.txtAddressHuiyuan)
        Me.groupBox1.Controls.Add(Me.Label6)
        Me.groupBox1.Controls.Add(Me.txtAddress)
        Me.groupBox1.Controls.Add(Me.label5)
        Me.groupBox1.Controls.Add(Me.txtContent)
        Me.groupBox1.Controls.Add(Me.txtPwd)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.txtId)
        Me.groupBox1.Controls.Add(Me.label4)
        Me.groupBox1.Controls.Add(Me.txtDatabase)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Controls.Add(Me.txtServer)
        Me.groupBox1.Controls.Add(Me.Label7)
        Me.groupBox1.Location = New System.Drawing.Point(29, 70)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(672, 465)
        Me.groupBox1.TabIndex = 49
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "备份数据库"
        '
        'txtDatabaseHuiyuan
        '
        Me.txtDatabaseHuiyuan.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtDatabaseHuiyuan.Enabled = False
        Me.txtDatabaseHuiyuan.Location = New System.Drawing.Point(312, 54)
        Me.txtDatabaseHuiyuan.Name = "txtDatabaseHuiyuan"
        Me.txtDatabaseHuiyuan.Size = New System.Drawing.Size(120, 21)
        Me.txtDatabaseHuiyuan.TabIndex = 62
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(241, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "会员数据库"
        '
        'txtAddressHuiyuan
        '
        Me.txtAddressHuiyuan.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtAddressHuiyuan.Enabled = False
        Me.txtAddressHuiyuan.Location = New System.Drawing.Point(124, 152)
        Me.txtAddressHuiyuan.Name = "txtAddressHuiyuan"
        Me.txtAddressHuiyuan.Size = New System.Drawing.Size(532, 21)
        Me.txtAddressHuiyuan.TabIndex = 60
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 12)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "会员数据库备份路径"
        '
        'txtAddress
        '
        Me.txtAddress.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtAddress.Enabled = False
        Me.txtAddress.Location = New System.Drawing.Point(124, 108)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(532, 21)
        Me.txtAddress.TabIndex = 58
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(6, 111)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(113, 12)
        Me.label5.TabIndex = 57
        Me.label5.Text = "基本数据库备份路径"
        '
        'txtContent
        '
        Me.txtContent.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContent.Enabled = False
        Me.txtContent.ForeColor = System.Drawing.Color.Red
        Me.txtContent.Location = New System.Drawing.Point(8, 196)
        Me.txtContent.Multiline = True
        Me.txtContent.Name = "txtContent"
        Me.txtContent.Size = New System.Drawing.Size(648, 252)
        Me.txtContent.TabIndex = 56
        '
        'txtPwd
        '
        Me.txtPwd.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtPwd.Enabled = False
        Me.txtPwd.Location = New System.Drawing.Point(536, 19)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(120, 21)
        Me.txtPwd.TabIndex = 55
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(463, 22)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(41, 12)
        Me.label3.TabIndex = 54
        Me.label3.Text = "密  码"
        '
        'txtId
        '
        Me.txtId.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtId.Enabled = False
        Me.txtId.Location = New System.Drawing.Point(312, 19)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(120, 21)
        Me.txtId.TabIndex = 53
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(241, 19)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(65, 12)
        Me.label4.TabIndex = 52
        Me.label4.Text = "用  户  名"
        '
        'txtDatabase
        '
        Me.txtDatabase.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtDatabase.Enabled = False
        Me.txtDatabase.Location = New System.Drawing.Point(77, 59)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(150, 21)
        Me.txtDatabase.TabIndex = 51
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(6, 62)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(65, 12)
        Me.label2.TabIndex = 50
        Me.label2.Text = "基本数据库"
        '
        'txtServer
        '
        Me.txtServer.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtServer.Enabled = False
        Me.txtServer.Location = New System.Drawing.Point(77, 19)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(150, 21)
        Me.txtServer.TabIndex = 49
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "服  务  器"
        '
        'frmDBBack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 558)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.toolStrip1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmDBBack"
        Me.Text = "frmDBBack"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents cmd_sure As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_cancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents txtAddress As System.Windows.Forms.TextBox
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents txtContent As System.Windows.Forms.TextBox
    Private WithEvents txtPwd As System.Windows.Forms.TextBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents txtId As System.Windows.Forms.TextBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents txtDatabase As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents txtServer As System.Windows.Forms.TextBox
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents txtDatabaseHuiyuan As System.Windows.Forms.TextBox
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents txtAddressHuiyuan As System.Windows.Forms.TextBox
    Private WithEvents Label6 As System.Windows.Forms.Label
End Class
