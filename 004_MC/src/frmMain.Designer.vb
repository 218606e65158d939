<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DockPanelSkin2 As WeifenLuo.WinFormsUI.Docking.DockPanelSkin = New WeifenLuo.WinFormsUI.Docking.DockPanelSkin()
        Dim AutoHideStripSkin2 As WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin = New WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin()
        Dim DockPanelGradient2 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient3 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripSkin2 As WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin = New WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin()
        Dim DockPaneStripGradient2 As WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient()
        Dim TabGradient4 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient3 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient5 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripToolWindowGradient2 As WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient()
        Dim TabGradient6 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient7 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient4 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient8 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient9 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.工具TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCounter = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.技术支持TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于我们AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ssBar = New System.Windows.Forms.StatusStrip()
        Me.tsUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsLoginTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsState = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsCompanyName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssContactUs = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnChangePassword = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLogout = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnWork = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRegSn = New System.Windows.Forms.ToolStripButton()
        Me.ttsRegSn = New System.Windows.Forms.ToolStripSeparator()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnUpdateSM = New System.Windows.Forms.ToolStripLabel()
        Me.dpMain = New WeifenLuo.WinFormsUI.Docking.DockPanel()
        Me.menuStrip1.SuspendLayout()
        Me.ssBar.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.文件ToolStripMenuItem, Me.工具TToolStripMenuItem, Me.帮助HToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(1128, 25)
        Me.menuStrip1.TabIndex = 1
        Me.menuStrip1.Text = "menuStrip1"
        Me.menuStrip1.Visible = False
        '
        '文件ToolStripMenuItem
        '
        Me.文件ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmLogout, Me.tsmExit})
        Me.文件ToolStripMenuItem.Name = "文件ToolStripMenuItem"
        Me.文件ToolStripMenuItem.Size = New System.Drawing.Size(44, 21)
        Me.文件ToolStripMenuItem.Text = "文件"
        '
        'tsmLogout
        '
        Me.tsmLogout.Image = CType(resources.GetObject("tsmLogout.Image"), System.Drawing.Image)
        Me.tsmLogout.Name = "tsmLogout"
        Me.tsmLogout.Size = New System.Drawing.Size(124, 22)
        Me.tsmLogout.Text = "注销用户"
        '
        'tsmExit
        '
        Me.tsmExit.Image = CType(resources.GetObject("tsmExit.Image"), System.Drawing.Image)
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.Size = New System.Drawing.Size(124, 22)
        Me.tsmExit.Text = "退出(&X)"
        '
        '工具TToolStripMenuItem
        '
        Me.工具TToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCounter, Me.tsmNote})
        Me.工具TToolStripMenuItem.Name = "工具TToolStripMenuItem"
        Me.工具TToolStripMenuItem.Size = New System.Drawing.Size(59, 21)
        Me.工具TToolStripMenuItem.Text = "工具(&T)"
        '
        'tsmCounter
        '
        Me.tsmCounter.Image = CType(resources.GetObject("tsmCounter.Image"), System.Drawing.Image)
        Me.tsmCounter.Name = "tsmCounter"
        Me.tsmCounter.Size = New System.Drawing.Size(112, 22)
        Me.tsmCounter.Text = "计算器"
        '
        'tsmNote
        '
        Me.tsmNote.Image = CType(resources.GetObject("tsmNote.Image"), System.Drawing.Image)
        Me.tsmNote.Name = "tsmNote"
        Me.tsmNote.Size = New System.Drawing.Size(112, 22)
        Me.tsmNote.Text = "记事本"
        '
        '帮助HToolStripMenuItem
        '
        Me.帮助HToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.技术支持TToolStripMenuItem, Me.关于我们AToolStripMenuItem})
        Me.帮助HToolStripMenuItem.Name = "帮助HToolStripMenuItem"
        Me.帮助HToolStripMenuItem.Size = New System.Drawing.Size(61, 21)
        Me.帮助HToolStripMenuItem.Text = "帮助(&H)"
        '
        '技术支持TToolStripMenuItem
        '
        Me.技术支持TToolStripMenuItem.Image = CType(resources.GetObject("技术支持TToolStripMenuItem.Image"), System.Drawing.Image)
        Me.技术支持TToolStripMenuItem.Name = "技术支持TToolStripMenuItem"
        Me.技术支持TToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.技术支持TToolStripMenuItem.Text = "技术支持(&T)"
        '
        '关于我们AToolStripMenuItem
        '
        Me.关于我们AToolStripMenuItem.Image = CType(resources.GetObject("关于我们AToolStripMenuItem.Image"), System.Drawing.Image)
        Me.关于我们AToolStripMenuItem.Name = "关于我们AToolStripMenuItem"
        Me.关于我们AToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.关于我们AToolStripMenuItem.Text = "关于我们(&A)"
        '
        'ssBar
        '
        Me.ssBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsUser, Me.toolStripStatusLabel1, Me.tsLoginTime, Me.tsState, Me.tsCompanyName, Me.tssContactUs})
        Me.ssBar.Location = New System.Drawing.Point(0, 460)
        Me.ssBar.Name = "ssBar"
        Me.ssBar.Size = New System.Drawing.Size(1128, 22)
        Me.ssBar.TabIndex = 2
        Me.ssBar.Text = "statusStrip1"
        '
        'tsUser
        '
        Me.tsUser.Name = "tsUser"
        Me.tsUser.Size = New System.Drawing.Size(56, 17)
        Me.tsUser.Text = "登录用户"
        '
        'toolStripStatusLabel1
        '
        Me.toolStripStatusLabel1.Name = "toolStripStatusLabel1"
        Me.toolStripStatusLabel1.Size = New System.Drawing.Size(11, 17)
        Me.toolStripStatusLabel1.Text = "|"
        Me.toolStripStatusLabel1.Visible = False
        '
        'tsLoginTime
        '
        Me.tsLoginTime.Name = "tsLoginTime"
        Me.tsLoginTime.Size = New System.Drawing.Size(56, 17)
        Me.tsLoginTime.Text = "登录日期"
        Me.tsLoginTime.Visible = False
        '
        'tsState
        '
        Me.tsState.Name = "tsState"
        Me.tsState.Size = New System.Drawing.Size(712, 17)
        Me.tsState.Spring = True
        Me.tsState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsCompanyName
        '
        Me.tsCompanyName.Font = New System.Drawing.Font("宋体", 9.75!)
        Me.tsCompanyName.Name = "tsCompanyName"
        Me.tsCompanyName.Size = New System.Drawing.Size(289, 17)
        Me.tsCompanyName.Text = "Copy Right @ 2011 示例软件"
        Me.tsCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tssContactUs
        '
        Me.tssContactUs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tssContactUs.IsLink = True
        Me.tssContactUs.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.tssContactUs.Name = "tssContactUs"
        Me.tssContactUs.Size = New System.Drawing.Size(56, 17)
        Me.tssContactUs.Text = "联系我们"
        '
        'toolStrip1
        '
        Me.toolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnChangePassword, Me.toolStripSeparator3, Me.btnLogout, Me.toolStripSeparator2, Me.btnWork, Me.ToolStripSeparator1, Me.btnRegSn, Me.ttsRegSn, Me.btnClose, Me.btnUpdateSM})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(1128, 35)
        Me.toolStrip1.TabIndex = 28
        '
        'btnChangePassword
        '
        Me.btnChangePassword.Image = CType(resources.GetObject("btnChangePassword.Image"), System.Drawing.Image)
        Me.btnChangePassword.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.Size = New System.Drawing.Size(88, 32)
        Me.btnChangePassword.Text = "修改密码"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(6, 35)
        '
        'btnLogout
        '
        Me.btnLogout.Image = CType(resources.GetObject("btnLogout.Image"), System.Drawing.Image)
        Me.btnLogout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLogout.Name = "btnLogout"
        Me.btnLogout.Size = New System.Drawing.Size(88, 32)
        Me.btnLogout.Text = "注销登录"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(6, 35)
        Me.toolStripSeparator2.Visible = False
        '
        'btnWork
        '
        Me.btnWork.Image = CType(resources.GetObject("btnWork.Image"), System.Drawing.Image)
        Me.btnWork.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWork.Name = "btnWork"
        Me.btnWork.Size = New System.Drawing.Size(100, 32)
        Me.btnWork.Text = "我的工作台"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 35)
        '
        'btnRegSn
        '
        Me.btnRegSn.Image = CType(resources.GetObject("btnRegSn.Image"), System.Drawing.Image)
        Me.btnRegSn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRegSn.Name = "btnRegSn"
        Me.btnRegSn.Size = New System.Drawing.Size(100, 32)
        Me.btnRegSn.Text = "注册序列号"
        '
        'ttsRegSn
        '
        Me.ttsRegSn.Name = "ttsRegSn"
        Me.ttsRegSn.Size = New System.Drawing.Size(6, 35)
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.Text = "退出系统"
        '
        'btnUpdateSM
        '
        Me.btnUpdateSM.AccessibleRole = System.Windows.Forms.AccessibleRole.HelpBalloon
        Me.btnUpdateSM.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUpdateSM.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Underline)
        Me.btnUpdateSM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnUpdateSM.Name = "btnUpdateSM"
        Me.btnUpdateSM.Size = New System.Drawing.Size(80, 32)
        Me.btnUpdateSM.Text = "版本升级说明"
        '
        'dpMain
        '
        Me.dpMain.ActiveAutoHideContent = Nothing
        Me.dpMain.AllowEndUserDocking = False
        Me.dpMain.AllowEndUserNestedDocking = False
        Me.dpMain.BackColor = System.Drawing.SystemColors.Control
        Me.dpMain.BackgroundImage = My.Resources.Resources.MC_MAIN
        Me.dpMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.dpMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dpMain.DockBackColor = System.Drawing.SystemColors.Control
        Me.dpMain.Location = New System.Drawing.Point(0, 0)
        Me.dpMain.Name = "dpMain"
        Me.dpMain.RightToLeftLayout = True
        Me.dpMain.Size = New System.Drawing.Size(1128, 482)
        DockPanelGradient2.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient2.StartColor = System.Drawing.SystemColors.ControlLight
        AutoHideStripSkin2.DockStripGradient = DockPanelGradient2
        TabGradient3.EndColor = System.Drawing.SystemColors.Control
        TabGradient3.StartColor = System.Drawing.SystemColors.Control
        TabGradient3.TextColor = System.Drawing.SystemColors.ControlDarkDark
        AutoHideStripSkin2.TabGradient = TabGradient3
        DockPanelSkin2.AutoHideStripSkin = AutoHideStripSkin2
        TabGradient4.EndColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient4.StartColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient4.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient2.ActiveTabGradient = TabGradient4
        DockPanelGradient3.EndColor = System.Drawing.SystemColors.Control
        DockPanelGradient3.StartColor = System.Drawing.SystemColors.Control
        DockPaneStripGradient2.DockStripGradient = DockPanelGradient3
        TabGradient5.EndColor = System.Drawing.SystemColors.ControlLight
        TabGradient5.StartColor = System.Drawing.SystemColors.ControlLight
        TabGradient5.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient2.InactiveTabGradient = TabGradient5
        DockPaneStripSkin2.DocumentGradient = DockPaneStripGradient2
        TabGradient6.EndColor = System.Drawing.SystemColors.ActiveCaption
        TabGradient6.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient6.StartColor = System.Drawing.SystemColors.GradientActiveCaption
        TabGradient6.TextColor = System.Drawing.SystemColors.ActiveCaptionText
        DockPaneStripToolWindowGradient2.ActiveCaptionGradient = TabGradient6
        TabGradient7.EndColor = System.Drawing.SystemColors.Control
        TabGradient7.StartColor = System.Drawing.SystemColors.Control
        TabGradient7.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient2.ActiveTabGradient = TabGradient7
        DockPanelGradient4.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient4.StartColor = System.Drawing.SystemColors.ControlLight
        DockPaneStripToolWindowGradient2.DockStripGradient = DockPanelGradient4
        TabGradient8.EndColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient8.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient8.StartColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient8.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient2.InactiveCaptionGradient = TabGradient8
        TabGradient9.EndColor = System.Drawing.Color.Transparent
        TabGradient9.StartColor = System.Drawing.Color.Transparent
        TabGradient9.TextColor = System.Drawing.SystemColors.ControlDarkDark
        DockPaneStripToolWindowGradient2.InactiveTabGradient = TabGradient9
        DockPaneStripSkin2.ToolWindowGradient = DockPaneStripToolWindowGradient2
        DockPanelSkin2.DockPaneStripSkin = DockPaneStripSkin2
        Me.dpMain.Theme = New DockTheme(DockPanelSkin2)
        Me.dpMain.TabIndex = 31
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1128, 482)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.ssBar)
        Me.Controls.Add(Me.dpMain)
        Me.Controls.Add(Me.menuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "车友俱乐部管理系统"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.ssBar.ResumeLayout(False)
        Me.ssBar.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents 文件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmLogout As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 工具TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmCounter As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmNote As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 帮助HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 技术支持TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 关于我们AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ssBar As System.Windows.Forms.StatusStrip
    Private WithEvents tsUser As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents toolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsLoginTime As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsCompanyName As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tssContactUs As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents btnChangePassword As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnLogout As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Public WithEvents dpMain As WeifenLuo.WinFormsUI.Docking.DockPanel
    Private WithEvents tsState As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnUpdateSM As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnWork As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnRegSn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ttsRegSn As System.Windows.Forms.ToolStripSeparator

End Class
