' Fills the lookup list ListView1 with one kind of record at a time: in-stock vehicles with or
' without an open transfer request, customers, reservations, test drives, sales orders not yet in
' tb_cargdzl, open PDI checks, vehicle allocations, payment entries and surveys. Each method runs
' the same sequence: append column headers, build SQL in the shared str_sql field (mostly
' restricted to the current company code gPara.gstrSSTCODE), load it through GetDataset into the
' shared ds_djh field, then turn each row into a ListViewItem. Several methods read the shared
' str_filter field as a search term or mode switch, so it must be set before they run. Headers are
' added before the query, and items are cleared only once rows exist, so an empty result leaves
' the new headers above whatever items were already listed.
Imports System.Data.SqlClient
Imports DBUtility

Partial Public Class frmLookDjh
    Inherits FormBasePage

#Region "Variable Definitions"
#End Region
    ''' <summary>
    ''' Lists in-stock vehicles that already have an open transfer request ('车辆移库申请' with
    ''' fsqbz='F'), keyed by the request number fsqdh; pro_Getclyk_Sq1 lists in-stock vehicles not
    ''' tied to such a request.
    ''' </summary>
    Public Sub pro_Getclyk_Sq()
        ' Columns are appended rather than replaced, so ListView1 is expected to have no columns
        ' yet, and the header order here must match the order in which the loop below adds
        ' subitems.
        Dim clhead = New ColumnHeader
        clhead.Text = "申请单号"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "底盘号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 200
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "仓库代码"
        clhead.Width = 80
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "销售车型"
        clhead.Width = 80
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "车型名称"
        clhead.Width = 140
        ListView1.Columns.Add(clhead)

        ' with(nolock) reads without taking shared locks, so rows from uncommitted transactions
        ' can be listed.
        str_sql = "select b.fsqdh,a.fxscx,a.fcxmc,a.fdph,a.fckdm from tb_carxckcxx a with(nolock)" & vbCrLf
        ' The extra conditions sit in the ON clause, so a request whose fsqdh is flagged fthbz='T'
        ' in tb_carsqshxm does not join, and that vehicle's b columns stay null.
        str_sql += "left join tb_carsqd b with(nolock) on a.fcmpno=b.fcmpno and a.frkdjh=b.fdjh " & vbCrLf
        str_sql += "and b.fsqdh not in(select fsqdh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fthbz='T') " & vbCrLf
        ' Only stock rows marked '在库' whose chassis number is exactly 17 characters long are
        ' candidates.
        str_sql += "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and len(a.fdph)=17 and a.fkczt='在库' " & vbCrLf
        ' Testing b columns in WHERE drops every vehicle whose join produced nulls, so only
        ' vehicles with a matching open transfer request remain.
        str_sql += "and b.fywlx='车辆移库申请' and b.fsqbz='F' " & vbCrLf
        ' Vehicles whose inbound document number already appears in tb_carsqshxm as a transfer
        ' item with fclshbz='F' and fthbz='F' are left out.
        str_sql += "and a.frkdjh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
        ' The last condition works as a switch for the whole query: when the '启用车辆移库申请' parameter
        ' is anything but 'T', say 'F', the clause reads 'T'='F', no row matches, and the method
        ' exits with only the headers added.
        str_sql += "and fywlx='车辆移库申请' and fclshbz='F' and fthbz='F') and 'T'='" & GetParaValue("启用车辆移库申请").ToString.Trim & "' "

        ds_djh = GetDataset(str_sql)

        ' Returning here skips the Clear below, so an empty result keeps any items already in the
        ' list.
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem

        ' Each row becomes one item: Text holds the first header's value and each SubItem fills
        ' the next header in turn, with every value trimmed of padding.
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fsqdh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fckdm").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fxscx").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fcxmc").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ListView1.Items.Add(lvxm)
        Next
    End Sub
    ''' <summary>
    ''' Lists in-stock 17-character chassis numbers, keyed by inbound document number frkdjh, that
    ''' no open transfer request references, under the same company scope and feature switch as
    ''' pro_Getclyk_Sq.
    ''' </summary>
    Public Sub pro_Getclyk_Sq1()
        Dim clhead = New ColumnHeader
        clhead.Text = "入库单据号"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "底盘号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 200
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "仓库代码"
        clhead.Width = 80
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "销售车型"
        clhead.Width = 80
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "车型名称"
        clhead.Width = 140
        ListView1.Columns.Add(clhead)

        str_sql = "select a.frkdjh,a.fxscx,a.fcxmc,a.fdph,a.fckdm from tb_carxckcxx a with(nolock)" & vbCrLf
        str_sql += "where len(a.fdph)=17 and a.fkczt='在库' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
        ' A vehicle is excluded only while an open request (fsqbz='F') names its frkdjh as fdjh.
        str_sql += "and a.frkdjh not in(select distinct fdjh from tb_carsqd with(nolock) where fsqbz='F' and fcmpno='" & gPara.gstrSSTCODE & "' and fywlx='车辆移库申请' " & vbCrLf
        ' Requests flagged fthbz='T' in tb_carsqshxm are removed from that excluding set, so their
        ' vehicles show up here again.
        str_sql += "and fsqdh not in(select distinct fsqdh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fywlx='车辆移库申请' and fthbz='T')) " & vbCrLf
        ' Same switch as in pro_Getclyk_Sq: any parameter value other than 'T' yields an empty
        ' result.
        str_sql += "and 'T'='" & GetParaValue("启用车辆移库申请").ToString.Trim & "' "

        ds_djh = GetDataset(str_sql)

        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem

        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("frkdjh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fckdm").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fxscx").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fcxmc").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ListView1.Items.Add(lvxm)
        Next
    End Sub
    ''' <summary>
    ''' Searches customers by name, using str_filter as a substring, across tb_kh for all companies
    ''' and tb_carkhxx for the current company only.
    ''' </summary>
    Public Sub pro_GetKh()
        Dim clhead = New ColumnHeader
        clhead.Text = "客户号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "客户名称"
        clhead.Width = 200
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "联系人"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)

        ' Single quotes in the filter are doubled so the text stays inside the SQL literal, e.g.
        ' ab'c becomes ab''c. The wildcards % and _ are not escaped and keep their LIKE meaning,
        ' and an empty filter gives '%%', which matches every non-null name.
        str_sql = "select fkhh,fkhmc,flxr from tb_kh with(nolock) where fkhmc like '%" & str_filter.Trim.Replace("'", "''") & "%' " & vbCrLf
        ' UNION, not UNION ALL, merges identical rows, so a customer stored with the same number,
        ' name and contact in both tables appears once.
        str_sql += " union " & vbCrLf
        str_sql += "select fkhh,fkhmc,flxr from tb_carkhxx with(nolock) " & vbCrLf
        str_sql += "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fkhmc like '%" & str_filter.Trim.Replace("'", "''") & "%' " & vbCrLf

        ds_djh = GetDataset(str_sql)

        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem

        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fkhh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("flxr").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)


            ListView1.Items.Add(lvxm)
        Next
    End Sub
    ''' <summary>
    ''' Lists reservations in tb_caryydj still flagged fflag='否' for the current company, highest
    ''' fdjh first, optionally limited to one reservation item.
    ''' </summary>
    Private Sub pro_getCarYydh()
        Dim clhead = New ColumnHeader
        clhead.Text = "预约单号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "客户名称"
        clhead.Width = 180
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "登记人"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "预约日期"
        clhead.Width = 130
        ListView1.Columns.Add(clhead)

        ' convert with style 120 into char(10) keeps only the yyyy-mm-dd part of fyysj, so the
        ' list shows dates without times.
        str_sql = " select fdjh,fkhmc,convert(char(10),fyysj,120) as fyysj,fjsr from tb_caryydj with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' " + vbCrLf
        str_sql += "and fflag='否' "
        ' The blank check uses the trimmed filter, but the comparison uses the untrimmed text, so
        ' any surrounding spaces must match fyyxm exactly.
        If str_filter.Trim.Length > 0 Then
            str_sql = str_sql + "and fyyxm='" + str_filter.Replace("'", "''") + "' "
        End If
        str_sql += "ORDER BY fdjh DESC"

        ds_djh = GetDataset(str_sql)

        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem

        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fdjh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ' Subitems follow header order (customer name, registrar, date) even though the SELECT
            ' lists fyysj before fjsr; each value is looked up by column name.
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fjsr").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fyysj").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ListView1.Items.Add(lvxm)
        Next
    End Sub

    ''' <summary>
    ''' Lists every test-drive record in tb_carscsj for the current company, highest fscdh first;
    ''' str_filter is not used.
    ''' </summary>
    Private Sub pro_getCarScdh()
        Dim clhead = New ColumnHeader
        clhead.Text = "试车单号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "客户名称"
        clhead.Width = 180
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "登记人"
        clhead.Width = 180
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "登记日期"
        clhead.Width = 180
        ListView1.Columns.Add(clhead)

        ' Only the date part of fdjrq is kept, formatted yyyy-mm-dd by style 120.
        str_sql = " select fscdh,fkhmc,convert(char(10),fdjrq,120) as fdjrq,fjsr from tb_carscsj with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' " + vbCrLf
        str_sql += "ORDER BY fscdh DESC"

        ds_djh = GetDataset(str_sql)

        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem

        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fscdh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fjsr").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fdjrq").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ListView1.Items.Add(lvxm)
        Next
    End Sub
    ''' <summary>
    ''' Lists sales orders with fhxbz='T' and ftype='整车销售' whose chassis number has no row yet in
    ''' tb_cargdzl, keyed by chassis number.
    ''' </summary>
    Public Sub pro_GetGdzl()
        Dim clhead = New ColumnHeader
        clhead.Text = "底盘号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 200
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "销售顾问"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "客户名称"
        clhead.Width = 120
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "签单日期"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "订单号码"
        clhead.Width = 120
        ListView1.Columns.Add(clhead)

        str_sql = String.Format("")
        str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120) as fqdrq, a.fxsgw,isnull(b.fkhmc,'') fkhmc," & vbCrLf
        str_sql += "isnull(b.fdph,'')fdph from tb_carxsd a with(nolock) left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and  " & vbCrLf
        ' Customer info is matched by company and by sales order number fxsdh.
        str_sql += "a.fxsdh=b.fxsdh where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fhxbz='T' and a.ftype='整车销售' and "
        ' An order without customer info has a null b.fdph, so NOT IN gives unknown and the order
        ' is dropped. The exception is when tb_cargdzl has no rows for the company: NOT IN over an
        ' empty set is true, and such orders appear with the blank chassis number that isnull
        ' supplies.
        str_sql += "b.fdph not in (select fdph from tb_cargdzl with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "')"

        ds_djh = GetDataset(str_sql)

        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem


        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            ' The item key is the chassis number, while the order number goes in the last column.
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fxsgw").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)

            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fqdrq").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fxsdh").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)

            ListView1.Items.Add(lvxm)
        Next
    End Sub
    ''' <summary>
    ''' Lists PDI checks with fwcbz='F' for the current company, with str_filter choosing the
    ''' direction.
    ''' </summary>
    Public Sub pro_GetPDIZL()
        Dim clhead = New ColumnHeader
        clhead.Text = "检查编号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "底盘号"
        clhead.Width = 150
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "颜色"
        clhead.Width = 80
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "入库日期"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)

        str_sql = ""
        ' 'PDI出站' selects checks with fjclb='OUT' and 'PDI进站' selects those with fjclb='IN'; only
        ' these two exact values build a query.
        If str_filter = "PDI出站" Then
            str_sql = "select fjcbh,fdph,fys,frkrq from tb_carPDI with(nolock) "
            str_sql += "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fjclb='OUT' and fwcbz='F' "
        End If
        If str_filter = "PDI进站" Then
            str_sql = "select fjcbh,fdph,fys,frkrq from tb_carPDI with(nolock) "
            str_sql += "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fjclb='IN' and fwcbz='F' "
        End If
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fjcbh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fys").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ' frkrq is not converted in SQL, so the date shows in whatever text form ToString
            ' gives its column type.
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("frkrq").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ListView1.Items.Add(lvxm)
        Next
    End Sub
    ''' <summary>
    ''' Lists vehicle allocation records in tb_carpcxx flagged fshwcbz='F' and fzfbz='F', showing
    ''' the original and new chassis numbers, except those whose fpcdh is listed in tb_carsqshxm.
    ''' </summary>
    Public Sub pro_GetQxpc()
        Dim clhead = New ColumnHeader
        clhead.Text = "配车单号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "原底盘号"
        clhead.Width = 150
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "新底盘号"
        clhead.Width = 150
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "操作员"
        clhead.Width = 80
        ListView1.Columns.Add(clhead)

        str_sql = ""

        ' Unlike the other queries here, these two tables are read without with(nolock), so the
        ' read takes the usual shared locks.
        str_sql = "select fpcdh,fydph,fdph,fczy from tb_carpcxx where fshwcbz='F' and fzfbz='F' "
        str_sql += "and fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fpcdh not in " & vbCrLf
        ' An allocation whose number appears here as fsqdh with fclshbz='F' is hidden; once that
        ' row is gone or flagged otherwise, it is listed again.
        str_sql += "(select fsqdh from tb_carsqshxm where fclshbz='F' and fcmpno='" & gPara.gstrSSTCODE.Trim & "') "

        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fpcdh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fydph").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fczy").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ListView1.Items.Add(lvxm)
        Next
    End Sub
    ''' <summary>
    ''' Lists payment entries with fqrzt='T', fhxbz='F' and ftype '1' or '2' for the single sales
    ''' order number held in str_filter.
    ''' </summary>
    Public Sub pro_GetZkhx()
        Dim clhead = New ColumnHeader
        clhead.Text = "支款编号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "销售顾问"
        clhead.Width = 90
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "订单号码"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "发生金额"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "支款项目"
        clhead.Width = 150
        ListView1.Columns.Add(clhead)

        str_sql = ""

        str_sql = "select fdjh,fxsgw,fxsdh,fje,fszkxm from tb_carcwsz with(nolock) " & vbCrLf
        ' The order number must match fxsdh exactly after trimming and quote doubling, since this
        ' is an equality test, not LIKE.
        str_sql += "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fxsdh='" & str_filter.Trim.Replace("'", "''") & "' " & vbCrLf
        ' The parentheses matter: AND binds tighter than OR, so without them every ftype='2' row
        ' would be returned regardless of company, order number, fhxbz or fqrzt.
        str_sql += "and fhxbz='F' and (ftype='1' or ftype='2') and fqrzt='T' "

        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fdjh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fxsgw").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fxsdh").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ' The amount comes through ToString of the stored value, so its format follows the
            ' column type and the current culture.
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fje").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fszkxm").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ListView1.Items.Add(lvxm)
        Next
    End Sub
    ''' <summary>
    ''' Lists surveys in tb_carwjdj flagged fzfbz='F' and fwcbz='F' for the current company;
    ''' str_filter is not used.
    ''' </summary>
    Public Sub pro_GetDcwj()
        Dim clhead = New ColumnHeader
        clhead.Text = "调查编号"
        clhead.TextAlign = HorizontalAlignment.Center
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "调查人"
        clhead.Width = 80
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "调查日期"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "订单号码"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "签单日期"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)
        clhead = New ColumnHeader
        clhead.Text = "销售顾问"
        clhead.Width = 100
        ListView1.Columns.Add(clhead)

        str_sql = String.Format("")
        ' Both fdcrq and fqdrq are cut to yyyy-mm-dd with style 120 before display.
        str_sql = "select fdcbh,fdcr,convert(char(10),fdcrq,120)as fdcrq,fxsdh,convert(char(10),fqdrq,120) as fqdrq,fxsgw " & vbCrLf
        str_sql += "from tb_carwjdj with(nolock) where fzfbz='F' and fwcbz='F' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "

        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim lvxm As ListViewItem
        Dim lvxmsub As ListViewItem.ListViewSubItem
        ' Six values per row fill the six headers in order, with the survey number as the item
        ' Text.
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            lvxm = New ListViewItem()
            lvxm.Text = ds_djh.Tables(0).Rows(i)("fdcbh").ToString.Trim
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fdcr").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fdcrq").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fxsdh").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fqdrq").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            lvxmsub = New ListViewItem.ListViewSubItem(lvxm, ds_djh.Tables(0).Rows(i)("fxsgw").ToString.Trim)
            lvxm.SubItems.Add(lvxmsub)
            ListView1.Items.Add(lvxm)
        Next
    End Sub
End Class
