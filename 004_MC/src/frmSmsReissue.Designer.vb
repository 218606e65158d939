<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmsReissue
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSmsReissue))
        Me.txtPzh = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtIckh = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDxnr = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDxfs = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpBegin = New System.Windows.Forms.DateTimePicker
        Me.label2 = New System.Windows.Forms.Label
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.label1 = New System.Windows.Forms.Label
        Me.dgvMessage = New System.Windows.Forms.DataGridView
        Me.coltype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colsendmobile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colsendtime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colkhmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHykh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colpzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLxr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLxdh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmobile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colContent = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPzh
        '
        Me.txtPzh.Location = New System.Drawing.Point(322, 41)
        Me.txtPzh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPzh.MaxLength = 11
        Me.txtPzh.Name = "txtPzh"
        Me.txtPzh.Size = New System.Drawing.Size(222, 21)
        Me.txtPzh.TabIndex = 391
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(266, 45)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 404
        Me.Label6.Text = "牌 照 号"
        '
        'txtIckh
        '
        Me.txtIckh.Location = New System.Drawing.Point(67, 41)
        Me.txtIckh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIckh.MaxLength = 11
        Me.txtIckh.Name = "txtIckh"
        Me.txtIckh.Size = New System.Drawing.Size(174, 21)
        Me.txtIckh.TabIndex = 390
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 45)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 403
        Me.Label5.Text = "会员卡号"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(3, 449)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 48)
        Me.Label4.TabIndex = 402
        Me.Label4.Text = "短信内容"
        '
        'txtDxnr
        '
        Me.txtDxnr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDxnr.Location = New System.Drawing.Point(24, 449)
        Me.txtDxnr.Multiline = True
        Me.txtDxnr.Name = "txtDxnr"
        Me.txtDxnr.ReadOnly = True
        Me.txtDxnr.Size = New System.Drawing.Size(823, 53)
        Me.txtDxnr.TabIndex = 401
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCheck, Me.ToolStripSeparator3, Me.btnDxfs, Me.ToolStripSeparator2, Me.btnCancel, Me.ToolStripSeparator5, Me.btnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(851, 25)
        Me.ToolStrip1.TabIndex = 399
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnCheck
        '
        Me.btnCheck.Image = CType(resources.GetObject("btnCheck.Image"), System.Drawing.Image)
        Me.btnCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(49, 22)
        Me.btnCheck.Text = "查询"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnDxfs
        '
        Me.btnDxfs.Enabled = False
        Me.btnDxfs.Image = CType(resources.GetObject("btnDxfs.Image"), System.Drawing.Image)
        Me.btnDxfs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDxfs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDxfs.Name = "btnDxfs"
        Me.btnDxfs.Size = New System.Drawing.Size(79, 22)
        Me.btnDxfs.Text = "发送短信"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(49, 22)
        Me.btnCancel.Text = "取消"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(49, 22)
        Me.btnExit.Text = "关闭"
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(446, 14)
        Me.dtpEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(98, 21)
        Me.dtpEnd.TabIndex = 389
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(427, 18)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 396
        Me.Label8.Text = "—"
        '
        'dtpBegin
        '
        Me.dtpBegin.CustomFormat = "yyyy-MM-dd"
        Me.dtpBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBegin.Location = New System.Drawing.Point(322, 14)
        Me.dtpBegin.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpBegin.Name = "dtpBegin"
        Me.dtpBegin.Size = New System.Drawing.Size(101, 21)
        Me.dtpBegin.TabIndex = 388
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(266, 18)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(53, 12)
        Me.label2.TabIndex = 395
        Me.label2.Text = "发送时间"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(67, 14)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(174, 20)
        Me.cboType.TabIndex = 387
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(11, 18)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(53, 12)
        Me.label1.TabIndex = 394
        Me.label1.Text = "短信类别"
        '
        'dgvMessage
        '
        Me.dgvMessage.AllowUserToAddRows = False
        Me.dgvMessage.AllowUserToDeleteRows = False
        Me.dgvMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMessage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMessage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.coltype, Me.colDxph, Me.colsendmobile, Me.colsendtime, Me.colStatus, Me.colkhmc, Me.colHykh, Me.colpzh, Me.colDph, Me.colLxr, Me.colLxdh, Me.colmobile, Me.colContent})
        Me.dgvMessage.Location = New System.Drawing.Point(4, 98)
        Me.dgvMessage.Name = "dgvMessage"
        Me.dgvMessage.ReadOnly = True
        Me.dgvMessage.RowTemplate.Height = 23
        Me.dgvMessage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMessage.Size = New System.Drawing.Size(843, 345)
        Me.dgvMessage.TabIndex = 393
        '
        'coltype
        '
        Me.coltype.HeaderText = "短信类别"
        Me.coltype.Name = "coltype"
        Me.coltype.ReadOnly = True
        '
        'colDxph
        '
        Me.colDxph.HeaderText = "短信批号"
        Me.colDxph.Name = "colDxph"
        Me.colDxph.ReadOnly = True
        '
        'colsendmobile
        '
        Me.colsendmobile.HeaderText = "发送信息手机号码"
        Me.colsendmobile.Name = "colsendmobile"
        Me.colsendmobile.ReadOnly = True
        Me.colsendmobile.Width = 150
        '
        'colsendtime
        '
        Me.colsendtime.HeaderText = "发送时间"
        Me.colsendtime.Name = "colsendtime"
        Me.colsendtime.ReadOnly = True
        Me.colsendtime.Width = 120
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "发送状态"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        '
        'colkhmc
        '
        Me.colkhmc.HeaderText = "客户名称"
        Me.colkhmc.Name = "colkhmc"
        Me.colkhmc.ReadOnly = True
        Me.colkhmc.Width = 150
        '
        'colHykh
        '
        Me.colHykh.HeaderText = "会员卡号"
        Me.colHykh.Name = "colHykh"
        Me.colHykh.ReadOnly = True
        '
        'colpzh
        '
        Me.colpzh.HeaderText = "牌照号"
        Me.colpzh.Name = "colpzh"
        Me.colpzh.ReadOnly = True
        '
        'colDph
        '
        Me.colDph.HeaderText = "底盘号"
        Me.colDph.Name = "colDph"
        Me.colDph.ReadOnly = True
        Me.colDph.Width = 130
        '
        'colLxr
        '
        Me.colLxr.HeaderText = "联系人"
        Me.colLxr.Name = "colLxr"
        Me.colLxr.ReadOnly = True
        '
        'colLxdh
        '
        Me.colLxdh.HeaderText = "联系电话"
        Me.colLxdh.Name = "colLxdh"
        Me.colLxdh.ReadOnly = True
        '
        'colmobile
        '
        Me.colmobile.HeaderText = "手机号码"
        Me.colmobile.Name = "colmobile"
        Me.colmobile.ReadOnly = True
        '
        'colContent
        '
        Me.colContent.HeaderText = "短信内容"
        Me.colContent.Name = "colContent"
        Me.colContent.ReadOnly = True
        Me.colContent.Width = 400
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboType)
        Me.GroupBox1.Controls.Add(Me.txtPzh)
        Me.GroupBox1.Controls.Add(Me.label1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.label2)
        Me.GroupBox1.Controls.Add(Me.txtIckh)
        Me.GroupBox1.Controls.Add(Me.dtpBegin)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 69)
        Me.GroupBox1.TabIndex = 405
        Me.GroupBox1.TabStop = False
        '
        'frmSmsReissue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(851, 504)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDxnr)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvMessage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "frmSmsReissue"
        Me.Text = "短信补发"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPzh As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtIckh As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents txtDxnr As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpBegin As System.Windows.Forms.DateTimePicker
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents cboType As System.Windows.Forms.ComboBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents dgvMessage As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDxfs As System.Windows.Forms.ToolStripButton
    Friend WithEvents coltype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colsendmobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colsendtime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colkhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHykh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colpzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLxr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLxdh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colContent As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
