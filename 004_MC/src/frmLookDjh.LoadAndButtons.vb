' Fills a lookup list with rows for one kind of record and then closes, leaving the user's choice
' in ListView1. The load handler sets ListView1 up as a single-select, full-row details grid, then
' picks one loader by the text in str_type. Each loader adds its own column headers, runs one
' query into the shared ds_djh through GetDataset, and turns each row into a ListViewItem whose
' subitems follow the header order. The OK and back buttons and a double-click only close the
' form, and the back button blanks the first row's text before closing.
Partial Public Class frmLookDjh
    Inherits FormBasePage
    ''' <summary>
    ''' Builds a single column, and each item holds both range bounds joined into one string,
    ''' because the list has no second column here.
    ''' </summary>
    Private Sub pro_SelLcs()
        Dim ch As New ColumnHeader
        With ch
            .Text = "里 程 数"
            .TextAlign = HorizontalAlignment.Center
            .Width = 100
        End With
        ListView1.Columns.Add(ch)
        ' Rows are sorted by fbeg, so the ranges show from the lowest start upward. The SQL Server
        ' nolock hint reads without shared locks and may return uncommitted rows.
        str_sql = " select fbeg,fend from tb_crmmrjg with(nolock) where ftype='里程间隔' order by fbeg " & vbCrLf
        ds_djh = GetDataset(str_sql)
        ' When nothing matches, the loader leaves before Items.Clear, so the column header is
        ' already added but the item list is untouched.
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            Dim lvi As New ListViewItem
            ' A row with fbeg "0 " and fend "5000" becomes the text "0|5000", because each side is
            ' trimmed before the bar is put between them.
            lvi.Text = ds_djh.Tables(0).Rows(i)("fbeg").ToString.Trim() + "|" + ds_djh.Tables(0).Rows(i)("fend").ToString.Trim()
            ListView1.Items.Add(lvi)
        Next

    End Sub
    ''' <summary>
    ''' Shows four columns for the rows of tb_carqklxd that belong to the current gPara.gstrSSTCODE,
    ''' with the highest flxdh first.
    ''' </summary>
    Private Sub pro_getCarLxd()
        Dim ch As New ColumnHeader
        With ch
            .Text = "联系单号"
            .TextAlign = HorizontalAlignment.Center
            .Width = 100
        End With
        ListView1.Columns.Add(ch)

        ch = New ColumnHeader
        With ch
            .Text = "客户号"
            .Width = 100
        End With
        ListView1.Columns.Add(ch)
        ch = New ColumnHeader
        With ch
            .Text = "客户名称"
            .Width = 120
        End With
        ListView1.Columns.Add(ch)

        ch = New ColumnHeader
        With ch
            .Text = "接待日期"
            .Width = 120
        End With
        ListView1.Columns.Add(ch)

        ' The code is trimmed and each single quote is doubled, so the value stays inside the
        ' quoted SQL literal. A value like O'K is sent as O''K.
        str_sql = "select flxdh,fkhh,fjdrq,fkhmc from tb_carqklxd with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim().Replace("'", "''") + "' order by flxdh desc"
        ds_djh = GetDataset(str_sql)
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()
        ' Subitems are added in header order (fkhh, fkhmc, fjdrq), not in the order the SELECT
        ' lists its fields, so each value lands under its own column.
        Dim lvsub As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            Dim lvi As New ListViewItem
            lvi.Text = ds_djh.Tables(0).Rows(i)("flxdh").ToString.Trim()
            lvsub = New ListViewItem.ListViewSubItem(lvi, ds_djh.Tables(0).Rows(i)("fkhh").ToString.Trim())
            lvi.SubItems.Add(lvsub)

            lvsub = New ListViewItem.ListViewSubItem(lvi, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim())
            lvi.SubItems.Add(lvsub)

            lvsub = New ListViewItem.ListViewSubItem(lvi, ds_djh.Tables(0).Rows(i)("fjdrq").ToString.Trim())
            lvi.SubItems.Add(lvsub)
            ListView1.Items.Add(lvi)
        Next
    End Sub
    ''' <summary>
    ''' Shows tb_carnbcl rows for the current gPara.gstrSSTCODE in three columns, sorted by fpzh.
    ''' </summary>
    Private Sub pro_getCarPzh()
        Dim ch As New ColumnHeader
        With ch
            .Text = "牌照号"
            .TextAlign = HorizontalAlignment.Center
            .Width = 100
        End With
        ListView1.Columns.Add(ch)

        ch = New ColumnHeader
        With ch
            .Text = "内部车辆编号"
            .Width = 120
        End With
        ListView1.Columns.Add(ch)
        ch = New ColumnHeader
        With ch
            .Text = "底盘号"
            .Width = 160
        End With
        ListView1.Columns.Add(ch)
        ' Only rows whose fstop is exactly 'F' are listed, so rows with any other value, or null,
        ' are left out.
        str_sql = "select fpzh,fnbclbh,fdph from tb_carnbcl with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim().Replace("'", "''") + "' and fstop='F' order by fpzh "
        ds_djh = GetDataset(str_sql)

        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()

        Dim lvsub As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            Dim lvi As New ListViewItem
            lvi.Text = ds_djh.Tables(0).Rows(i)("fpzh").ToString.Trim()
            lvsub = New ListViewItem.ListViewSubItem(lvi, ds_djh.Tables(0).Rows(i)("fnbclbh").ToString.Trim())
            lvi.SubItems.Add(lvsub)

            lvsub = New ListViewItem.ListViewSubItem(lvi, ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim())
            lvi.SubItems.Add(lvsub)

            ListView1.Items.Add(lvi)
        Next
    End Sub
    ''' <summary>
    ''' Shows tb_qkgzrw rows for the current gPara.gstrSSTCODE in three columns, sorted by flxkh.
    ''' </summary>
    Private Sub pro_getCustLxk()
        Dim ch As New ColumnHeader
        With ch
            .Text = "联系卡号"
            .TextAlign = HorizontalAlignment.Center
            .Width = 100
        End With
        ListView1.Columns.Add(ch)

        ch = New ColumnHeader
        With ch
            .Text = "客户号"
            .Width = 120
        End With
        ListView1.Columns.Add(ch)
        ch = New ColumnHeader
        With ch
            .Text = "客户名称"
            .Width = 160
        End With
        ListView1.Columns.Add(ch)
        ' Only rows whose fjkbz is exactly 'T' are listed.
        str_sql = "select flxkh,fkhh,fkhmc from tb_qkgzrw with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim().Replace("'", "''") + "' and fjkbz='T' order by flxkh "
        ds_djh = GetDataset(str_sql)

        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ListView1.Items.Clear()

        Dim lvsub As ListViewItem.ListViewSubItem
        For i As Integer = 0 To ds_djh.Tables(0).Rows.Count - 1 Step 1
            Dim lvi As New ListViewItem
            lvi.Text = ds_djh.Tables(0).Rows(i)("flxkh").ToString.Trim()
            lvsub = New ListViewItem.ListViewSubItem(lvi, ds_djh.Tables(0).Rows(i)("fkhh").ToString.Trim())
            lvi.SubItems.Add(lvsub)

            lvsub = New ListViewItem.ListViewSubItem(lvi, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim())
            lvi.SubItems.Add(lvsub)

            ListView1.Items.Add(lvi)
        Next
    End Sub
    ''' <summary>
    ''' The grid settings are applied before any loader runs, so every lookup shares the same
    ''' single-selection behaviour. With MultiSelect off, at most one row can be the selected one.
    ''' </summary>
    Private Sub frmLookDjh_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView1.View = View.Details
        ListView1.MultiSelect = False
        ListView1.FullRowSelect = True
        ListView1.LabelEdit = False
        ' The match is on exact string equality. A str_type that fits none of the cases loads
        ' nothing, and the list opens with no columns or rows.
        Select Case str_type
            Case "查找保险单"
                pro_getbxd()
            Case "查找保险结算单"
                InitLstviewJ()
            Case "查找理赔单"
                pro_getLpd()
            Case "查找回款单"
                pro_getHkd()
            Case "查找财务单"
                pro_getCwd()
            Case "查找未申请完成真情卡号"
                pro_getZqkh()
            Case "查找已申请完成真情卡号"
                pro_getZqkh_SQ()
            Case "查找最高限额"
                pro_getMaxPcxe()
            Case "查找预约单"
                pro_GetYYD()
            Case "查找供应商"
                pro_GetGys()
            Case "PDI检查"
                pro_GetPDI()
            Case "指示单"
                pro_GetZSD()
            Case "更改指示单"
                pro_GetEditZSD()
            Case "入库指示单"
                pro_GetRKZSD()
            Case "查找采购入库单"
                ' This is the only case that passes an argument, so str_filter matters only when
                ' str_type is "查找采购入库单".
                pro_GetCgrk(str_filter)
            Case "查找提单登记单"
                pro_GetTcdj()
            Case "查找销售单"
                pro_GetXsd()
            Case "查找配车单"
                pro_GetPcd()
            Case "查找作废销售单"
                pro_GetZfxsd()
            Case "销售提车申请"
                pro_GetXstcsq()
            Case "查找客户"
                pro_GetKh()
            Case "提车出库"
                pro_GetTcck()
            Case "临时出库"
                pro_GetLsck()
            Case "临时出库(无需申请)"
                pro_GetLsckWxsq()
            Case "车辆归还"
                pro_GetClgh()
            Case "归档资料"
                pro_GetGdzl()
            Case "归档资料查询"
                pro_GetGdzlCx()
            Case "车辆移库"
                pro_GetClyk()
            Case "车辆移库(申请)"
                pro_Getclyk_Sq()
            Case "车辆移库申请"
                pro_Getclyk_Sq1()
            Case "查找调查问卷"
                pro_GetDcwj()
            Case "查找售后调查问卷"
                pro_GetDcwj_SH()
            Case "支出核销"
                pro_GetZkhx()
            Case "取消配车"
                pro_GetQxpc()
            Case "取消配车单"
                pro_GetQxpcd()
            Case "进站检查"
                pro_GetPDIZL()
            Case "查找发送批号"
                pro_GetSSDX()
            Case "财务开票"
                pro_GetCwkp()
            Case "销售业务负结算"
                pro_GetXsfjs()
            Case "出库费调整"
                Pro_GetCkf()
            Case "整车价格管理"
                pro_GetJgph()
            Case "装潢价格管理"
                pro_GetZhph()
            Case "退款核销"
                pro_GetTkhx()
            Case "套餐退回-退回单号"
                pro_getTcth_thdh()
            Case "套餐退回-原销售单号"
                pro_getTcth_Yxsdh()
            Case "套餐销售-销售单号"
                pro_getTcxs_Xsdh()
            Case "结算单号"
                pro_getJsdh()
            Case "委托书号"
                pro_getWtsh()
            Case "整车销售-销售单号"
                pro_getZcxs_Xsdh()
            Case "保险续保-销售单号"
                pro_getBxxb_Xsdh()
            Case "业务介绍-介绍单号"
                pro_getYwjs_Jsdh()
            Case "业务介绍-介绍单号2"
                pro_getYwjs_Jsdh2()
            Case "套餐发放审核"
                pro_getTcffsh()
            Case "会员激活审核"
                pro_getfksh()
            Case "特别升级审核"
                pro_getTBsj()
            Case "活动单号"
                pro_getHddh()
            Case "查找预约单号"
                pro_getYydh()
            Case "选择车型大类"
                pro_SelCxdl()
            Case "选择车龄"
                pro_SelCl()
            Case "选择里程数"
                pro_SelLcs()
            Case "选择维修类型"
                pro_SelWxlx()
            Case "选择车辆性质"
                pro_SelClxz()
            Case "选择客户级别"
                pro_SelKhjb()
            Case "选择预约单据号"
                pro_getCarYydh()
            Case "选择试车单号"
                pro_getCarScdh()
            Case "潜客跟踪任务号"
                pro_getCarQkgzh()
            Case "联系单号"
                pro_getCarLxd()
            Case "选择试车牌照号"
                pro_getCarPzh()
            Case "潜客联系卡"
                pro_getCustLxk()
        End Select
    End Sub


    ''' <summary>
    ''' Both branches close the form the same way and leave the current selection in ListView1
    ''' unchanged, so an empty list and a full list end alike.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        If ListView1.Items.Count = 0 Then
            Me.Close()
            Exit Sub
        Else
            Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' If the list has rows, selecting row 0 unselects every other row, because MultiSelect is off.
    ''' The selected row then has its text set to an empty string before the form closes.
    ''' </summary>
    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        If ListView1.Items.Count > 0 Then
            ListView1.Items(0).Selected = True
            ' SelectedItems(0) is row 0 here, so the text that is cleared belongs to the first
            ' row, whichever row the user had picked before.
            ListView1.SelectedItems(0).Text = ""
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' A double-click on a list that has rows acts like the OK button. The Nothing arguments are
    ''' harmless because btn_ok_Click never reads sender or e.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.Items.Count > 0 Then
            btn_ok_Click(Nothing, Nothing)
        End If

    End Sub
End Class
