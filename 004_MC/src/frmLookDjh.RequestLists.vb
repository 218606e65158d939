' Lists the pending documents a user can pick from, one method per kind of request. Each method
' adds its own column headers to ListView1, builds a SQL string in the shared str_sql field scoped
' to the company code in gPara.gstrSSTCODE, and runs it through GetDataset into the shared ds_djh
' field. It then turns each row into a ListViewItem whose Text and sub-items follow the order of
' the headers it just added. Columns are appended, never cleared, so running a second method on
' the same list stacks a second set of headers. ds_djh keeps the last result after the method
' returns.
Partial Public Class frmLookDjh
    Inherits FormBasePage
    ''' <summary>
    ''' Lists sales orders whose invoice application (订单开票申请) is still waiting, with one row per
    ''' joined application.
    ''' </summary>
    Sub pro_GetCwkp()
        Dim CW1 As New ColumnHeader
        CW1.Text = "申请单号"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "申请人"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "申请时间"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "订单号码"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "客户名称"
        CW1.Width = 150
        ListView1.Columns.Add(CW1)
        str_sql = String.Format("")
        ' The selected date fields go through convert style 120, so fsqrq comes back as
        ' "yyyy-mm-dd hh:mi" (16 characters) and fqdrq as "yyyy-mm-dd" (10 characters). Only
        ' fsqdh, fsqr, fsqrq, fxsdh and fkhmc are read below.
        str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fywlx,a.fxsgw,c.fsqdh,c.fsqr,fsqr,convert(char(16),c.fsqrq,120)as fsqrq," & vbCrLf
        str_sql += "b.fkhmc from tb_carxsd a with(nolock) " & vbCrLf
        str_sql += "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
        ' The joins key on company code plus order number. tb_carsqd links through its fdjh column
        ' rather than fxsdh.
        str_sql += "left join tb_carsqd c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fdjh " & vbCrLf
        ' This NOT IN belongs to the ON clause of the c join, not to the WHERE. Applications
        ' flagged fthbz='T' in tb_carsqshxm just fail to join. The c conditions in the WHERE then
        ' drop any order left with no joined application.
        str_sql += "and c.fsqdh not in(select fsqdh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fthbz='T') " & vbCrLf
        str_sql += "where a.fzfbz='F' and a.fkpbz='F' and a.fcjbz='2' " & vbCrLf
        ' Because the WHERE tests b.fdph and c columns, rows where either left join found no match
        ' are discarded. The query therefore acts as inner joins on b and c.
        str_sql += "and a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and a.ftype='整车销售' and b.fdph<>'' and c.fywlx='订单开票申请' and c.fsqbz='F' " & vbCrLf
        ' An order is left out while tb_carsqshxm holds an invoice-application row for it with
        ' both fclshbz and fthbz equal to 'F'.
        str_sql += "and a.fxsdh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' " & vbCrLf
        str_sql += "and fywlx='订单开票申请' and fclshbz='F' and fthbz='F') "
        ds_djh = GetDataset(str_sql)
        ' On an empty result the method returns here. The headers stay added and ListView1's
        ' existing items are left untouched.
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ' Items are cleared only once rows exist, so the list is rebuilt fresh from this query.
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            ' The application number becomes the item Text and fills the first header. The four
            ' sub-items follow in header order: applicant, time, order number, customer.
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("fsqdh").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fsqr").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fsqrq").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fxsdh").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub

    ''' <summary>
    ''' Same layout as pro_GetCwkp, but it lists orders with a pending 销售业务负结算 application instead
    ''' of an invoice one.
    ''' </summary>
    Sub pro_GetXsfjs()
        Dim CW1 As New ColumnHeader
        CW1.Text = "申请单号"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "申请人"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "申请时间"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "订单号码"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "客户名称"
        CW1.Width = 150
        ListView1.Columns.Add(CW1)
        str_sql = String.Format("")
        str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fywlx,a.fxsgw,c.fsqdh,c.fsqr,convert(char(16),c.fsqrq,120)as fsqrq," & vbCrLf
        str_sql += "b.fkhmc from tb_carxsd a with(nolock) " & vbCrLf
        str_sql += "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
        str_sql += "left join tb_carsqd c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fdjh " & vbCrLf
        str_sql += "and c.fsqdh not in(select fsqdh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fthbz='T') " & vbCrLf
        ' Unlike the invoice list, orders here need fjsbz='T'. There is no fkpbz, ftype or b.fdph
        ' condition.
        str_sql += "where a.fzfbz='F' and a.fjsbz='T' and a.fcjbz='2' " & vbCrLf
        ' The b join has no WHERE test here, so orders without a tb_carkhxx row still appear.
        ' Their null fkhmc becomes an empty string through DBNull.ToString.
        str_sql += "and a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and c.fywlx='销售业务负结算' and c.fsqbz='F' " & vbCrLf
        str_sql += "and a.fxsdh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' " & vbCrLf
        str_sql += "and fywlx='销售业务负结算' and fclshbz='F' and fthbz='F') "
        ds_djh = GetDataset(str_sql)
        ' On an empty result the method returns before clearing, leaving the previous items in
        ' place.
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("fsqdh").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fsqr").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fsqrq").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fxsdh").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub

    ''' <summary>
    ''' Lists checkout records from tb_carlscrk that have a checkout number but no return number
    ''' yet, with vehicle details from tb_carxckcxx.
    ''' </summary>
    Sub pro_GetClgh()
        Dim CW1 As New ColumnHeader
        CW1.Text = "出库单号"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "申请人"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "底盘号"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "发动机号"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "颜色"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        str_sql = String.Format("")
        ' The first header says checkout number, and the item Text is filled from c.fckdh to
        ' match.
        str_sql = "select c.fckdh,a.fsqr,b.ffdjh,b.fys,b.fdph,c.fckdh from tb_carsqd a with(nolock) " & vbCrLf
        str_sql += "left join tb_carxckcxx b with(nolock) on a.fcmpno=b.fcmpno and a.fdjh=b.fxsdh "
        ' tb_carlscrk is matched on application number, while tb_carxckcxx is matched on the
        ' application's fdjh against the stock row's fxsdh.
        str_sql += "left join tb_carlscrk c with(nolock) on a.fcmpno=c.fcmpno and a.fsqdh=c.fsqdh "
        ' c.fckdh<>'' and c.fghdh='' keep only checkouts that have been issued but not yet
        ' returned. Both tests also discard rows where c did not join, because a null comparison
        ' is not true.
        str_sql += "where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and c.fckdh<>'' and c.fghdh='' "
        ' These string pieces carry no vbCrLf, so each one ends with a space to keep the words
        ' apart.
        str_sql += " and fthbz='F' and fhxbz='F'"
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("fckdh").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fsqr").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ' The sub-item order is fdph, ffdjh, fys, which matches the headers chassis number,
            ' engine number and colour.
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fdph").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("ffdjh").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fys").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub

    ''' <summary>
    ''' Lists temporary-checkout (临时出库) applications that do not yet have a checkout number. This is
    ''' the counterpart of pro_GetClgh, which needs c.fckdh&lt;&gt;''.
    ''' </summary>
    Sub pro_GetLsck()
        Dim CW1 As New ColumnHeader
        CW1.Text = "申请单号"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "申请人"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "底盘号"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "发动机号"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "颜色"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        str_sql = String.Format("")
        str_sql = "select a.fsqdh,a.fsqr,b.ffdjh,b.fys,b.fdph,c.fckdh from tb_carsqd a with(nolock) " & vbCrLf
        str_sql += "left join tb_carxckcxx b with(nolock) on a.fcmpno=b.fcmpno and a.fdjh=b.fxsdh "
        str_sql += "left join tb_carlscrk c with(nolock) on a.fcmpno=c.fcmpno and a.fsqdh=c.fsqdh "
        ' c.fckdh='' needs a tb_carlscrk row with an empty checkout number. Applications with no
        ' tb_carlscrk row at all have a null fckdh and are left out.
        str_sql += "where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and  a.fywlx='临时出库' and c.fckdh='' and  " & vbCrLf
        str_sql += "a.fsqdh not in(select fsqdh from tb_carsqshxm with(nolock) "
        ' Applications are excluded while tb_carsqshxm holds a temporary-checkout row for them
        ' with fthbz and fclshbz both 'F'.
        str_sql += "where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fywlx='临时出库' and fthbz='F' and fclshbz='F')  " & vbCrLf
        ' c.fthbz='F' also runs against the joined checkout row, so it too needs the c join to
        ' have matched.
        str_sql += " and c.fthbz='F'"
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            ' The item Text here is the application number a.fsqdh, not the checkout number.
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("fsqdh").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fsqr").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fdph").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("ffdjh").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fys").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub
    ''' <summary>
    ''' Lists complete-vehicle sales orders whose stock row has a full-length chassis number and
    ''' that have no open temporary-checkout record, showing stock in-number, customer and vehicle
    ''' details.
    ''' </summary>
    Sub pro_GetLsckWxsq()
        Dim CW1 As New ColumnHeader
        CW1.Text = "入库单号"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "客户名称"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "底盘号"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "发动机号"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "颜色"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        str_sql = " select b.frkdjh,isnull(c.fkhmc,'')as fkhmc,b.fdph,b.ffdjh,b.fys from tb_carxsd a with(nolock) " & vbCrLf
        ' This is an inner join, so an order needs a stock row whose fdph is exactly 17
        ' characters. A null fdph becomes '' (length 0) and is excluded, as is a 16-character one.
        str_sql += "join tb_carxckcxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh and len(isnull(b.fdph,''))=17 " & vbCrLf
        ' The customer join is a left join, and isnull turns a missing name into ''. Orders
        ' without a tb_carkhxx row still appear.
        str_sql += "left join tb_carkhxx c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fxsdh " & vbCrLf
        ' ftcck='F' limits the list to orders not yet flagged as picked up. fcjbz='2' and
        ' fzfbz='F' are the same status filters the invoice list uses.
        str_sql += "where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and a.fzfbz='F' and a.fcjbz='2' and a.ftcck='F' and a.ftype='整车销售' " & vbCrLf
        ' An order is hidden while tb_carlscrk has a row for it with fhxbz and fthbz both 'F'.
        str_sql += "and a.fxsdh not in(select fdjh from tb_carlscrk with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fhxbz='F' and fthbz='F' ) " & vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            ' frkdjh from the stock row fills the first header. Customer, chassis, engine and
            ' colour follow in header order.
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("frkdjh").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fdph").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("ffdjh").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fys").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub
    ''' <summary>
    ''' Lists complete-vehicle sales orders with fyspbz and fhxbz still 'F' that have a tb_carclsp
    ''' row. Contact and consultant data come from that row.
    ''' </summary>
    Sub pro_GetClsp()
        Dim CW1 As New ColumnHeader
        CW1.Text = "订单号码"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "客户名称"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "联系人"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "销售顾问"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "底盘号"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        str_sql = String.Format("")
        str_sql = "select a.fxsdh,b.fxsgw,b.fkhmc,b.fdph,b.flxr "
        str_sql += "from tb_carxsd a with(nolock) "
        ' This is an inner join on tb_carclsp, so orders without a matching row there never
        ' appear.
        str_sql += "join tb_carclsp b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
        str_sql += "where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and a.fyspbz='F' and a.fhxbz='F' and a.ftype='整车销售' and "
        ' This subquery only looks at items of the current company. It matches on fshxm rather
        ' than fywlx.
        str_sql += "a.fxsdh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fclshbz='F' and fshxm='订单审核') "
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            ' The sub-items are added as customer, contact, consultant, chassis, which matches the
            ' header order even though the SELECT lists the columns differently.
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("fxsdh").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("flxr").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fxsgw").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fdph").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub
    ''' <summary>
    ''' Lists complete-vehicle orders eligible for a pick-up checkout application (提车出库). This list
    ''' is gated by two business parameters read before the query is built.
    ''' </summary>
    Sub pro_GetXstcsq()
        Dim ds As DataSet
        Dim CW1 As New ColumnHeader
        CW1.Text = "订单号码"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "签单日期"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "销售顾问"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "客户名称"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "底盘号"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)

        ' fw is the value of the 整车提车出库申请 parameter. It is only compared to 'T' inside the SQL
        ' further down.
        Dim fw As String = GetParaValue("整车提车出库申请").ToString().Trim()
        ' Reads the questionnaire setting. fcsvalue switches the questionnaire filter on, and fsm
        ' holds a '|'-separated list of business types.
        Dim sqc As String = "select fcsvalue,fsm from tb_ywcs with(nolock) where fcsmc='提车出库问卷调查' "
        ds = GetDataset(sqc)
        Dim fcsvalue As String
        Dim fsm As String
        ' Only the first matching row is used. With no row, both values become '' and the
        ' questionnaire filter is skipped.
        If (ds.Tables(0).Rows.Count > 0) Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString().Trim()
            fsm = ds.Tables(0).Rows(0).Item("fsm").ToString().Trim()
        Else
            fcsvalue = ""
            fsm = ""
        End If
        ' isnull keeps fkhmc and fdph as '' when the left-joined customer row is missing.
        str_sql = " select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')fkhmc,isnull(b.fdph,'')fdph "
        str_sql += "from tb_carxsd a with(nolock) " & vbCrLf
        ' The inner join with len(c.fdph)=17 keeps only orders whose stock row has a full-length
        ' chassis number. A null fdph fails the test.
        str_sql += "join tb_carxckcxx c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fxsdh and len(c.fdph)=17 " & vbCrLf
        str_sql += "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
        str_sql += " where a.fcjbz='2' and a.ftype='整车销售' and a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and a.ftcck='F' "
        If (fcsvalue = "T") Then
            ' charindex(fywlx+'|', fsm+'|') tests whether the order's type is among the listed
            ' ones. With fsm 'A|B' and type 'B', it searches 'B|' in 'A|B|', finds it at position
            ' 3 and requires fwjdcbz='T'. Type 'C' is not found (0), so it requires fwjdcbz='F'.
            str_sql += "and (a.fwjdcbz='T' and charindex(a.fywlx+'|','" + fsm + "'+'|')>0 " +
                "or a.fwjdcbz='F' and charindex(a.fywlx+'|','" + fsm + "'+'|')<=0) " & vbCrLf
        End If
        ' Orders that already have a pick-up checkout application in tb_carsqd are excluded.
        str_sql += "and a.fxsdh not in(select distinct fdjh from tb_carsqd with(nolock) where fcmpno='" + gPara.gstrSSTCODE + "' and fywlx='提车出库'" & vbCrLf
        ' The inner NOT IN takes applications flagged fthbz='T' in tb_carsqshxm out of that
        ' exclusion list. An order whose only application is so flagged can be listed again.
        str_sql += "and fsqdh not in(select distinct fsqdh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and fywlx='提车出库' and fthbz='T')) " & vbCrLf
        ' When fw is anything but 'T', this condition is false for every row. The query then
        ' returns nothing and the method exits at the row check with no items added.
        str_sql += "and 'T'='" + fw + "' "
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("fxsdh").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fqdrq").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fxsgw").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fdph").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub
    ''' <summary>
    ''' Lists archive records from tb_cargdzl for the company whose fjsbz is still 'F', using four
    ''' columns.
    ''' </summary>
    Sub pro_GetGdzlCx()
        Dim CW1 As New ColumnHeader
        CW1.Text = "归档单号"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "底盘号"
        CW1.Width = 200
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "客户名称"
        CW1.Width = 200
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "档案编号"
        CW1.Width = 100
        ListView1.Columns.Add(CW1)
        ' This query reads a single table, so there are no join conditions. Every row matching the
        ' company and fjsbz filter is shown.
        str_sql = "select fgddh,fdph,fkhmc,fdabh from tb_cargdzl with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim() + "' "
        str_sql += "and fjsbz='F'"
        ds_djh = GetDataset(str_sql)
        ' An empty result returns before ListView1.Items.Clear, so earlier items remain beneath
        ' the four new headers.
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("fgddh").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fdph").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fkhmc").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fdabh").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub

    ''' <summary>
    ''' Lists in-stock vehicles with a 17-character chassis number, along with their warehouse code,
    ''' warehouse name and sales model.
    ''' </summary>
    Sub pro_GetClyk()
        Dim CW1 As New ColumnHeader
        CW1.Text = "底盘号"
        CW1.TextAlign = HorizontalAlignment.Center
        CW1.Width = 200
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "仓库代码"
        CW1.Width = 80
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "仓库名称"
        CW1.Width = 120
        ListView1.Columns.Add(CW1)
        CW1 = New ColumnHeader
        CW1.Text = "销售车型"
        CW1.Width = 80
        ListView1.Columns.Add(CW1)
        str_sql = "select a.fckdm,a.fdph,a.fxscx,b.fckmc  from tb_carxckcxx a with(nolock)" & vbCrLf
        ' The warehouse name comes from a left join, so a stock row with an unknown warehouse code
        ' is still listed with an empty name.
        str_sql += "left join tb_carck b with(nolock) on a.fcmpno=b.fcmpno and a.fckdm=b.fckdm " & vbCrLf
        ' fkczt='在库' limits the list to vehicles currently in stock. len(a.fdph)=17 drops rows
        ' with a shorter, longer or null chassis number.
        str_sql += " where a.fcmpno='" + gPara.gstrSSTCODE.Trim() + "' and len(a.fdph)=17 and a.fkczt='在库' " & vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then : Exit Sub : End If
        ListView1.Items.Clear()
        Dim LV0 As ListViewItem
        Dim LVS0 As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            LV0 = New ListViewItem()
            ' The chassis number is the item Text here, so it fills the centred first column. The
            ' code, name and model sub-items follow.
            LV0.Text = ds_djh.Tables(0).Rows(i).Item("fdph").ToString().Trim()
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fckdm").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fckmc").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            LVS0 = New ListViewItem.ListViewSubItem(LV0, ds_djh.Tables(0).Rows(i).Item("fxscx").ToString().Trim())
            LV0.SubItems.Add(LVS0)
            ListView1.Items.Add(LV0)
        Next
    End Sub

End Class
