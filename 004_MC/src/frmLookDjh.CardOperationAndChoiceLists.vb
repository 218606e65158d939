' Fills ListView1 with pick lists for a lookup form. Each private method appends its own header
' columns, builds a query in the shared str_sql field, and loads the result into the shared ds_djh
' dataset through modPublic.GetDataset. It then turns each row into a ListViewItem whose Text is
' the first displayed value and whose sub-items follow the header order. Many queries are limited
' to the company code in gPara.gstrSSTCODE, and str_filter is used as a query value by some
' methods, only as an on/off switch by others, and ignored by the rest. Columns are appended
' without clearing, so one loader should run per fresh list. When a query returns no rows the
' method exits after adding columns and leaves existing items as they were.
Imports DBUtility
Partial Public Class frmLookDjh
    Inherits FormBasePage

    '结算单号
    Private Sub pro_getJsdh()
        ' Builds five columns. The items added below fill them in the same order: fjsdjh as item
        ' text, then fpzh, fwtsh, fjsrq and fjsyh.
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "结算单号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "牌照号"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "委托书号"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "结算时间"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "结算人"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列

        ' The query also fetches fclf, fgsf, fzje, fxse and ffjsbz, which are not displayed but
        ' stay in ds_djh with each row.
        str_sql = "  select a.fjsdjh,a.fpzh,a.fwtsh,a.fjsrq,a.fclf,a.fgsf,a.fzje,a.fxse,a.fjsyh,b.ffjsbz from tb_jszxx a with(nolock)" + vbCrLf
        ' str_filter is compared with fpzh. Each single quote in it is doubled so it stays inside
        ' the SQL literal; for example, A'1 is sent as 'A''1'. The test b.ffjsbz<>'T' also drops
        ' rows whose flag is NULL, because a comparison with NULL is never true in SQL.
        str_sql = str_sql + " join tb_jswts b with(nolock) on a.fjsdjh=b.fjsdjh where a.fpzh='" + Replace(str_filter, "'", "''") + "' and b.ffjsbz<>'T'" + vbCrLf
        ' Any fjsdjh that already appears as fdjh in Tb_card_operate is left out, so a document
        ' recorded there no longer shows up.
        str_sql = str_sql + " and a.fjsdjh not in (select fdjh from Tb_card_operate with(nolock)) order by a.fjsdjh" + vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            ' Each value goes through ToString and Trim. A NULL field arrives as DBNull, whose
            ' ToString is an empty string, so it gives a blank cell rather than an error.
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fjsdjh").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fpzh").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fwtsh").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fjsrq").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fjsyh").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '整车销售单号
    Private Sub pro_getZcxs_Xsdh()
        ' Three columns: fxsdh as item text, then fxsgw and fzje.
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "销售单号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "销售顾问"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "销售金额"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列


        ' Only rows with the fixed ftype value and the current company code are returned, and
        ' str_filter plays no part. With no ORDER BY, rows appear in whatever order the server
        ' returns them.
        str_sql = " select fxsdh,fxsgw,fzje from tb_carxsd with(nolock) where ftype='整车销售' and fcmpno='" + gPara.gstrSSTCODE.Trim() + "'" + vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fxsdh").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fxsgw").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fzje").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next

    End Sub

    ''' <summary>
    ''' Six columns. The sub-items are added in header order (foperationtype, frecmperson, fconcid,
    ''' fdealmoney, fregistedate), which differs from the order of the SELECT list.
    ''' </summary>
    Private Sub pro_getYwjs_Jsdh()
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "介绍单号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "业务类型"
        txthead.Width = 130
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "介绍人"
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "业务单据号"
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "成交金额"
        txthead.Width = 90
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "登记日期"
        txthead.Width = 90
        ListView1.Columns.Add(txthead) ' 添加列


        ' convert(char(10), ..., 120) turns the date into yyyy-mm-dd text, so the time part is cut
        ' off and only the day is shown.
        str_sql = " select foperationid,fdealmoney,fconcid,frecmperson,foperationtype,convert(char(10),fregistedate,120) as fregistedate "
        str_sql = str_sql + "from Tb_card_Recm_Operation with(nolock) " + vbCrLf
        str_sql = str_sql + "where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and foperationid not in "
        ' Here str_filter is the operation type. An foperationid is hidden only if tb_card_operate
        ' already holds it as fdjh for that same fopertype and company, so a record used for one
        ' type can still be picked for another. Quotes in str_filter are doubled as in
        ' pro_getJsdh.
        Me.str_sql = Me.str_sql + "(select fdjh from tb_card_operate with(nolock) where fopertype='" + Replace(str_filter, "'", "''") + "' and fcmpno='" + gPara.gstrSSTCODE.Trim() + "')" + vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("foperationid").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("foperationtype").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("frecmperson").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fconcid").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fdealmoney").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fregistedate").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '业务介绍
    Private Sub pro_getYwjs_Jsdh2()
        ' Same six columns as pro_getYwjs_Jsdh, but the rows come from Tb_card_Recm_Operation2 and
        ' are filtered by their latest tb_card_updown row rather than by tb_card_operate.
        ' str_filter is not used here.
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "介绍单号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "业务类型"
        txthead.Width = 130
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "介绍人"
        txthead.Width = 90
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "业务单据号"
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "成交金额"
        txthead.Width = 90
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "登记日期"
        txthead.Width = 90
        ListView1.Columns.Add(txthead) ' 添加列

        ' SELECT ... INTO fails when the target table already exists, so #mytemp is dropped first
        ' to let the lookup be rebuilt on each call.
        DropTable("#mytemp")
        ' #mytemp keeps, for each fdjh, only the row with the largest fsqdh, by comparing
        ' fsqdh+fdjh with max(fsqdh)+fdjh of its group. For example, fdjh X1 with fsqdh A001 and
        ' A002 gives a max of A002, so only the row keyed A002X1 is copied.
        str_sql = "select * into #mytemp from tb_card_updown where fsqdh+fdjh in (select max(fsqdh)+fdjh from tb_card_updown with(nolock) group by fdjh)" + vbCrLf

        str_sql = str_sql + "select a.*,isnull(b.fclshbz,'') as fclshbz,isnull(b.ffinish,'F') as ffinish," + vbCrLf
        ' a.* already contains fregistedate, so the formatted yyyy-mm-dd copy is named
        ' fregistedate1, and that is the column the list reads.
        str_sql = str_sql + "isnull(b.ftype,'') as ftype,convert(char(10),a.fregistedate,120)as fregistedate1 " + vbCrLf
        str_sql = str_sql + "from Tb_card_Recm_Operation2 a with(nolock) " + vbCrLf


        ' The left join keeps operations that have no tb_card_updown row. For them ffinish is
        ' NULL, which isnull turns into 'F', so they pass the filter below along with rows whose
        ' latest ffinish is 'F'.
        str_sql = str_sql + "left join #mytemp b with(nolock) on a.foperationid=b.fdjh " + vbCrLf
        str_sql = str_sql + "where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "'" + vbCrLf

        str_sql = str_sql + "and isnull(b.ffinish,'F')='F'" + vbCrLf

        ' Both statements run in one batch. SELECT INTO returns no rows to the caller, so
        ' Tables(0) is read as the result of the joined SELECT.
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("foperationid").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("foperationtype").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("frecmperson").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fconcid").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fdealmoney").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fregistedate1").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '套餐发放审核
    Private Sub pro_getTcffsh()
        ' Three columns: fdjh from tb_card_itemdetail2, fpackname from tb_card_package and
        ' fmcardno.
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "单据号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列

        txthead = New ColumnHeader
        txthead.Text = "套餐名称"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列

        txthead = New ColumnHeader
        txthead.Text = "会员卡号"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列
        ' The inner query joins every tb_card_updown row of a document, not just the latest, so
        ' one fdjh can yield several rows. DISTINCT over the three displayed values collapses them
        ' to one item per document, package and card.
        str_sql = "select distinct a.fdjh,b.fpackname,a.fmcardno  from (select a.*,isnull(b.fclshbz,'') as fclshbz,isnull(b.ffinish,'F') as ffinish, "
        str_sql = str_sql + " isnull(b.ftype,'') as ftype,b.fsqdh" + vbCrLf
        str_sql = str_sql + " from tb_card_itemdetail2 a with(nolock)  " + vbCrLf
        str_sql = str_sql + " left join tb_card_updown b with(nolock)" + vbCrLf
        str_sql = str_sql + " on a.fdjh=b.fdjh) a" + vbCrLf

        ' Because of the left join, an fpackno with no tb_card_package row is still listed, with
        ' fpackname NULL and therefore a blank name cell.
        str_sql = str_sql + " left join tb_card_package b with(nolock)" + vbCrLf
        str_sql = str_sql + " on a.fpackno=b.fpackno " + vbCrLf
        str_sql = str_sql + " where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and isnull(a.ffinish,'F')='F'  " + vbCrLf
        ' A row passes when it has no tb_card_updown match (ftype and ffinish then default to ''
        ' and 'F') or when the joined row has the fixed ftype and is not finished. The fpackno<>''
        ' test drops both empty and NULL package codes.
        str_sql = str_sql + " and  (a.ftype='套餐发放审核' or a.ftype='') " + vbCrLf
        str_sql = str_sql + " and a.fpackno<>''" + vbCrLf

        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fdjh").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fpackname").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fmcardno").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next

    End Sub
    '活动单号
    Private Sub pro_getHddh()
        ' Shows ffwbh as item text, then fjlr and the yyyy-mm-dd fjlrq. ffwmc is fetched but not
        ' displayed.
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "活动编号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "建立人"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "建立日期"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列

        ' where 1=1 lets the optional condition below start with "and" whether or not it is added.
        ' Unlike most loaders here, there is no company filter.
        str_sql = " select ffwbh,ffwmc,fjlr,convert(char(10),fjlrq,120) as fjlrq from tb_fwhd with(nolock) where 1=1 " + vbCrLf
        ' Only whether str_filter is blank matters; its text is not used. When it is set, rows
        ' must have ffbr equal to the logged-in user name, ffbzt 'T', and an ffbjzrq of today or
        ' later. Both sides of the date test are yyyy-mm-dd strings, so text comparison gives date
        ' order.
        If str_filter.Trim() <> "" Then
            str_sql = str_sql + "and ffbr='" + gPara.gstrUserName.Trim() + "' and convert(char(10),getdate(),120)<=convert(char(10),ffbjzrq,120) and ffbzt='T' " + vbCrLf
        End If
        ' Newest first. Because yyyy-mm-dd text sorts the same way as the date it came from, the
        ' order is correct either way.
        str_sql = str_sql + "order by fjlrq desc"
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("ffwbh").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fjlr").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fjlrq").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '特别升级
    Private Sub pro_getTBsj()
        ' i walks the first query's rows and j the second query's rows.
        Dim i, j As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        Dim max_sqdh As String = ""

        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "会员卡号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "申请单号"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列

        ' For each fdjh carrying the fixed ftype, finds the largest fsqdh.
        str_sql = "select max(fsqdh) as fsqdh ,fdjh from tb_card_updown with(nolock) where ftype='特别升级审核'"
        str_sql = str_sql + "group by fdjh"
        Dim ds As DataSet = modPublic.GetDataset(str_sql)
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' The fsqdh values are joined into one pipe-terminated string that the next query
                ' searches. For example, A002 and B005 give "A002|B005|".
                max_sqdh = max_sqdh + ds.Tables(0).Rows(i).Item("fsqdh").ToString.Trim() + "|"
            Next
        End If

        str_sql = "select a.*,isnull(b.fclshbz,'') as fclshbz,isnull(b.ffinish,'F') as ffinish," + vbCrLf
        str_sql = str_sql + " isnull(b.ftype,'') as ftype,isnull(fsqdh,'') as fsqdh " + vbCrLf
        str_sql = str_sql + " from Tb_card_operate2 a with(nolock) " + vbCrLf
        str_sql = str_sql + " left join  tb_card_updown b with(nolock) " + vbCrLf
        ' tb_card_updown.fdjh is matched against the card number fmcardno here, not against a
        ' document number as in the other loaders.
        str_sql = str_sql + " on a.fmcardno=b.fdjh where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "'" + vbCrLf
        ' A row passes if it is unfinished and its fsqdh occurs in that string, or if it has no
        ' fsqdh at all. When the first query found nothing the string is empty, charindex returns
        ' 0, and only rows without an fsqdh remain. In every case fremark must contain a pipe
        ' character.
        str_sql = str_sql + " and isnull(b.ffinish,'F')='F' and (charindex(b.fsqdh,'" + max_sqdh + "')>0  or isnull(fsqdh,'')='') and fremark like '%|%' " + vbCrLf

        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        For j = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            ' The item text is the card number. The only sub-item is fsqdh, which is '' for cards
            ' without a tb_card_updown row.
            myCustomer.Text = ds_djh.Tables(0).Rows(j).Item("fmcardno").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(j).Item("fsqdh").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '预约单号
    Private Sub pro_getYydh()
        ' Three columns: fyydh, fdjr and the yyyy-mm-dd fdjrq.
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "预约单号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "登记人"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "登记日期"
        txthead.Width = 180
        ListView1.Columns.Add(txthead) ' 添加列
        ' Only rows of the current company with ftosvw2 'F' are listed, highest fyydh first.
        ' str_filter is not used.
        str_sql = " select fyydh,fdjr,convert(char(10),fdjrq,120)fdjrq from tb_crmyydj with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' " + vbCrLf
        str_sql = str_sql + "and ftosvw2='F' order by fyydh desc"
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fyydh").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fdjr").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fdjrq").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next

    End Sub

    '汽车客户跟进单号
    Private Sub pro_getCarQkgzh()
        ' Four columns: fqkgzh as item text, then fkhh, fkhmc and fxsgw.
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "跟进单号"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "客户号"
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "客户名称"
        txthead.Width = 120
        ListView1.Columns.Add(txthead) ' 添加列
        txthead = New ColumnHeader
        txthead.Text = "销售顾问"
        txthead.Width = 120
        ListView1.Columns.Add(txthead) ' 添加列
        str_sql = " select fqkgzh,fkhh,fkhmc,fxsgw from tb_qkgzrw with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' " + vbCrLf
        ' As in pro_getHddh, str_filter acts only as a switch. When it is not blank, fqkgzh values
        ' already present in tb_carqklxd for the same company are left out.
        If str_filter.Trim().Length > 0 Then
            str_sql = str_sql + "and fqkgzh not in (select distinct fqkgzh from tb_carqklxd where fcmpno='" + gPara.gstrSSTCODE.Trim() + "') "
        End If
        str_sql = str_sql + "order by fqkgzh desc"
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        Dim d As ListViewItem.ListViewSubItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fqkgzh").ToString.Trim()
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fkhh").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString.Trim())
            myCustomer.SubItems.Add(d)
            d = New ListViewItem.ListViewSubItem(myCustomer, ds_djh.Tables(0).Rows(i).Item("fxsgw").ToString.Trim())
            myCustomer.SubItems.Add(d)
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '车型大类
    Private Sub pro_SelCxdl()
        ' Single-column list with no sub-items. The item text is the value that gets picked.
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "车型大类"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        ' fcrmcxdl<>'' removes both empty and NULL values, since a comparison with NULL is never
        ' true. With no ORDER BY, the order is not fixed.
        str_sql = " select distinct fcrmcxdl from tb_cllx with(nolock) where fcrmcxdl<>'' " + vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fcrmcxdl").ToString.Trim()
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '车龄
    Private Sub pro_SelCl()
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "车 龄(月)"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        ' Each configured interval becomes one item, in fbeg order.
        str_sql = " select fbeg,fend from tb_crmmrjg with(nolock) where ftype='车龄间隔' order by fbeg " + vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            ' The item text joins both bounds with a pipe; for example, fbeg 0 and fend 6 become
            ' "0|6". Whoever reads the selection must split on '|' to get the range back.
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fbeg").ToString.Trim() + "|" + ds_djh.Tables(0).Rows(i).Item("fend").ToString.Trim()
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '维修类型
    Private Sub pro_SelWxlx()
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "维修类型"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        ' DISTINCT yields a NULL fxllx at most once, and that row shows as an empty item because
        ' DBNull converts to ''.
        str_sql = " select distinct fxllx from  tb_xllx with(nolock) order by fxllx " + vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fxllx").ToString.Trim()
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '车辆性质
    Private Sub pro_SelClxz()
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "车辆性质"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        ' Values come from the distinct fclxz entries in tb_cl, sorted. A NULL value appears once
        ' as an empty item.
        str_sql = " select distinct fclxz from  tb_cl with(nolock) order by fclxz " + vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fclxz").ToString.Trim()
            ListView1.Items.Add(myCustomer)
        Next
    End Sub

    '客户级别
    Private Sub pro_SelKhjb()
        Dim txthead As ColumnHeader = New ColumnHeader
        txthead.Text = "客户级别"
        txthead.TextAlign = HorizontalAlignment.Center
        txthead.Width = 100
        ListView1.Columns.Add(txthead) ' 添加列
        ' Built the same way as pro_SelClxz, from the same table tb_cl, but over fkhjb.
        str_sql = " select distinct fkhjb from  tb_cl with(nolock) order by fkhjb " + vbCrLf
        ds_djh = modPublic.GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        Dim i As Integer
        Dim myCustomer As ListViewItem
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1
            myCustomer = New ListViewItem
            myCustomer.Text = ds_djh.Tables(0).Rows(i).Item("fkhjb").ToString.Trim()
            ListView1.Items.Add(myCustomer)
        Next
    End Sub
End Class
