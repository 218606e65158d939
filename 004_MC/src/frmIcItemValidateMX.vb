''' <summary>
''' Lists member-card items that expire within a configured number of days, with one grid per item
''' type (工时券, 代金券, 积分), and lets the user export a grid or send reminder texts for it. bind reads
''' the day window from a business parameter and runs one shared base query per type, adding a type
''' filter and a reminder-status filter. It keeps each result in a form field and binds it to its
''' grid. Dxfs builds the rows for the batch SMS dialog from those cached results, not from the
''' grids, so a send reflects the last bind. Tab Tag values 1, 2 and 3 map to the three grids for
''' both export and sending, and bind runs again after a send.
''' </summary>
Public Class frmIcItemValidateMX

    ''' <summary>
    ''' These hold the results of the last bind, one per tab. Dxfs reads them as its source rows, so
    ''' they must have been filled by bind before sending.
    ''' </summary>
    Dim dstemp_gsq As DataSet
    Dim dstemp_djq As DataSet
    Dim dstemp_jf As DataSet
    
    Private Sub frmIcItemValidateMX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '=========工时券=============
        dgvGsq.AutoGenerateColumns = False
        ' Columns are bound by name to aliases in the bind query. All three grids use the same
        ' nine aliases, so renaming an alias in the SQL means changing all three blocks.
        colclsno1.DataPropertyName = "fclsname"
        ColHyxm1.DataPropertyName = "fkhmc"
        colmcardno1.DataPropertyName = "Fmcardno"
        ColPzh1.DataPropertyName = "fpzh"
        ColSjhm1.DataPropertyName = "fmobile"
        ColXmlb1.DataPropertyName = "Fitemtype"
        ColXmsl1.DataPropertyName = "Fqty"
        ColDqrq1.DataPropertyName = "fdqrq"
        colTxzt1.DataPropertyName = "ftxzt"

        '=========代金券=============
        dgvDjq.AutoGenerateColumns = False
        colclsno2.DataPropertyName = "fclsname"
        ColHyxm2.DataPropertyName = "fkhmc"
        colmcardno2.DataPropertyName = "Fmcardno"
        ColPzh2.DataPropertyName = "fpzh"
        ColSjhm2.DataPropertyName = "fmobile"
        ColXmlb2.DataPropertyName = "Fitemtype"
        ColXmsl2.DataPropertyName = "Fqty"
        ColDqrq2.DataPropertyName = "fdqrq"
        colTxzt2.DataPropertyName = "ftxzt"

        '=========积分=============
        dgvJf.AutoGenerateColumns = False
        colclsno3.DataPropertyName = "fclsname"
        ColHyxm3.DataPropertyName = "fkhmc"
        colmcardno3.DataPropertyName = "Fmcardno"
        ColPzh3.DataPropertyName = "fpzh"
        ColSjhm3.DataPropertyName = "fmobile"
        ColXmlb3.DataPropertyName = "Fitemtype"
        ColXmsl3.DataPropertyName = "Fqty"
        ColDqrq3.DataPropertyName = "fdqrq"
        colTxzt3.DataPropertyName = "ftxzt"

        ' Sets the status filter to not-yet-reminded before the first load. bind reads this text
        ' to choose the ftxzt condition.
        cmbSbzt.Text = "未提醒"
       
        bind()
    End Sub
    Sub bind()
        Dim gsql, dqcs, sql As String
        Dim str_dqcs() As String
        ' The 套餐到期提醒 parameter is stored as flag:days text, and only the part after the colon is
        ' used, as the look-ahead window. An empty result or a value without a colon throws below.
        Dim ds As DataSet = GetDataset("select * from " & gPara.gstrSvwName.Trim() & ".dbo.tb_ywcs with(nolock) where fcsmc='套餐到期提醒'")
        dqcs = ds.Tables(0).Rows(0).Item("fcsvalue").ToString().Trim()
        str_dqcs = dqcs.Split(CChar(":"))
        Dim gs As String = str_dqcs(1).Trim()
        ' Both ends of the window come from the database clock as yyyy-mm-dd text (style 120), so
        ' the comparisons below work by day and string order matches date order. With a value of
        ' 7, the window runs from today to today plus 7 days, both inclusive.
        Dim datnowst As String = GetScalar("select convert(char(10),getdate(),120)")
        Dim datnowen As String = GetScalar("select convert(char(10),dateadd(day," & gs & ",getdate()),120)")

        ' The base query is shared by the three tabs. It selects time-limited items with positive
        ' quantity, for members in state 正常 of the current company, whose limit date falls in the
        ' window. Fmcardno drops the card prefix: with a PIcStart of length 2 and PIcLen 10, the
        ' SQL reads substring(a.fmcardno,3,10-2). fcardno keeps the full number. Derived table f
        ' totals, per card, the still-valid 积分, 工时券 and 代金券 value as price times quantity.
        sql = "select " _
                           + "substring(a.fmcardno," & PIcStart.Length() + 1 & "," & PIcLen.ToString().Trim() & "-" & PIcStart.Length().ToString().Trim() & ") as Fmcardno,a.fmcardno as fcardno," & vbNewLine _
                           + "a.Fitemno, a.Fitemtype, a.Fitemname, a.Fprice, " & vbNewLine _
                           + "case when fitemtype='礼品' then sum(fqty) else sum(cast(a.fprice*a.Fqty as numeric(18,2))) end as fqty,a.Fvalidlimit,a.Flimitdate, " & vbNewLine _
                           + "b.fpzh,b.fkhmc,b.Fclsno,c.fclsname,b.fmobile,convert(char(10),a.flimitdate,120) as fdqrq," & vbNewLine _
                           + "case when a.ftxzt='T' then '已提醒' else '' end ftxzt,b.fdph,b.flxr,b.flxdh," & vbNewLine _
                           + "cast(isnull(f.fpoint,0.00) as numeric(18,2))as fpoint,cast(isnull(f.fgsmoney,0.00) as numeric(18,2)) as fgsmoney,cast(isnull(f.fdjmoney,0.00) as numeric(18,2)) as fdjmoney," & vbNewLine _
                           + "case when isnull(b.fmobilemsg,'')='' then isnull(b.fmobile,'') else b.fmobilemsg end as fmobilemsg" & vbNewLine _
                           + "from Tb_card_itemdetail a with(nolock) " & vbNewLine _
                           + "left join Tb_card_member b with(nolock) on a.fcmpno=b.fcmpno and a.fmcardno=b.Fmcardno " & vbNewLine _
                           + "left join tb_card_class c with(nolock) on b.fcmpno=c.fcmpno and b.fclsno=c.fclsno " & vbNewLine _
                           + "left join (select fcmpno,Fmcardno,sum(case when fitemname='积分' then fprice*fqty else 0.00 end) as fpoint," & vbNewLine _
                           + "sum(case when fitemname='工时券' then fprice*fqty else 0.00 end) as fgsmoney," & vbNewLine _
                           + "sum(case when fitemname='代金券' then fprice*fqty else 0.00 end) as fdjmoney," & vbNewLine _
                           + "sum(case when fitemtype='现金' then fprice*fqty else 0.00 end) as fmoney " & vbNewLine _
                           + "from Tb_card_ItemDetail with(nolock) " & vbNewLine _
                           + "where (fvalidlimit='F' or (fvalidlimit='T' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120)))" & vbNewLine _
                           + "group by fcmpno,Fmcardno ) as f  on a.Fmcardno=f.Fmcardno and a.fcmpno=f.fcmpno " & vbNewLine _
                           + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim().Replace("'", "''") & "' and a.fvalidlimit='T' and a.Fqty>0 and b.fstate='正常' " & vbNewLine _
                           + "and convert(char(10),a.flimitdate,120)>='" & datnowst & "' and convert(char(10),a.flimitdate,120)<='" & datnowen.Trim() & "' " & vbNewLine

        '=========工时券============
        gsql = sql + "and a.fitemtype='工时券'" & vbNewLine
        ' 未提醒 keeps rows where ftxzt is F, and 已提醒 keeps rows where it is T. Any other combo text
        ' adds no condition, so both kinds of row appear. The same steps repeat for each tab.
        If cmbSbzt.Text.Trim() = "未提醒" Then
            gsql = gsql + "and a.ftxzt='F'"
        End If
        If cmbSbzt.Text.Trim() = "已提醒" Then
            gsql = gsql + "and a.ftxzt='T'"
        End If
        ' The limit date is part of the grouping, so a card holding the same item with two expiry
        ' days yields two rows. Every non-aggregated select column must appear here, so a column
        ' added to the select must be added to all three group by lists.
        gsql = gsql + "group by" & vbNewLine + _
        "a.fmcardno,a.Fitemno, a.Fitemtype, a.Fitemname, a.Fprice, " & vbNewLine + _
        "a.Fvalidlimit,a.Flimitdate, " & vbNewLine _
                + "b.fpzh,b.fkhmc,b.Fclsno,b.fdph,b.flxr,b.flxdh,c.fclsname,b.fmobile,convert(char(10),a.flimitdate,120)," & vbNewLine + _
                "a.ftxzt,f.Fgsmoney, f.Fdjmoney, f.Fpoint,b.fmobilemsg" & vbNewLine + _
                "order by a.fmcardno,a.flimitdate "
        dstemp_gsq = GetDatasetNoSchema(gsql)

        subBindGrid(dgvGsq, dstemp_gsq.Tables(0))
        '=========代金券============
        gsql = sql + "and a.fitemtype='代金券'" & vbNewLine
        If cmbSbzt.Text.Trim() = "未提醒" Then
            gsql = gsql + "and a.ftxzt='F'"
        End If
        If cmbSbzt.Text.Trim() = "已提醒" Then
            gsql = gsql + "and a.ftxzt='T'"
        End If
        gsql = gsql + "group by" & vbNewLine + _
        "a.fmcardno,a.Fitemno, a.Fitemtype, a.Fitemname, a.Fprice, " & vbNewLine + _
        "a.Fvalidlimit,a.Flimitdate, " & vbNewLine _
                + "b.fpzh,b.fkhmc,b.Fclsno,b.fdph,b.flxr,b.flxdh,c.fclsname,b.fmobile,convert(char(10),a.flimitdate,120)," & vbNewLine + _
                "a.ftxzt, f.Fgsmoney, f.Fdjmoney, f.Fpoint,b.fmobilemsg" & vbNewLine + _
                "order by a.fmcardno,a.flimitdate "
        dstemp_djq = GetDatasetNoSchema(gsql)

        subBindGrid(dgvDjq, dstemp_djq.Tables(0))
        '=========积分============
        gsql = sql + "and a.fitemtype='积分'" & vbNewLine
        If cmbSbzt.Text.Trim() = "未提醒" Then
            gsql = gsql + "and a.ftxzt='F'"
        End If
        If cmbSbzt.Text.Trim() = "已提醒" Then
            gsql = gsql + "and a.ftxzt='T'"
        End If
        gsql = gsql + "group by" & vbNewLine + _
        "a.fmcardno,a.Fitemno, a.Fitemtype, a.Fitemname, a.Fprice, " & vbNewLine + _
        "a.Fvalidlimit,a.Flimitdate, " & vbNewLine _
                + "b.fpzh,b.fkhmc,b.Fclsno,b.fdph,b.flxr,b.flxdh,c.fclsname,b.fmobile,convert(char(10),a.flimitdate,120)," & vbNewLine + _
                "a.ftxzt, f.Fgsmoney, f.Fdjmoney, f.Fpoint,b.fmobilemsg" & vbNewLine + _
                "order by a.fmcardno,a.flimitdate "
        dstemp_jf = GetDatasetNoSchema(gsql)

        subBindGrid(dgvJf, dstemp_jf.Tables(0))

        Me.Refresh()
    End Sub
    
    ''' <summary>
    ''' Exports the grid on the selected tab: Tag 2 is 代金券, Tag 3 is 积分, and any other tag falls
    ''' back to 工时券. Both buttons stay disabled until Finally, so no second export or close can
    ''' start mid-export. Any error is shown as a message box.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            btnPrint.Enabled = False
            btnExit.Enabled = False
            If tbtc.SelectedTab.Tag = "2" Then
                ExportToExcel(dgvDjq, Nothing, True, False)
            ElseIf tbtc.SelectedTab.Tag = "3" Then
                ExportToExcel(dgvJf, Nothing, True, False)
            Else
                ExportToExcel(dgvGsq, Nothing, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "系统提示")
        Finally
            Me.Cursor = Cursors.Default
            btnPrint.Enabled = True
            btnExit.Enabled = True
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub cmbSST_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bind()
    End Sub
    ''' <summary>
    ''' Changing the status filter reruns all three queries and rebinds all grids.
    ''' </summary>
    Private Sub cmbSbzt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSbzt.SelectedIndexChanged
        bind()
    End Sub

    ''' <summary>
    ''' The tab Tag picks the category text, which is also the tb_ywcs parameter name that Dxfs
    ''' looks up. A tag outside 1 to 3 sends nothing but still rebinds.
    ''' </summary>
    Private Sub btnDxfs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDxfs.Click

        If tbtc.SelectedTab.Tag = "1" Then
            Dxfs("工时券到期")
        ElseIf tbtc.SelectedTab.Tag = "2" Then
            Dxfs("代金券到期")
        ElseIf tbtc.SelectedTab.Tag = "3" Then
            Dxfs("积分到期")
        End If

        bind()
    End Sub
    ''' <summary>
    ''' Sends expiry reminders for one category, such as 工时券到期, using the data cached by the last
    ''' bind. Nothing happens unless the user confirms. It then requires a non-empty SMS account
    ''' key. If the category's parameter row exists, its flag:mode value must have a flag other than
    ''' F and a mode other than 2. If the row is missing, this check is skipped.
    ''' </summary>
    Private Sub Dxfs(ByVal dxlb)
        If MsgBox("是否发送" + dxlb + "提醒短信?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then
            If SendMessage.SendMessage.sn = "" Then
                MsgBox("未开通短信权限，请和软件供应商联系！", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If

            Dim sql As String = "select fcsvalue from " + gPara.gstrSvwName.Trim() + ".dbo.tb_ywcs where fcsmc='" & dxlb & "'"
            Dim ds As DataSet = GetDataset(sql)
            If ds.Tables(0).Rows.Count > 0 Then
                Dim dqcs = ds.Tables(0).Rows(0).Item("fcsvalue").ToString().Trim()
                Dim str_dqcs() As String
                str_dqcs = dqcs.Split(CChar(":"))
                ' For example, T:1 passes, while F:1 or T:2 stops with the message that manual
                ' reminders are not enabled for this category.
                If str_dqcs(0).Trim() = "F" Or str_dqcs(1).Trim() = "2" Then
                    MsgBox("未开通" + dxlb + "环节短信提醒(手动)，请和系统管理员联系！", MsgBoxStyle.Exclamation, "系统提示")
                    Exit Sub
                End If
            End If

            ' Every column is untyped text. The column names form the row layout passed to
            ' MessageSend_Batch, and fields with no source here are filled with empty text.
            Dim dtsource As DataTable = New DataTable()

            '定义表各列名称和类型
            dtsource.Columns.Add("fchoice") '选择标识

            dtsource.Columns.Add("khmc")
            dtsource.Columns.Add("pzh")
            dtsource.Columns.Add("dph")
            dtsource.Columns.Add("lxr")
            dtsource.Columns.Add("lxdh")
            dtsource.Columns.Add("sjhm")
            dtsource.Columns.Add("fssjhm") '实发手机号码
            dtsource.Columns.Add("rq")
            dtsource.Columns.Add("jxs")
            dtsource.Columns.Add("ljxf")
            dtsource.Columns.Add("csjf")
            dtsource.Columns.Add("ljjf")
            dtsource.Columns.Add("yk")
            dtsource.Columns.Add("sjk")
            dtsource.Columns.Add("sxjf")
            dtsource.Columns.Add("sendtime")
            dtsource.Columns.Add("cmpno")
            dtsource.Columns.Add("sendperson")
            dtsource.Columns.Add("dxph")
            dtsource.Columns.Add("groupCode")
            dtsource.Columns.Add("cardno")

            Dim dxph As String
            Dim dgvds As DataSet
            Dim dr As DataRow

            ' One batch number is drawn per send and stamped on every row of this table.
            dxph = F_CreatMaxDjh("短信批号")
            dgvds = Nothing
            If dxlb = "工时券到期" Then
                dgvds = dstemp_gsq
            ElseIf dxlb = "代金券到期" Then
                dgvds = dstemp_djq
            ElseIf dxlb = "积分到期" Then
                dgvds = dstemp_jf
            End If

            ' The cached table matches the category. An empty result shows a message and opens no
            ' dialog.
            If dgvds Is Nothing Or dgvds.Tables(0).Rows.Count <= 0 Then
                MsgBox("没有" + dxlb + "的信息需要提醒！", MsgBoxStyle.Exclamation, "系统提示")
            Else
                For I As Integer = 0 To dgvds.Tables(0).Rows.Count - 1
                    dr = dtsource.NewRow
                    '选择标识
                    If dgvds.Tables(0).Rows.Item(I).Item("ftxzt").ToString() = "已提醒" Then
                        dr("fchoice") = ""
                    Else
                        dr("fchoice") = "√"
                    End If

                    dr("khmc") = dgvds.Tables(0).Rows.Item(I).Item("fkhmc").ToString()
                    dr("pzh") = dgvds.Tables(0).Rows.Item(I).Item("fpzh").ToString()
                    dr("dph") = dgvds.Tables(0).Rows.Item(I).Item("fdph").ToString()
                    dr("lxr") = dgvds.Tables(0).Rows.Item(I).Item("flxr").ToString()
                    dr("lxdh") = dgvds.Tables(0).Rows.Item(I).Item("flxdh").ToString()
                    dr("sjhm") = dgvds.Tables(0).Rows.Item(I).Item("fmobile").ToString()
                    ' The number actually texted is fmobilemsg, which the query already falls back
                    ' to fmobile. When both are empty, the contact phone flxdh is used instead.
                    If dgvds.Tables(0).Rows.Item(I).Item("fmobilemsg").ToString().Trim() <> "" Then
                        dr("fssjhm") = dgvds.Tables(0).Rows.Item(I).Item("fmobilemsg").ToString().Trim()
                    Else
                        dr("fssjhm") = dgvds.Tables(0).Rows.Item(I).Item("flxdh").ToString()
                    End If

                    dr("rq") = dgvds.Tables(0).Rows.Item(I).Item("fdqrq").ToString()
                    dr("jxs") = ""
                    dr("ljxf") = ""
                    ' None of these three types is 礼品, so fqty here is the group's summed price
                    ' times quantity, as numeric(18,2).
                    dr("csjf") = dgvds.Tables(0).Rows.Item(I).Item("fqty").ToString()
                    ' ljjf gets the card's whole still-valid value for the same category from
                    ' derived table f, not just this row's amount.
                    If dxlb = "工时券到期" Then
                        dr("ljjf") = dgvds.Tables(0).Rows.Item(I).Item("Fgsmoney").ToString()
                    ElseIf dxlb = "代金券到期" Then
                        dr("ljjf") = dgvds.Tables(0).Rows.Item(I).Item("Fdjmoney").ToString()
                    ElseIf dxlb = "积分到期" Then
                        dr("ljjf") = dgvds.Tables(0).Rows.Item(I).Item("Fpoint").ToString()
                    Else
                        dr("ljjf") = ""
                    End If

                    dr("yk") = dgvds.Tables(0).Rows.Item(I).Item("fclsname").ToString()
                    dr("sjk") = ""
                    dr("sxjf") = ""
                    ' Only the time of day is stored here, not the date.
                    dr("sendtime") = Now.TimeOfDay
                    ' The company number and the group code both take the current company code.
                    dr("cmpno") = gPara.gstrSSTCODE
                    dr("sendperson") = gPara.gstrUserName
                    dr("groupCode") = gPara.gstrSSTCODE
                    dr("dxph") = dxph
                    dr("cardno") = dgvds.Tables(0).Rows.Item(I).Item("fcardno").ToString()

                    dtsource.Rows.Add(dr)
                Next

                Dim conn = ConnectStringSVW
                ' The dialog is modal, so the rebind below runs only after it closes.
                Dim numbersend As SendMessage.MessageSend_Batch = New SendMessage.MessageSend_Batch(dtsource, conn, dxlb, gPara.gstrSvwName, 0)
                numbersend.ShowDialog()
            End If

            ' This rebind runs only on the confirmed path past the permission checks. The early
            ' exits skip it, but btnDxfs_Click rebinds in any case.
            bind()
        End If
    End Sub

    ''' <summary>
    ''' Numbers row headers from 1. The first loop labels the added rows. The second relabels every
    ''' later row, because an insert shifts them down. For example, 3 rows added at index 5 get 6, 7
    ''' and 8, and the row that was at index 5, now at 8, becomes 9.
    ''' </summary>
    Private Sub dgvGsq_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvGsq.RowsAdded
        ''DataGridView控件的行编号是跟着滚动条跑的，那么下面就是自动设置控件的行编号的过程
        Dim i As Integer
        Dim J As Integer
        For i = 0 To e.RowCount - 1
            dgvGsq.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvGsq.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString

        Next
        For J = e.RowIndex + e.RowCount To dgvGsq.Rows.Count - 1
            dgvGsq.Rows(J).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvGsq.Rows(J).HeaderCell.Value = (J + 1).ToString
        Next
    End Sub

    ''' <summary>
    ''' Same header numbering as dgvGsq_RowsAdded, applied to the 代金券 grid.
    ''' </summary>
    Private Sub dgvDjq_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvDjq.RowsAdded
        ''DataGridView控件的行编号是跟着滚动条跑的，那么下面就是自动设置控件的行编号的过程
        Dim i As Integer
        Dim J As Integer
        For i = 0 To e.RowCount - 1
            dgvDjq.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDjq.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString

        Next
        For J = e.RowIndex + e.RowCount To dgvDjq.Rows.Count - 1
            dgvDjq.Rows(J).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDjq.Rows(J).HeaderCell.Value = (J + 1).ToString
        Next
    End Sub

    ''' <summary>
    ''' Same header numbering as dgvGsq_RowsAdded, applied to the 积分 grid.
    ''' </summary>
    Private Sub dgvJf_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvJf.RowsAdded
        ''DataGridView控件的行编号是跟着滚动条跑的，那么下面就是自动设置控件的行编号的过程
        Dim i As Integer
        Dim J As Integer
        For i = 0 To e.RowCount - 1
            dgvJf.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvJf.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString

        Next
        For J = e.RowIndex + e.RowCount To dgvJf.Rows.Count - 1
            dgvJf.Rows(J).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvJf.Rows(J).HeaderCell.Value = (J + 1).ToString
        Next
    End Sub
End Class
