<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDxcx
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDxcx))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.label3 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpBegin = New System.Windows.Forms.DateTimePicker
        Me.label2 = New System.Windows.Forms.Label
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.label1 = New System.Windows.Forms.Label
        Me.dgvMessage = New System.Windows.Forms.DataGridView
        Me.colsstname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coltype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colsendmobile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colsendtime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colkhmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colpzh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLxr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLxdh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colmobile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colContent = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbSST = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDxnr = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCheck, Me.ToolStripSeparator2, Me.btnCancel, Me.ToolStripSeparator5, Me.btnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(844, 25)
        Me.ToolStrip1.TabIndex = 92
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
        'cboStatus
        '
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(709, 13)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(121, 20)
        Me.cboStatus.TabIndex = 91
        Me.cboStatus.Visible = False
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(650, 17)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(53, 12)
        Me.label3.TabIndex = 90
        Me.label3.Text = "发送状态"
        Me.label3.Visible = False
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(184, 13)
        Me.dtpEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(98, 21)
        Me.dtpEnd.TabIndex = 88
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(165, 17)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 89
        Me.Label8.Text = "—"
        '
        'dtpBegin
        '
        Me.dtpBegin.CustomFormat = "yyyy-MM-dd"
        Me.dtpBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBegin.Location = New System.Drawing.Point(60, 13)
        Me.dtpBegin.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpBegin.Name = "dtpBegin"
        Me.dtpBegin.Size = New System.Drawing.Size(101, 21)
        Me.dtpBegin.TabIndex = 87
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(4, 17)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(53, 12)
        Me.label2.TabIndex = 86
        Me.label2.Text = "发送时间"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(352, 13)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(289, 20)
        Me.cboType.TabIndex = 85
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(291, 17)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(53, 12)
        Me.label1.TabIndex = 84
        Me.label1.Text = "短信类别"
        '
        'dgvMessage
        '
        Me.dgvMessage.AllowUserToAddRows = False
        Me.dgvMessage.AllowUserToDeleteRows = False
        Me.dgvMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvMessage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMessage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colsstname, Me.coltype, Me.colDxph, Me.colsendmobile, Me.colsendtime, Me.colStatus, Me.colkhmc, Me.colpzh, Me.colDph, Me.colLxr, Me.colLxdh, Me.colmobile, Me.colContent})
        Me.dgvMessage.Location = New System.Drawing.Point(4, 67)
        Me.dgvMessage.Name = "dgvMessage"
        Me.dgvMessage.ReadOnly = True
        Me.dgvMessage.RowTemplate.Height = 23
        Me.dgvMessage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMessage.Size = New System.Drawing.Size(836, 371)
        Me.dgvMessage.TabIndex = 83
        '
        'colsstname
        '
        Me.colsstname.HeaderText = "短信发送网点"
        Me.colsstname.Name = "colsstname"
        Me.colsstname.ReadOnly = True
        Me.colsstname.Visible = False
        Me.colsstname.Width = 200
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
        Me.colsendmobile.Width = 200
        '
        'colsendtime
        '
        Me.colsendtime.HeaderText = "发送时间"
        Me.colsendtime.Name = "colsendtime"
        Me.colsendtime.ReadOnly = True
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
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 158)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 12)
        Me.Label16.TabIndex = 378
        Me.Label16.Text = "短息发送网点"
        Me.Label16.Visible = False
        '
        'cmbSST
        '
        Me.cmbSST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSST.FormattingEnabled = True
        Me.cmbSST.Location = New System.Drawing.Point(91, 155)
        Me.cmbSST.Name = "cmbSST"
        Me.cmbSST.Size = New System.Drawing.Size(741, 20)
        Me.cmbSST.TabIndex = 377
        Me.cmbSST.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(7, 444)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 48)
        Me.Label4.TabIndex = 382
        Me.Label4.Text = "短信内容"
        '
        'txtDxnr
        '
        Me.txtDxnr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDxnr.Location = New System.Drawing.Point(28, 444)
        Me.txtDxnr.Multiline = True
        Me.txtDxnr.Name = "txtDxnr"
        Me.txtDxnr.ReadOnly = True
        Me.txtDxnr.Size = New System.Drawing.Size(809, 53)
        Me.txtDxnr.TabIndex = 381
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboStatus)
        Me.GroupBox1.Controls.Add(Me.label1)
        Me.GroupBox1.Controls.Add(Me.cboType)
        Me.GroupBox1.Controls.Add(Me.label2)
        Me.GroupBox1.Controls.Add(Me.dtpBegin)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Controls.Add(Me.label3)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(836, 40)
        Me.GroupBox1.TabIndex = 383
        Me.GroupBox1.TabStop = False
        '
        'frmDxcx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 501)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDxnr)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmbSST)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvMessage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "frmDxcx"
        Me.Text = "已发短信查询"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Private WithEvents cboStatus As System.Windows.Forms.ComboBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpBegin As System.Windows.Forms.DateTimePicker
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents cboType As System.Windows.Forms.ComboBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents dgvMessage As System.Windows.Forms.DataGridView
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbSST As System.Windows.Forms.ComboBox
    Friend WithEvents colsstname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coltype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colsendmobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colsendtime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colkhmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colpzh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDph As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLxr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLxdh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colContent As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents txtDxnr As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
