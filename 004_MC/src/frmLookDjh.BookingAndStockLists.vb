' Fills ListView1 of frmLookDjh with pick lists, one Sub per kind of record. Each Sub follows the
' same steps: it appends its own column headers, runs one SQL query built in the shared str_sql
' through modPublic.GetDataset into the shared ds_djh, and turns each result row into a
' ListViewItem. The item text is the key column, and the subitems follow the header order.
' pro_getMaxPcxe and pro_GetYYD filter by the shared str_filter; the others filter by fcmpno
' against the trimmed gPara.gstrSSTCODE. Headers are appended, never replaced, so running two of
' these Subs, or one Sub twice, on the same ListView stacks their columns side by side.
Imports System
Imports System.Windows.Forms
Imports DBUtility
Imports GetStockInfo
Imports SendMessage
Imports System.Data.SqlClient
Imports ZCServer4Net
Imports Microsoft.Win32
Imports system.io


Partial Public Class frmLookDjh
    Inherits FormBasePage

    ''' <summary>
    ''' Lists the values of fzgpcxe for the tb_crmbxxm row whose ftbxz equals str_filter, one
    ''' ListView item per comma-separated value, under a single 480-pixel column.
    ''' </summary>
    Private Sub pro_getMaxPcxe()

        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "最高赔偿限额列表"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 480
        Me.ListView1.Columns.Add(ColumnName)


        str_sql = String.Format("", New Object() {})
        ' Quotes in str_filter are doubled so the value stays inside the SQL string literal; for
        ' example, a filter of A'B is sent as 'A''B'.
        str_sql = "select fzgpcxe from tb_crmbxxm with(nolock) where ftbxz='" & Replace(str_filter, "'", "''") & "'"
        ds_djh = modPublic.GetDataset(str_sql)
        ' With no matching row the header is already added, but old items stay, because
        ' Items.Clear only runs further down. When several rows match, only the first one is used.
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Dim pcxxe As String = ds_djh.Tables(0).Rows(0)("fzgpcxe").ToString.Trim
        ' Split keeps empty and untrimmed pieces. "50000, 100000," yields three items: "50000", "
        ' 100000" and an empty one. An empty or null fzgpcxe still yields one blank item.
        Dim pcxe() As String = pcxxe.Split(",")
        Dim item As System.Windows.Forms.ListViewItem
        Me.ListView1.Items.Clear()
        For index As Integer = 0 To pcxe.Length - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = pcxe(index)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    ''' <summary>
    ''' Shows bookings in tb_yydj for the plate number in str_filter, in five columns. Rows with
    ''' flag equal to Y or an empty fyydh are skipped, and the rest are sorted by fyydh.
    ''' </summary>
    Private Sub pro_GetYYD()


        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "预约单号"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 90
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "牌照号"
        ColumnName.Width = 90
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "客户名称"
        ColumnName.Width = 200
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "预约时间"
        ColumnName.Width = 130
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "预约修理类型"
        ColumnName.Width = 110
        Me.ListView1.Columns.Add(ColumnName)


        str_sql = String.Format("", New Object() {})
        ' Style 120 with char(19) renders fyysj as yyyy-mm-dd hh:mi:ss, so the cell shows the time
        ' to the second with no client-side formatting. A null fyysj becomes DBNull, whose
        ' ToString gives an empty cell.
        str_sql = "select fyydh,fpzh,fkhmc,convert(char(19),fyysj,120) as fyysj,fxllx from tb_yydj with(nolock) where flag<>'Y' and fpzh='" & Replace(str_filter, "'", "''") & "' and fyydh<>'' "
        str_sql += "order by fyydh "
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        ' Items are cleared only once rows exist. The four subitems added per row must keep the
        ' select-list order so they sit under the five headers added above.
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("fyydh").ToString.Trim
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fpzh").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fkhmc").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fyysj").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fxllx").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    ''' <summary>
    ''' Lists every supplier (fgysh, fgysmc) in tb_cargys for the current fcmpno. Unlike the two
    ''' Subs above, it does not read str_filter, so the result depends only on gPara.gstrSSTCODE.
    ''' </summary>
    Public Sub pro_GetGys()


        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "供应商号"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 200
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "供应商名"
        ColumnName.Width = 250
        Me.ListView1.Columns.Add(ColumnName)


        str_sql = String.Format("", New Object() {})
        str_sql = "select fgysh,fgysmc from tb_cargys with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "'  "
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("fgysh").ToString.Trim
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fgysmc").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    ''' <summary>
    ''' Lists stock vehicles from tb_carxckcxx for the current fcmpno, showing fdph, ffdjh and fys
    ''' in three equal 150-pixel columns.
    ''' </summary>
    Public Sub pro_GetPDI()

        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "底盘号"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "发动机号"
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "颜色"
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)


        str_sql = String.Format("", New Object() {})
        str_sql = "select fdph,ffdjh,fys from tb_carxckcxx with(nolock) " & vbCrLf
        ' A row qualifies only if fdph is exactly 17 characters long and fdqsl equals 1. A row
        ' with fdqsl of 0 or 2, or with a 16-character fdph, is left out.
        str_sql += "where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and len(fdph)=17 and fdqsl=1"
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("fdph").ToString.Trim
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("ffdjh").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fys").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    ''' <summary>
    ''' Lists tb_carzsdj headers with ftjbz='T' that still have at least one tb_carzsmx detail with
    ''' frkbz='F'. Each item shows fzsdh and ftcrq as yyyy-mm-dd.
    ''' </summary>
    Public Sub pro_GetEditZSD()
        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "指示单号"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "提车日期"
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)


        str_sql = String.Format("", New Object() {})
        ' The join returns one row per matching detail line, so distinct is what collapses a
        ' header with three open details back to a single list entry.
        str_sql = "select distinct a.fzsdh,convert(char(10),a.ftcrq,120) as ftcrq from tb_carzsdj a with(nolock) " & vbCrLf
        str_sql += "join tb_carzsmx b with(nolock) on a.fcmpno=b.fcmpno and a.fzsdh=b.fzsdh " & vbCrLf
        ' Header and detail are matched on both fcmpno and fzsdh, so a detail filed under another
        ' fcmpno never qualifies a header.
        str_sql += "where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and a.ftjbz='T' and b.frkbz='F' " & vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("fzsdh").ToString.Trim
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("ftcrq").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    ''' <summary>
    ''' Lists tb_carzsdj headers for the current fcmpno whose ftjbz is F. No detail-table condition
    ''' applies. The output matches pro_GetEditZSD, with ftcrq trimmed to the date by char(10) and
    ''' style 120.
    ''' </summary>
    Public Sub pro_GetZSD()
        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "指示单号"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "提车日期"
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)

        str_sql = String.Format("", New Object() {})
        str_sql = "select fzsdh,convert(char(10),ftcrq,120) as ftcrq from tb_carzsdj with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and "
        str_sql += "ftjbz='F'"
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("fzsdh").ToString.Trim
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("ftcrq").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    '************************************************************************************************
    '方法名称：pro_GetCgrk(ByVal StrRklx As String)
    '功　　能：获取采购单(采购入库,委托入库,运输方式入库)
    '入口参数：StrRklx
    '出口参数：空
    '************************************************************************************************
    Public Sub pro_GetCgrk(ByVal StrRklx As String)

        ' Fills four columns with tb_carxcrkdj documents that can still be picked. The rows are
        ' filtered by the status flags and by pending requests in the query below.
        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "入库单号"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "入库日期"
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "供应商号"
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "供应商名称"
        ColumnName.Width = 170
        Me.ListView1.Columns.Add(ColumnName)
        str_sql = String.Format("", New Object() {})
        ' Base filter for the current fcmpno: fdjzt='T', frklb='F' and frkbz='F'.
        str_sql = " select frkdjh,frkrq,fgysh,fgysmc from tb_carxcrkdj with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' "
        str_sql += " and fdjzt='T' and frklb='F' and frkbz='F'"
        ' A document is dropped when tb_carsqd holds a request for it (fdjh equal to frkdjh) with
        ' fsqbz='F' and fywlx '入库审核'. Such a request counts only if its fsqdh has no tb_carsqshxm
        ' row of that type with fthbz='T'. A document with no request at all stays in the list.
        str_sql += "and frkdjh not in(select distinct fdjh from tb_carsqd with(nolock) where fsqbz='F' and fcmpno='" & gPara.gstrSSTCODE & "' and fywlx='入库审核'" & vbCrLf
        str_sql += "and fsqdh not in(select distinct fsqdh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fywlx='入库审核' and fthbz='T'))" & vbCrLf

        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("frkdjh").ToString.Trim
            ' frkrq is read back as text and parsed by CDate before Format gives yyyy-MM-dd. The
            ' value must therefore be parseable under the current culture, and any time part is
            ' dropped from the cell.
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, Format(CDate(ds_djh.Tables(0).Rows(index)("frkrq").ToString.Trim), "yyyy-MM-dd"))
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fgysh").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fgysmc").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    ''' <summary>
    ''' Same headers and output as pro_GetEditZSD, but the open-detail test is an IN subquery on
    ''' tb_carzsmx. No join multiplies rows, so each qualifying tb_carzsdj row appears once without
    ''' distinct.
    ''' </summary>
    Public Sub pro_GetRKZSD()
        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "指示单号"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "提车日期"
        ColumnName.Width = 150
        Me.ListView1.Columns.Add(ColumnName)

        str_sql = String.Format("", New Object() {})
        ' The subquery also restricts tb_carzsmx to the current fcmpno, so only details under the
        ' same fcmpno can keep a header in the list.
        str_sql = "select fzsdh,convert(char(10),ftcrq,120) as ftcrq from tb_carzsdj with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and "
        str_sql += "ftjbz='T' and fzsdh in (select fzsdh from tb_carzsmx with(nolock) "
        str_sql += "where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and frkbz='F')"
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("fzsdh").ToString.Trim
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("ftcrq").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    ''' <summary>
    ''' Lists tb_carTddj rows for the current fcmpno. Distinct works on all four selected columns,
    ''' so one ftdbh with two different ftdhm values yields two items.
    ''' </summary>
    Public Sub pro_GetTcdj()
        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "提单编号"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 120
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "登记日期"
        ColumnName.Width = 110
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "提车期限"
        ColumnName.Width = 110
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "提单号码"
        ColumnName.Width = 120
        Me.ListView1.Columns.Add(ColumnName)

        str_sql = String.Format("", New Object() {})
        str_sql = " select distinct ftdbh,fdjrq,ftcqx,ftdhm from tb_carTddj with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' "
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("ftdbh").ToString.Trim
            ' Only fdjrq goes through CDate and Format to become yyyy-MM-dd. ftcqx and ftdhm are
            ' shown exactly as their ToString text, trimmed.
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, Format(CDate(ds_djh.Tables(0).Rows(index)("fdjrq").ToString.Trim), "yyyy-MM-dd"))
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("ftcqx").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("ftdhm").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub
    ''' <summary>
    ''' Lists whole-vehicle sales orders from tb_carxsd together with customer name and fdph from
    ''' tb_carkhxx. An order joined to several tb_carkhxx rows appears once per row, because the
    ''' query has no distinct.
    ''' </summary>
    Public Sub pro_GetQxpcd()
        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "订单号码"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "签单日期"
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "销售顾问"
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "客户名称"
        ColumnName.Width = 120
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "底盘号"
        ColumnName.Width = 120
        Me.ListView1.Columns.Add(ColumnName)
        str_sql = String.Format("", New Object() {})
        ' isnull turns a missing customer row into empty strings, so the trimmed subitems are
        ' never built from DBNull.
        str_sql = " select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')fkhmc,isnull(b.fdph,'')fdph from tb_carxsd a with(nolock) " & vbCrLf
        str_sql += "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh "
        ' Base filter for the current fcmpno: fzfbz='F', fcjbz='2', ftcck='F' and ftype '整车销售'.
        str_sql += "where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and a.fzfbz='F' and a.fcjbz='2' and a.ftcck='F' and a.ftype='整车销售' "
        ' Orders with a tb_carsqshxm entry of type '配车审核' where both fclshbz and fthbz are F are
        ' left out of the list.
        str_sql += "and a.fxsdh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fclshbz='F' and fthbz='F' and fywlx='配车审核') "
        ' The order must have a customer row with a non-empty fdph. This is the opposite of the
        ' fdph='' test in pro_GetPcd, so an order whose only customer row has an empty fdph
        ' appears there and not here.
        str_sql += "and a.fxsdh in (select fxsdh from tb_carkhxx with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fdph<>'') "
        ' The joined fdph must not appear as fydph in any tb_carpcxx row of the current fcmpno
        ' with fshwcbz='F'.
        str_sql += "and b.fdph not in (select fydph from tb_carpcxx with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fshwcbz='F')"
        ' When fbxtjbz is T the order passes directly. When it is F, the order passes only if
        ' tb_carbxxs has no row for its fxsdh. Any other fbxtjbz value fails both branches.
        str_sql += "and (a.fbxtjbz='T' or (a.fbxtjbz='F' and a.fxsdh not in (select fxsdh from tb_carbxxs with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "'))) "

        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("fxsdh").ToString.Trim
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fqdrq").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fxsgw").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fkhmc").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fdph").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

    ''' <summary>
    ''' Lists the same kind of sales orders as pro_GetQxpcd under the same five headers. Here the
    ''' order must have a tb_carkhxx row with an empty fdph, and the approval, tb_carpcxx and
    ''' tb_carbxxs checks are not applied.
    ''' </summary>
    Public Sub pro_GetPcd()
        Dim ColumnName As System.Windows.Forms.ColumnHeader
        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "订单号码"
        ColumnName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "签单日期"
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "销售顾问"
        ColumnName.Width = 100
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "客户名称"
        ColumnName.Width = 120
        Me.ListView1.Columns.Add(ColumnName)

        ColumnName = New System.Windows.Forms.ColumnHeader
        ColumnName.Text = "底盘号"
        ColumnName.Width = 120
        Me.ListView1.Columns.Add(ColumnName)

        str_sql = String.Format("", New Object() {})
        str_sql = " select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')fkhmc,isnull(b.fdph,'')fdph from tb_carxsd a with(nolock) " & vbCrLf
        str_sql += "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh "
        str_sql += "where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and a.fzfbz='F' and a.fcjbz='2' and a.ftcck='F' and a.ftype='整车销售' "
        ' The IN test only requires one customer row with fdph=''. Because the left join still
        ' brings in every tb_carkhxx row of the order, an order that also has a row with a filled
        ' fdph appears twice, once per row.
        str_sql += "and a.fxsdh in (select fxsdh from tb_carkhxx with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fdph='') "
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Return
        Me.ListView1.Items.Clear()
        Dim item As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For index As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            item = New System.Windows.Forms.ListViewItem
            item.Text = ds_djh.Tables(0).Rows(index)("fxsdh").ToString.Trim
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fqdrq").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fxsgw").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fkhmc").ToString.Trim)
            item.SubItems.Add(subitem)
            subitem = New System.Windows.Forms.ListViewItem.ListViewSubItem(item, ds_djh.Tables(0).Rows(index)("fdph").ToString.Trim)
            item.SubItems.Add(subitem)
            Me.ListView1.Items.Add(item)
        Next index
    End Sub

End Class
