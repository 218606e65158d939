' Fills ListView1 with one lookup list of document numbers, with one method per kind of record.
' Each method follows the same path: it appends its column headers to ListView1, builds SQL in the
' shared str_sql field, and runs it through GetDataset into the shared ds_djh field. When rows
' come back, it clears the old items and adds one ListViewItem per row, with cells in header
' order. Most queries are scoped to the company code gPara.gstrSSTCODE, and the card, plate and
' operation-type lookups also read the shared str_filter value. Columns are only ever appended, so
' ListView1 must have no columns beforehand for a single header set to appear, and an empty result
' leaves earlier items in place because the clear comes after the row check.
Partial Public Class frmLookDjh
    Inherits FormBasePage

#Region "调查问卷未完成"
    ''' <summary>
    ''' Lists survey records of the current company whose fzfbz and fwcbz flags are both 'F'. It
    ''' shows six columns: survey number, surveyor, survey date, commission number, repair date and
    ''' service adviser.
    ''' </summary>
    Sub pro_GetDcwj_SH()
        Dim columnHeader1 As New ColumnHeader()

        columnHeader1.Text = "调查编号"
        ' Only the first column of each list is centred; the other headers keep the default left
        ' alignment.
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "调查人"
        columnHeader1.Width = 80
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "调查日期"
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)

        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "委托书号"
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "修理日期"
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)

        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "服务顾问"
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)

        str_sql = String.Format("")

        ' Style 120 yields "yyyy-mm-dd hh:mi:ss", so char(10) cuts it to "yyyy-mm-dd" and char(16)
        ' keeps "yyyy-mm-dd hh:mi". The dates therefore reach ListView1 as server-formatted text.
        str_sql = "select fdcbh,fdcr,convert(char(10),fdcrq,120)as fdcrq,fwtsh,convert(char(16),fxlrq,120) as fxlrq,ffwgw " + vbCrLf
        str_sql = str_sql + "from tb_crmwjdj with(nolock) where fzfbz='F' and fwcbz='F' and fcmpno='" + gPara.gstrSSTCODE.Trim + "' "
        ds_djh = GetDataset(str_sql)
        ' An empty result returns before Items.Clear, so any items ListView1 already showed stay
        ' visible under the newly added headers.
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        ' This query has no ORDER BY, so rows appear in whatever order the server returns them.
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            ' ToString on a DBNull field gives an empty string, so null columns show as blank
            ' cells instead of raising. Trim strips the padding that fixed-width char columns
            ' carry.
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("fdcbh").ToString.Trim
            ' Subitems are added in the same order as the headers above. A new column needs its
            ' subitem at the matching position, or later cells shift under the wrong header.
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fdcr").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fdcrq").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fwtsh").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fxlrq").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("ffwgw").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "退款核销"
    ''' <summary>
    ''' Lists refund records of tb_carcwsz for the company with fhxbz='F', ftype='2' and fqrzt='T'.
    ''' It shows refund number, sales adviser, order number, amount and refund item.
    ''' </summary>
    Sub pro_GetTkhx()
        Dim columnHeader1 As New ColumnHeader()

        columnHeader1.Text = "退款单号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "销售顾问"
        columnHeader1.Width = 90
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "订单号码"
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "退款金额"
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "退款项目"
        columnHeader1.Width = 150
        ListView1.Columns.Add(columnHeader1)
        str_sql = ""

        str_sql = "select fdjh,fxsgw,fxsdh,fje,fszkxm from tb_carcwsz with(nolock) " + vbCrLf
        str_sql = str_sql + "where fcmpno='" + gPara.gstrSSTCODE.Trim + "' " + vbCrLf
        str_sql = str_sql + "and fhxbz='F' and ftype='2' and fqrzt='T' "
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("fdjh").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fxsgw").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fxsdh").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ' fje is shown with its default ToString text, so the amount's formatting follows the
            ' column's data type and the current culture rather than a fixed pattern.
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fje").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fszkxm").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "短信批号单号"
    ''' <summary>
    ''' Lists SMS batches whose fcgbz flag is 'F'. This query has no fcmpno condition, so rows of
    ''' every company code are returned.
    ''' </summary>
    Sub pro_GetSSDX()
        Dim columnHeader1 As New ColumnHeader()

        columnHeader1.Text = "短信批号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "发送人"
        columnHeader1.Width = 80
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "发送时间"
        columnHeader1.Width = 150
        ListView1.Columns.Add(columnHeader1)

        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "业务类别"
        columnHeader1.Width = 150
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "短信类别"
        columnHeader1.Width = 150
        ListView1.Columns.Add(columnHeader1)
        str_sql = ""

        ' Style 121 yields "yyyy-mm-dd hh:mi:ss.mmm". char(19) drops the milliseconds, and
        ' left(...,16) then keeps "yyyy-mm-dd hh:mi".
        str_sql = "select fmessagedjh,ffsr,left(convert(char(19),ffssj,121),16) as ffssj,fywtype,fmessagetype " + vbCrLf
        ' Descending batch number puts the highest batch first; send time only orders rows that
        ' share a batch number.
        str_sql = str_sql + "from tb_CrmSendMessage with(nolock) where fcgbz='F' order by fmessagedjh desc,ffssj desc "
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("fmessagedjh").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("ffsr").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("ffssj").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fywtype").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fmessagetype").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "价格批号单号"
    ''' <summary>
    ''' Lists price batches of the company with fsxbz='F' and fzfbz='F' that are not held back by an
    ''' open review application. Only batch number, creator and creation time are displayed,
    ''' although the query selects more columns.
    ''' </summary>
    Sub pro_GetJgph()
        Dim columnHeader1 As New ColumnHeader()

        columnHeader1.Text = "价格批号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "建立人"
        columnHeader1.Width = 150
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "建立时间"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        str_sql = "select fcmpno,fjgph,fjlr,fjlsj,ftjbz,ftjr,ftjsj,fzfbz,fzfr,fzfsj,fzfyy,fsxbz,fsxr,fsxsj from tb_carjgphdj with(nolock) " + vbCrLf
        str_sql = str_sql + "where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and fsxbz='F' and fzfbz='F' "
        ' A batch is hidden when it is the fdjh of a tb_carsqd application with fsqbz='F' and
        ' business type '整车价格审核', unless that application's fsqdh has an fthbz='T' row in
        ' tb_carsqshxm. For example, a batch whose open application has such a row is listed
        ' again, while one whose open application lacks it stays hidden.
        str_sql = str_sql + "and fjgph not in(select distinct fdjh from tb_carsqd with(nolock) where fsqbz='F' and fcmpno='" & gPara.gstrSSTCODE & "' and fywlx='整车价格审核'" + vbCrLf
        str_sql = str_sql + "and fsqdh not in(select distinct fsqdh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and fywlx='整车价格审核' and fthbz='T')) " + vbCrLf
        str_sql = str_sql + "order by fjgph" + vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("fjgph").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fjlr").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ' fjlsj is not converted on the server, so its text comes from the DataRow value's
            ' ToString in the current culture, unlike the server-formatted dates of the survey
            ' list.
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fjlsj").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "装潢批号"
    ''' <summary>
    ''' Applies the same selection as the price-batch list to tb_carzhphdj, with review type
    ''' '装潢价格生效审核' in both subqueries.
    ''' </summary>
    Sub pro_GetZhph()
        Dim columnHeader1 As New ColumnHeader()

        columnHeader1.Text = "装潢批号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "建立人"
        columnHeader1.Width = 150
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "建立时间"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        str_sql = "select fcmpno,fzhph,fjlr,fjlsj,ftjbz,ftjr,ftjsj,fzfbz,fzfr,fzfsj,fzfyy,fsxbz,fsxr,fsxsj from tb_carzhphdj with(nolock) " + vbCrLf
        str_sql = str_sql + "where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and fsxbz='F' and fzfbz='F' "
        ' The nested exclusion mirrors the price-batch query: an open application for this batch
        ' hides it unless its fsqdh has an fthbz='T' row in tb_carsqshxm.
        str_sql = str_sql + "and fzhph not in(select distinct fdjh from tb_carsqd with(nolock) where fsqbz='F' and fcmpno='" & gPara.gstrSSTCODE & "' and fywlx='装潢价格生效审核'" + vbCrLf
        str_sql = str_sql + "and fsqdh not in(select distinct fsqdh from tb_carsqshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and fywlx='装潢价格生效审核' and fthbz='T')) " + vbCrLf
        str_sql = str_sql + "order by fzhph" + vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("fzhph").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fjlr").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fjlsj").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "套餐退回_退回单号"
    ''' <summary>
    ''' Lists return documents for the card number held in str_filter whose ffinish is 'F', with the
    ''' earliest Freturndate first.
    ''' </summary>
    Private Sub pro_getTcth_thdh()
        Dim columnHeader1 As New ColumnHeader()
        columnHeader1.Text = "退回单号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "退回日期"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "经手人"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        ' Replace doubles every single quote so the value stays inside the SQL string literal; for
        ' example, O'K becomes O''K.
        str_sql = "select * from Tb_card_return with(nolock) where fmcardno= '" & Replace(str_filter, "'", "''") & "' and ffinish='F'" + vbCrLf
        str_sql = str_sql + " and fcmpno='" + gPara.gstrSSTCODE.Trim + "' "
        str_sql = str_sql + "order by Freturndate " + vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            ' The query selects every column, so Freturnno, Freturndate and fuser must exist in
            ' Tb_card_return; a missing name makes DataRow.Item throw ArgumentException.
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("Freturnno").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("Freturndate").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fuser").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "套餐退回_销售单号"
    ''' <summary>
    ''' Lists orders with ffinish='T' for the card in str_filter. pro_getTcxs_Xsdh reads the same
    ''' table and columns with ffinish='F', so the two lists split one card's orders by that flag.
    ''' </summary>
    Private Sub pro_getTcth_Yxsdh()
        Dim columnHeader1 As New ColumnHeader()
        columnHeader1.Text = "销售单号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "销售时间"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "经手人"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        str_sql = "select * from Tb_card_order with(nolock) where fmcardno= '" & Replace(str_filter, "'", "''") & "' and ffinish='T'" + vbCrLf
        str_sql = str_sql + " and fcmpno='" + gPara.gstrSSTCODE.Trim + "' "
        str_sql = str_sql + "order by forderno" + vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("forderno").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("forderdate").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fuser").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "套餐消费_套餐编号"
    ''' <summary>
    ''' Lists packages of the company whose validity window contains today's date, ordered by fdate.
    ''' </summary>
    Private Sub pro_getTcxs_Tcbh()

        ' The date comes from GetDateTime and is formatted "yyyy-MM-dd" so that it lines up with
        ' the style-120 char(10) text built on the server.
        Dim daytime As String = GetDateTime().ToString("yyyy-MM-dd")

        Dim columnHeader1 As New ColumnHeader()
        columnHeader1.Text = "套餐编号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "制定日期"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "制定人"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        ' Both sides are "yyyy-mm-dd" strings, so text comparison follows date order and both ends
        ' are inclusive. On the first day of a window, Fvalidbegin's text equals daytime and the
        ' package is listed.
        str_sql = "select * from Tb_card_package with(nolock) where convert(char(10),Fvalidbegin,120)<='" & daytime & "' and convert(char(10),Fvalidend,120)>='" & daytime & "'" + vbCrLf
        str_sql = str_sql + "and  fcmpno='" + gPara.gstrSSTCODE.Trim + "' "
        str_sql = str_sql + "order by fdate" + vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("Fpackno").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("Fdate").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("Fuser").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "委托书号"
    ''' <summary>
    ''' Lists settled work orders for the plate number in str_filter that are not yet recorded in
    ''' Tb_card_operate for this company. The settlement tables are read from the database named by
    ''' gPara.gstrSvwName.
    ''' </summary>
    Private Sub pro_getWtsh()
        Dim columnHeader1 As New ColumnHeader()
        columnHeader1.Text = "委托书号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "牌照号"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "结算日期"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "业务接待"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        ' The three-part name database.dbo.table makes this a cross-database query, so gstrSvwName
        ' must name a database reachable through the same connection.
        str_sql = "  select a.fpzh,a.fwtsh,a.fjsrq,a.fclf,a.fgsf,a.fzje,a.fxse,b.fywjd from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx a with(nolock)" + vbCrLf
        ' The join on fjsdjh pairs each settlement row with its work-order row to obtain fywjd.
        ' The condition b.ffjsbz<>'T' also drops rows where that flag is NULL, because NULL<>'T'
        ' is not true.
        str_sql = str_sql + " join " + gPara.gstrSvwName.Trim + ".dbo.tb_jswts b with(nolock) on a.fjsdjh=b.fjsdjh where a.fpzh='" & Replace(str_filter, "'", "''") & "' and b.ffjsbz<>'T'" + vbCrLf
        ' Work orders already present as fdjh in Tb_card_operate are excluded, so once an
        ' operation is recorded for an order it drops out of this list.
        str_sql = str_sql + " and a.fwtsh not in (select fdjh from Tb_card_operate with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "') order by a.fwtsh" + vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("fwtsh").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fpzh").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fjsrq").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fywjd").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "套餐消费_消费单号"
    ''' <summary>
    ''' Lists orders with ffinish='F' for the card in str_filter, ordered by order number. The
    ''' headers and cells match those of pro_getTcth_Yxsdh.
    ''' </summary>
    Private Sub pro_getTcxs_Xsdh()
        Dim columnHeader1 As New ColumnHeader()
        columnHeader1.Text = "销售单号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "销售时间"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "经手人"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        str_sql = "select * from Tb_card_order with(nolock) where fmcardno= '" & Replace(str_filter, "'", "''") & "' and ffinish='F'" + vbCrLf
        str_sql = str_sql + " and fcmpno='" + gPara.gstrSSTCODE.Trim + "' "
        str_sql = str_sql + "order by forderno" + vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("forderno").ToString.Trim
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("forderdate").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fuser").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region


#Region "会员申请单号"
    ''' <summary>
    ''' Lists the company's member cards with the latest activation application number, if any, and
    ''' the plate number. It uses two queries: the first collects application numbers and the second
    ''' filters cards against them.
    ''' </summary>
    Private Sub pro_getfksh()
        Dim ds_Crm0 As DataSet
        Dim strsqdh As String = ""

        Dim columnHeader1 As New ColumnHeader()
        columnHeader1.Text = "会员卡号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "申请单号"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "牌照号"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        ' Takes the highest fsqdh per fdjh among '会员激活审核' rows. max on text compares as strings,
        ' so "S10" ranks below "S9".
        str_sql = "select max(fsqdh) as fsqdh ,fdjh from tb_card_updown with(nolock) where ftype='会员激活审核'"
        str_sql = str_sql & "group by fdjh"

        ds_Crm0 = GetDataset(str_sql)
        If ds_Crm0.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds_Crm0.Tables(0).Rows.Count - 1
                ' Joins the numbers into one pipe-terminated string; for example, rows S1 and S2
                ' give "S1|S2|". An empty table leaves strsqdh as "", which matches no
                ' application, so only cards without one pass.
                strsqdh = strsqdh & ds_Crm0.Tables(0).Rows(i).Item("fsqdh").ToString.Trim & "|"
            Next
        End If


        str_sql = "select a.*,isnull(b.fclshbz,'') as fclshbz,isnull(b.ffinish,'F') as ffinish," + vbCrLf
        str_sql = str_sql & " isnull(b.ftype,'') as ftype,fsqdh" + vbCrLf
        str_sql = str_sql & " from Tb_card_member2 a with(nolock) " + vbCrLf
        str_sql = str_sql & " left join  tb_card_updown b with(nolock) " + vbCrLf
        str_sql = str_sql & " on a.fmcardno=b.fdjh where a.fcmpno='" + gPara.gstrSSTCODE.Trim + "'" + vbCrLf
        ' charindex(b.fsqdh, list)>0 keeps an updown row whose fsqdh occurs in the list; for
        ' "S1|S2|", S2 is found at position 4. The OR branch keeps cards with no updown row, where
        ' the left join gives NULL fsqdh, and isnull(b.ffinish,'F')='F' keeps those same cards
        ' while dropping finished rows.
        str_sql = str_sql & " and isnull(b.ffinish,'F')='F' and (charindex(b.fsqdh,'" & strsqdh & "')>0 " & " or isnull(fsqdh,'')='') " + vbCrLf

        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("fmcardno").ToString.Trim
            ' fsqdh is empty for cards with no application, so their second cell is blank.
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fsqdh").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fpzh").ToString.Trim)
            listitem1.SubItems.Add(itemx)

            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

#Region "保险续保_销售单号"
    ''' <summary>
    ''' Lists tb_crmtbdj documents not yet recorded in tb_card_operate for the operation type held
    ''' in str_filter. This query has no company condition.
    ''' </summary>
    Private Sub pro_getBxxb_Xsdh()
        Dim columnHeader1 As New ColumnHeader()
        columnHeader1.Text = "销售单号"
        columnHeader1.TextAlign = HorizontalAlignment.Center
        columnHeader1.Width = 100
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "业务顾问"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        columnHeader1 = New ColumnHeader()
        columnHeader1.Text = "保险金额"
        columnHeader1.Width = 180
        ListView1.Columns.Add(columnHeader1)
        str_sql = " select fbxdh,fbfzje,fywy from tb_crmtbdj with(nolock) " + vbCrLf
        str_sql = str_sql + " where fbxdh not in(select fdjh from tb_card_operate with(nolock) where fopertype='" & Replace(str_filter, "'", "''") & "' )" + vbCrLf
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then Exit Sub
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1
            Dim listitem1 As New ListViewItem
            listitem1.Text = ds_djh.Tables(0).Rows(i).Item("fbxdh").ToString.Trim
            ' The header order is adviser and then amount, so fywy is added before fbfzje even
            ' though the SELECT names them the other way round.
            Dim itemx As New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fywy").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            itemx = New ListViewItem.ListViewSubItem(listitem1, ds_djh.Tables(0).Rows(i).Item("fbfzje").ToString.Trim)
            listitem1.SubItems.Add(itemx)
            ListView1.Items.Add(listitem1)
        Next
    End Sub
#End Region

End Class
