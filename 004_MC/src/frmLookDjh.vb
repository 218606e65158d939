' Lookup dialog that shows records of one kind in a grid-lined ListView under a toolbar with OK
' and Close buttons. The constructor stores a trimmed caption and a filter code. Each private
' loader then appends its own column headers and builds a SQL query against one table; some
' loaders let the filter code choose the WHERE clause. The loader fetches the query through
' GetDataset into the shared ds_djh and adds one row per record, with the document or card number
' as the item text. Loaders only append columns, so each form instance should run a single loader,
' after the constructor has set str_filter. With KeyPreview on, Enter moves focus to the next
' control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLookDjh
    Inherits FormBasePage

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from a finalizer pass; the base
        ' call follows in both cases so the form's own resources are freed too.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLookDjh))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.txtDjwcbz = New System.Windows.Forms.TextBox()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_ok = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_back = New System.Windows.Forms.ToolStripButton()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(6, 29)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(2)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(521, 254)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.Location = New System.Drawing.Point(27, 295)
        Me.lblCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(89, 12)
        Me.lblCaption.TabIndex = 3
        Me.lblCaption.Text = "保单已登记完成"
        Me.lblCaption.Visible = False
        '
        'txtDjwcbz
        '
        Me.txtDjwcbz.BackColor = System.Drawing.Color.LightBlue
        Me.txtDjwcbz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDjwcbz.Location = New System.Drawing.Point(7, 293)
        Me.txtDjwcbz.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDjwcbz.Multiline = True
        Me.txtDjwcbz.Name = "txtDjwcbz"
        Me.txtDjwcbz.Size = New System.Drawing.Size(16, 16)
        Me.txtDjwcbz.TabIndex = 4
        Me.txtDjwcbz.Visible = False
        '
        'toolStrip1
        '
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_ok, Me.toolStripSeparator1, Me.btn_back})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(535, 27)
        Me.toolStrip1.TabIndex = 236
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
        'frmLookDjh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(535, 320)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.txtDjwcbz)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookDjh"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "查找单据号"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents txtDjwcbz As System.Windows.Forms.TextBox
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents btn_ok As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_back As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Trimmed caption passed to the constructor, which also uses it as the window title.
    ''' </summary>
    Dim str_type As String
    ''' <summary>
    ''' Result of whichever loader ran last; every loader overwrites it and reads only Tables(0).
    ''' </summary>
    Dim ds_djh As DataSet
    ''' <summary>
    ''' Query text, rebuilt from scratch by each loader before GetDataset is called.
    ''' </summary>
    Dim str_sql As String
    ''' <summary>
    ''' Raw filter code from the constructor. InitLstviewJ reads All, No and Yes, pro_getLpd reads
    ''' Y, and pro_getCwd reads T; the other loaders ignore it.
    ''' </summary>
    Dim str_filter As String

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Chr(13) is Enter. KeyPreview lets the form see the key whichever control has focus.
        ' SelectNextControl moves forward to the next tab-stop control, nested ones included,
        ' without wrapping, so on the last control focus stays put.
        If e.KeyChar = Chr(13) Then
            '按回车键转换到下一个焦点
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub


    ''' <summary>
    ''' str_name must not be Nothing because Trim is called on it; " 车险登记 " gives the title "车险登记".
    ''' MyFilter is kept untrimmed, so " Yes" would not match the "Yes" case in InitLstviewJ.
    ''' </summary>
    Public Sub New(ByVal str_name As String, ByVal MyFilter As String)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        str_type = str_name.Trim
        str_filter = MyFilter
        Me.Text = str_type
    End Sub
    Private dstmp As DataSet
    Private strSql As String = ""

#Region "车险登记"
    ''' <summary>
    ''' Lists registrations from tb_crmtbdj under five headers whose order must match the order in
    ''' which subitems are added in the loop below.
    ''' </summary>
    Private Sub pro_getbxd()
        Dim colHead As System.Windows.Forms.ColumnHeader
        colHead = New ColumnHeader
        colHead.Text = "保险单号"
        colHead.TextAlign = HorizontalAlignment.Center
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "业务员"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "登记日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "签单日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "终止日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        str_sql = String.Format("")

        ' The user named 超级用户 also sees rows whose fwcbz is 'T'; everyone else gets only
        ' fwcbz='F'. Both queries require fhxbz and fsbbz to be 'F', read with nolock so
        ' uncommitted rows can appear, and use style 120 to turn dates into ten-character
        ' yyyy-mm-dd text.
        If gPara.gstrUserName = "超级用户" Then
            str_sql = "select fbxdh,fywy,convert(char(10),fdjrq,120) as fdjrq,convert(char(10),fqdrq,120) as fqdrq,convert(char(10),fzzrq,120) as fzzrq,fwcbz from tb_crmtbdj with(nolock)" & _
                    " where fhxbz='F' and fsbbz='F' order by fbxdh "
        Else
            str_sql = "select fbxdh,fywy,convert(char(10),fdjrq,120) as fdjrq,convert(char(10),fqdrq,120) as fqdrq,convert(char(10),fzzrq,120) as fzzrq,fwcbz from tb_crmtbdj with(nolock)" & _
                    " where fwcbz='F' and fhxbz='F' and fsbbz='F' order by fbxdh "
        End If
        ds_djh = GetDataset(str_sql)
        ' On an empty result the sub returns before clearing items, so the headers are already
        ' added, any earlier rows remain and the legend controls stay hidden.
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub

        Me.ListView1.Items.Clear()
        Dim lv_items As ListViewItem
        Dim lvsi_tmp As ListViewItem.ListViewSubItem
        Dim i As Integer
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            lv_items = New ListViewItem
            ' Values pass through ToString.Trim, so a DBNull field becomes an empty cell rather
            ' than an error.
            lv_items.Text = ds_djh.Tables(0).Rows(i).Item("fbxdh").ToString.Trim

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fywy").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fdjrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fqdrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fzzrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            ' Only for that user are completed rows (fwcbz='T') painted light blue, the same
            ' colour as the txtDjwcbz box.
            If gPara.gstrUserName = "超级用户" Then
                If ds_djh.Tables(0).Rows(i).Item("fwcbz").ToString.Trim = "T" Then
                    lv_items.BackColor = Color.LightBlue
                End If
            End If
            Me.ListView1.Items.Add(lv_items)
        Next

        ' The small light-blue box and its caption act as a colour legend; they appear for every
        ' user once rows load, though only 超级用户 can get coloured rows.
        Me.txtDjwcbz.Visible = True
        Me.lblCaption.Visible = True
    End Sub

#End Region

#Region "车险结算"
    ''' <summary>
    ''' Lists completed registrations (fwcbz='T') with their settlement date and outstanding amount.
    ''' </summary>
    Private Sub InitLstviewJ()
        Dim colHead As System.Windows.Forms.ColumnHeader
        colHead = New ColumnHeader
        colHead.Text = "保险单号"
        colHead.TextAlign = HorizontalAlignment.Center
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "结算日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "欠款金额"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "牌照号"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "客户名称"
        colHead.Width = 200
        Me.ListView1.Columns.Add(colHead)
        str_sql = String.Format("")
        Dim strFilter As String = ""
        ' "No" keeps rows with fjqbz='F' and "Yes" keeps fjqbz='T'. "All", or any value matching
        ' no case, adds no condition. Each fragment starts with " and " so it can be spliced
        ' straight after the fixed WHERE condition.
        Select Case str_filter
            Case "All"
                strFilter = ""
            Case "No"
                strFilter = " and fjqbz='F' "
            Case "Yes"
                strFilter = " and fjqbz='T' "
        End Select
        ' fwfzk is computed by the server as fysje minus fskje; with fysje 1000 and fskje 600 the
        ' cell shows 400. If either operand is NULL, the result is NULL and the cell is blank.
        str_sql = "select fbxdh,convert(char(10),fwcrq,120) as fwcrq,fwfzk=(fysje-fskje),fpzh,fkhmc" & _
                  " from tb_crmtbdj with(nolock) where fwcbz='T' " & strFilter & " order by fbxdh "
        ds_djh = GetDataset(str_sql)
        ' As in the other loaders, no rows means the list is left as it was.
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub

        Me.ListView1.Items.Clear()
        Dim lv_items As ListViewItem
        Dim lvsi_tmp As ListViewItem.ListViewSubItem
        Dim i As Integer
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            lv_items = New ListViewItem
            lv_items.Text = ds_djh.Tables(0).Rows(i).Item("fbxdh").ToString.Trim

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fwcrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fwfzk").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fpzh").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            Me.ListView1.Items.Add(lv_items)
        Next
    End Sub
#End Region

#Region "车险索赔"
    ''' <summary>
    ''' Lists claim forms from tb_crmNewbxlp, restricted in both branches to rows whose fjxr equals
    ''' the logged-in user name.
    ''' </summary>
    Private Sub pro_getLpd()
        Dim colHead As System.Windows.Forms.ColumnHeader
        colHead = New ColumnHeader
        colHead.Text = "理赔单号"
        colHead.TextAlign = HorizontalAlignment.Center
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "牌照号"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "出险日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "报案编号"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "保险公司"
        colHead.Width = 200
        Me.ListView1.Columns.Add(colHead)

        str_sql = String.Format("")
        ' "Y" keeps rows whose ftjbz and fzfbz are both 'F' and whose fsqhxbz is empty. Any other
        ' code uses (ftjbz='F' and fzfbz='F') or fsqhxbz='F', because SQL AND binds tighter than
        ' OR. The user name is trimmed and every quote doubled, so a'b is sent as 'a''b'.
        If str_filter = "Y" Then
            ' A fcxrq that formats as 1900-01-01 comes back as an empty string, so the cell shows
            ' nothing instead of that date.
            str_sql = "select flpdh,fpzh,case when convert(char(10),fcxrq,120)='1900-01-01' then '' else convert(char(10),fcxrq,120) end as fcxrq," & vbCrLf
            str_sql = str_sql & "fbabh,fbxgsmc from tb_crmNewbxlp with(nolock) " & vbCrLf
            str_sql = str_sql & "where ftjbz='F' and fzfbz='F' and fsqhxbz='' and fjxr='" & gPara.gstrUserName.Trim.Replace("'", "''") & "' order by flpdh"
        Else
            str_sql = "select flpdh,fpzh,case when convert(char(10),fcxrq,120)='1900-01-01' then '' else convert(char(10),fcxrq,120) end as fcxrq," & vbCrLf
            str_sql = str_sql & "fbabh,fbxgsmc from tb_crmNewbxlp with(nolock) " & vbCrLf
            str_sql = str_sql & "where (ftjbz='F' and fzfbz='F' or fsqhxbz='F') and fjxr='" & gPara.gstrUserName.Trim.Replace("'", "''") & "' order by flpdh"
        End If
        
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub

        Me.ListView1.Items.Clear()
        Dim lv_items As ListViewItem
        Dim lvsi_tmp As ListViewItem.ListViewSubItem
        Dim i As Integer
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            lv_items = New ListViewItem
            lv_items.Text = ds_djh.Tables(0).Rows(i).Item("flpdh").ToString.Trim

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fpzh").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fcxrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fbabh").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fbxgsmc").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            Me.ListView1.Items.Add(lv_items)
        Next
    End Sub
#End Region

#Region "车险回款"
    ''' <summary>
    ''' Lists repayment forms from tb_crmbxhkd with ftjbz='F' under three columns, ignoring
    ''' str_filter.
    ''' </summary>
    Private Sub pro_getHkd()
        Dim colHead As System.Windows.Forms.ColumnHeader
        colHead = New ColumnHeader
        colHead.Text = "回款单号"
        colHead.TextAlign = HorizontalAlignment.Center
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "回款日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "保险公司"
        colHead.Width = 200
        Me.ListView1.Columns.Add(colHead)

        str_sql = String.Format("")
        
        ' Sorted by fhkdh, so the list follows form number, not date.
        str_sql = "select fhkdh,convert(char(10),fhkrq,120) as fhkrq,fbxgs from tb_crmbxhkd with(nolock)" & _
                  " where ftjbz='F' order by fhkdh "
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub

        Me.ListView1.Items.Clear()
        Dim lv_items As ListViewItem
        Dim lvsi_tmp As ListViewItem.ListViewSubItem
        Dim i As Integer
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            lv_items = New ListViewItem
            lv_items.Text = ds_djh.Tables(0).Rows(i).Item("fhkdh").ToString.Trim

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fhkrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fbxgs").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            Me.ListView1.Items.Add(lv_items)
        Next
    End Sub
#End Region

#Region "财务单据"
    ''' <summary>
    ''' Lists finance records from tb_crmbxcw under four columns, with the customer name widest.
    ''' </summary>
    Private Sub pro_getCwd()
        Dim colHead As System.Windows.Forms.ColumnHeader
        colHead = New ColumnHeader
        colHead.Text = "财务编号"
        colHead.TextAlign = HorizontalAlignment.Center
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "登记日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "牌照号"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "客户名称"
        colHead.Width = 200
        Me.ListView1.Columns.Add(colHead)

        str_sql = String.Format("")
        ' Code "T" lists records with fcwwcbz='T' whose ftkbz is still 'F'. Any other code lists
        ' records with fcwwcbz='F', whatever their ftkbz.
        If str_filter = "T" Then
            str_sql = "select fcwbh,convert(char(10),fdjrq,120) as fdjrq,fpzh,fkhmc from tb_crmbxcw with(nolock)" & _
                  " where ftkbz='F' and fcwwcbz='T' order by fcwbh "
        Else
            str_sql = "select fcwbh,convert(char(10),fdjrq,120) as fdjrq,fpzh,fkhmc from tb_crmbxcw with(nolock)" & _
                  " where fcwwcbz='F' order by fcwbh "
        End If
        
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub

        Me.ListView1.Items.Clear()
        Dim lv_items As ListViewItem
        Dim lvsi_tmp As ListViewItem.ListViewSubItem
        Dim i As Integer
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            lv_items = New ListViewItem
            lv_items.Text = ds_djh.Tables(0).Rows(i).Item("fcwbh").ToString.Trim

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fdjrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fpzh").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            Me.ListView1.Items.Add(lv_items)
        Next
    End Sub
#End Region

#Region "真情卡号"
    ''' <summary>
    ''' Lists cards from tb_crmkhzqk whose fsqwcbz is 'F', ignoring str_filter.
    ''' </summary>
    Private Sub pro_getZqkh()
        Dim colHead As System.Windows.Forms.ColumnHeader
        colHead = New ColumnHeader
        colHead.Text = "真情卡号"
        colHead.TextAlign = HorizontalAlignment.Center
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "建卡日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "牌照号"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        str_sql = String.Format("")

        ' Only fsqwcbz is tested here, so fwcbz has no effect on this list.
        str_sql = "select fzqkh,convert(char(10),fjkrq,120) as fjkrq,fpzh from tb_crmkhzqk with(nolock)" & _
              " where fsqwcbz='F' order by fzqkh "

        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub

        Me.ListView1.Items.Clear()
        Dim lv_items As ListViewItem
        Dim lvsi_tmp As ListViewItem.ListViewSubItem
        Dim i As Integer
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            lv_items = New ListViewItem
            lv_items.Text = ds_djh.Tables(0).Rows(i).Item("fzqkh").ToString.Trim

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fjkrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fpzh").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            Me.ListView1.Items.Add(lv_items)
        Next
    End Sub

    ''' <summary>
    ''' Uses the same headers and row layout as pro_getZqkh, but selects rows with fsqwcbz='T' and
    ''' fwcbz='F'. The two lists can never share a card, and a card drops out of this one once its
    ''' fwcbz is no longer 'F'.
    ''' </summary>
    Private Sub pro_getZqkh_SQ()
        Dim colHead As System.Windows.Forms.ColumnHeader
        colHead = New ColumnHeader
        colHead.Text = "真情卡号"
        colHead.TextAlign = HorizontalAlignment.Center
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "建卡日期"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        colHead = New ColumnHeader
        colHead.Text = "牌照号"
        colHead.Width = 100
        Me.ListView1.Columns.Add(colHead)

        str_sql = String.Format("")

        str_sql = "select fzqkh,convert(char(10),fjkrq,120) as fjkrq,fpzh from tb_crmkhzqk with(nolock)" & _
              " where fsqwcbz='T'  and fwcbz = 'F' order by fzqkh "

        ds_djh = GetDataset(str_sql)
        ' Returning on an empty result before Items.Clear leaves the three headers over whatever
        ' rows were already shown.
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub

        Me.ListView1.Items.Clear()
        Dim lv_items As ListViewItem
        Dim lvsi_tmp As ListViewItem.ListViewSubItem
        Dim i As Integer
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            lv_items = New ListViewItem
            ' The card number goes in the first column; the creation date and plate number follow
            ' as subitems in header order.
            lv_items.Text = ds_djh.Tables(0).Rows(i).Item("fzqkh").ToString.Trim

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fjkrq").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            lvsi_tmp = New ListViewItem.ListViewSubItem(lv_items, ds_djh.Tables(0).Rows(i).Item("fpzh").ToString.Trim)
            lv_items.SubItems.Add(lvsi_tmp)

            Me.ListView1.Items.Add(lv_items)
        Next
    End Sub
#End Region

End Class
