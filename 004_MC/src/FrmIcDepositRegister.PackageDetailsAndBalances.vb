' Builds the package item grid DgvTcxs for the deposit register and loads the member card's
' balances into paired text boxes. Each show method reads the package rows for strTcbh and the
' company code into dsItem, creates the empty table dsBindGridItem with matching columns, and
' splits dsItem by fcalctype into 按次, 范围, 比率, 金额 and blank groups. It scales each group from
' NumericUpDown1 or TxtConsumeMoney, appends the rows and rebinds the grid. calculate must run
' after that, because it totals the grid cells rather than the table. The two balance loaders
' share the dbl balance fields and dstmp, and differ in source table and total-point handling.
Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage

    ' 显示出所在的储值赠送
    Private Sub showPackageMxForPresentCard()

        Dim dblConsumeMoney As Double = 0.0 '套餐对应金额

        Dim intCellBackColor As Integer = 0 '单元格颜色
        Dim dblConsumeMoneyTmp1 As Double
        Dim intQty As Integer = 0

        dblConsumeMoneyTmp1 = IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim)
        '' 代金券、工时券、可使用一次   判断是否在有效期内
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fcalcrate else fprice end)," & vbCrLf
        strSql = strSql & "Fqty=(case when charindex(fitemtype,'礼品')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql = strSql & "   Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        ' flimitdate and fyxq carry the same value: empty when there is no limit, the stored date
        ' for 指定日期, or today plus fvaliddays for 可变日期. For example, fvaliddays 30 gives the date
        ' 30 days from now as yyyy-mm-dd.
        strSql = strSql & "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' when flimittype='指定日期' then convert(char(10),flimitdate,120) " & vbCrLf
        strSql = strSql & "when flimittype='可变日期' then convert(char(10),dateadd(d,fvaliddays,getdate()),120) end) as flimitdate," & vbCrLf
        strSql = strSql & "(case when fvalidlimit='F' then '' when flimittype='指定日期' then convert(char(10),flimitdate,120) " & vbCrLf
        strSql = strSql & "when flimittype='可变日期' then convert(char(10),dateadd(d,fvaliddays,getdate()),120) end) as fyxq," & vbCrLf
        strSql = strSql & " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno,case when fIsTotalPoint='T' then '是' else '' end as fIsTotalPoint" & vbCrLf
        strSql = strSql & "  from tb_card_packagesetdetail with(nolock)  where Fpackno='" & Replace(strTcbh, "'", "''") & "' and " & vbCrLf
        strSql = strSql & "fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fitemtype in('工时券','代金券') " & vbCrLf
        ' Keeps rows with no limit, rows with a 可变日期 limit, and 指定日期 rows whose date is today or
        ' later. Both sides are style-120 yyyy-mm-dd strings, so the text comparison orders them
        ' as dates, and a row dated yesterday drops out.
        strSql = strSql & "and (fvalidlimit='F' or (fvalidlimit='T' and (flimittype='可变日期' or (flimittype='指定日期' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120))))) " & vbCrLf
        ' dsItem is the shared source that every group below filters with DataTable.Select;
        ' nothing is read from the database again in this method.
        dsItem = GetDataset(strSql)

        ' The where 1=2 query returns no rows but gives the table the same 23 columns, in the same
        ' order as the s arrays below: index 0 is fpackno through index 22 fIsTotalPoint. Rows.Add
        ' maps each array slot to a column by position.
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fcalcrate else fprice end)," & vbCrLf
        strSql = strSql & "Fqty=(case when charindex(fitemtype,'礼品')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql = strSql & "   Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        strSql = strSql & "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as flimitdate," & vbCrLf
        strSql = strSql & " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno," & vbCrLf
        strSql = strSql & "(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as fyxq,case when fIsTotalPoint='T' then '是' else '' end as fIsTotalPoint " & vbCrLf
        strSql = strSql & "  from tb_card_packagesetdetail with(nolock)  where 1=2 "
        ' dsBindGridItem is replaced on each call, so rows from an earlier display are discarded
        ' rather than added to.
        dsBindGridItem = GetDataset(strSql)
        Dim s1(22) As String
        ' An empty box counts as 0; the string result of IIf is converted to Integer on
        ' assignment.
        intQty = IIf(NumericUpDown1.Text.ToString.Trim = "", "0", NumericUpDown1.Text.ToString.Trim)
        Dim dr3() As DataRow
        ' 按次 rows, ordered by fpackno. They are loaded only when the count is positive, so a count
        ' of 0 adds none of them.
        dr3 = dsItem.Tables(0).Select("fcalctype='按次'", "fpackno")

        Dim dblConsumeMoney2 As Double = 0.0 '套餐对应金额
        If intQty > 0 Then ''当储值次数大于0
            For i As Integer = 0 To dr3.Length - 1
                s1(0) = dr3(i).Item("fpackno").ToString.Trim
                s1(1) = dr3(i).Item("Fitemno").ToString.Trim
                s1(2) = dr3(i).Item("fitemtype").ToString.Trim
                s1(3) = dr3(i).Item("Fitemname").ToString.Trim
                s1(4) = dr3(i).Item("Fprice").ToString.Trim
                ' Quantity and the three money columns scale by the count: Fqty 2, Fbmoney 50 and
                ' a count of 3 give 6 and 150. The discount rate at index 7 stays unscaled.
                s1(5) = dr3(i).Item("Fqty") * intQty
                s1(6) = dr3(i).Item("Fbmoney") * intQty
                s1(7) = dr3(i).Item("Fdiscrate")
                s1(8) = dr3(i).Item("Fdiscmoney") * intQty
                s1(9) = dr3(i).Item("Famoney") * intQty
                s1(10) = dr3(i).Item("Fvalidlimit").ToString.Trim
                s1(11) = dr3(i).Item("Flimittype").ToString.Trim
                s1(12) = dr3(i).Item("Fvaliddays").ToString.Trim
                s1(13) = dr3(i).Item("Flimitdate").ToString.Trim
                s1(14) = dr3(i).Item("Fremark").ToString.Trim
                s1(15) = dr3(i).Item("fcalctype").ToString.Trim
                s1(16) = dr3(i).Item("fxgbz").ToString.Trim
                s1(17) = dr3(i).Item("fminmoney").ToString.Trim
                s1(18) = dr3(i).Item("fmaxmoney").ToString.Trim
                s1(19) = dr3(i).Item("fcalcmoney").ToString.Trim
                s1(20) = dr3(i).Item("fsetno").ToString.Trim
                s1(21) = dr3(i).Item("fyxq").ToString.Trim
                s1(22) = dr3(i).Item("fIsTotalPoint").ToString.Trim
                ' Rows.Add copies the array values into a new row, so the same array can be
                ' overwritten on the next pass.
                dsBindGridItem.Tables(0).Rows.Add(s1) '添加到表
                ' Rebinding after each row keeps DgvTcxs showing the table as it grows; the
                ' calculate call at the end reads these grid cells.
                subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))

            Next
        End If

        Dim s2(22) As String

        ' Read again from TxtConsumeMoney, with empty text treated as 0.
        dblConsumeMoney2 = IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim)
        Dim dr4() As DataRow
        ' 范围 rows apply when the amount lies in the half-open range from fminmoney up to but not
        ' including fmaxmoney. With 300 and 1000, an amount of 500 matches but exactly 1000 does
        ' not. The amount is spliced into the filter expression as text.
        dr4 = dsItem.Tables(0).Select("fcalctype='范围' and " & dblConsumeMoney2 & ">=fminmoney and " & dblConsumeMoney2 & "<fmaxmoney", "fpackno")
        For i As Integer = 0 To dr4.Length - 1  '按金额大小

            s2(0) = dr4(i).Item("fpackno").ToString.Trim
            s2(1) = dr4(i).Item("Fitemno").ToString.Trim
            s2(2) = dr4(i).Item("fitemtype").ToString.Trim
            s2(3) = dr4(i).Item("Fitemname").ToString.Trim
            s2(4) = dr4(i).Item("Fprice").ToString.Trim
            ' 范围 rows are copied with their stored quantity and amounts; the consume amount only
            ' decides whether they appear.
            s2(5) = dr4(i).Item("Fqty")
            s2(6) = dr4(i).Item("Fbmoney")
            s2(7) = dr4(i).Item("Fdiscrate")
            s2(8) = dr4(i).Item("Fdiscmoney")
            s2(9) = dr4(i).Item("Famoney")
            s2(10) = dr4(i).Item("Fvalidlimit").ToString.Trim
            s2(11) = dr4(i).Item("Flimittype").ToString.Trim
            s2(12) = dr4(i).Item("Fvaliddays").ToString.Trim
            s2(13) = dr4(i).Item("Flimitdate").ToString.Trim
            s2(14) = dr4(i).Item("Fremark").ToString.Trim
            s2(15) = dr4(i).Item("fcalctype").ToString.Trim
            s2(16) = dr4(i).Item("fxgbz").ToString.Trim
            s2(17) = dr4(i).Item("fminmoney").ToString.Trim
            s2(18) = dr4(i).Item("fmaxmoney").ToString.Trim
            s2(19) = dr4(i).Item("fcalcmoney").ToString.Trim
            s2(20) = dr4(i).Item("fsetno").ToString.Trim
            s2(21) = dr4(i).Item("fyxq").ToString.Trim
            s2(22) = dr4(i).Item("fIsTotalPoint").ToString.Trim
            dsBindGridItem.Tables(0).Rows.Add(s2) '添加到表
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        Dim s3(22) As String
        Dim dblConsumeMoney3 As Double = 0.0 '套餐对应金额

        dblConsumeMoney3 = IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim)
        Dim dr5() As DataRow
        ' 比率 rows use the same half-open range test as 范围, but their price or quantity is then
        ' computed from the amount.
        dr5 = dsItem.Tables(0).Select("fcalctype='比率' and " & dblConsumeMoney3 & ">=fminmoney and " & dblConsumeMoney3 & "<fmaxmoney ", "fpackno")

        For i As Integer = 0 To dr5.Length - 1  '按金额大小

            s3(0) = dr5(i).Item("fpackno").ToString.Trim
            s3(1) = dr5(i).Item("Fitemno").ToString.Trim
            s3(2) = dr5(i).Item("fitemtype").ToString.Trim
            s3(3) = dr5(i).Item("Fitemname").ToString.Trim 'Fitemname
            ' For 礼品 the rate is in Fqty, so the quantity becomes that percentage of the amount:
            ' rate 5 and amount 1000 give 50.
            If s3(2).Trim = "礼品" Then
                s3(4) = dr5(i).Item("Fprice").ToString.Trim
                s3(5) = (dr5(i).Item("Fqty").ToString.Trim / 100) * dblConsumeMoney3
            Else
                ' For other types the rate is in Fprice, so the price becomes that percentage of
                ' the amount: rate 10 and amount 1000 give a price of 100. The stored Fqty is
                ' kept.
                s3(4) = (dr5(i).Item("Fprice").ToString.Trim / 100) * dblConsumeMoney3  '折扣价格
                s3(5) = dr5(i).Item("Fqty")
            End If

            ' 积分 rows keep the stored money columns; every other type has them recomputed from the
            ' new price and quantity.
            If s3(2) = "积分" Then '价格
                s3(6) = dr5(i).Item("Fbmoney")
                s3(7) = dr5(i).Item("Fdiscrate")
                s3(8) = dr5(i).Item("Fdiscmoney")
                s3(9) = dr5(i).Item("Famoney")
            Else
                ' The string cells are converted to numbers for the arithmetic, and Fdiscrate is a
                ' percentage. Price 100, quantity 1 and Fdiscrate 10 give Fbmoney 100, a discount
                ' of 100*10/100 = 10, and Famoney 90.
                s3(6) = s3(4) * s3(5)
                s3(7) = dr5(i).Item("Fdiscrate")
                s3(8) = s3(6) * s3(7) / 100
                s3(9) = s3(6) - s3(8)
            End If

            s3(10) = dr5(i).Item("Fvalidlimit").ToString.Trim
            s3(11) = dr5(i).Item("Flimittype").ToString.Trim
            s3(12) = dr5(i).Item("Fvaliddays").ToString.Trim
            s3(13) = dr5(i).Item("Flimitdate").ToString.Trim
            s3(14) = dr5(i).Item("Fremark").ToString.Trim
            s3(15) = dr5(i).Item("fcalctype").ToString.Trim
            s3(16) = dr5(i).Item("fxgbz").ToString.Trim
            s3(17) = dr5(i).Item("fminmoney").ToString.Trim
            s3(18) = dr5(i).Item("fmaxmoney").ToString.Trim
            s3(19) = dr5(i).Item("fcalcmoney").ToString.Trim
            s3(20) = dr5(i).Item("fsetno").ToString.Trim
            s3(21) = dr5(i).Item("fyxq").ToString.Trim
            s3(22) = dr5(i).Item("fIsTotalPoint").ToString.Trim
            dsBindGridItem.Tables(0).Rows.Add(s3) '添加到表
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        Dim s4(22) As String
        Dim dblConsumeMoney4 As Double = 0.0 '套餐对应金额

        dblConsumeMoney4 = IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim)
        Dim dr1() As DataRow
        ' 金额 rows apply once the amount reaches fcalcmoney, with no upper bound, so an amount of
        ' 1200 matches a threshold of 500.
        dr1 = dsItem.Tables(0).Select("fcalctype='金额' and " & dblConsumeMoney4 & ">=fcalcmoney ", "fpackno")

        For i As Integer = 0 To dr1.Length - 1  '按金额大小

            s4(0) = dr1(i).Item("fpackno").ToString.Trim
            s4(1) = dr1(i).Item("Fitemno").ToString.Trim
            s4(2) = dr1(i).Item("fitemtype").ToString.Trim
            s4(3) = dr1(i).Item("Fitemname").ToString.Trim
            s4(4) = dr1(i).Item("Fprice")
            ' The quantity is Fqty times the number of whole fcalcmoney steps in the amount held
            ' in dblConsumeMoney3. \ is integer division, so amount 1200, fcalcmoney 500 and Fqty
            ' 1 give 1*2 = 2.
            s4(5) = (dr1(i).Item("Fqty").ToString.Trim * (dblConsumeMoney3 \ dr1(i).Item("fcalcmoney").ToString.Trim))
            If s4(2) = "积分" Then '价格
                s4(6) = dr1(i).Item("Fbmoney")
                s4(7) = dr1(i).Item("Fdiscrate")
                s4(8) = dr1(i).Item("Fdiscmoney")
                s4(9) = dr1(i).Item("Famoney")
            Else
                ' Same derivation as the 比率 branch: price times the computed quantity, then the
                ' Fdiscrate percentage taken off.
                s4(6) = s4(4) * s4(5)
                s4(7) = dr1(i).Item("Fdiscrate")
                s4(8) = s4(6) * s4(7) / 100
                s4(9) = s4(6) - s4(8)
            End If

            s4(10) = dr1(i).Item("Fvalidlimit").ToString.Trim
            s4(11) = dr1(i).Item("Flimittype").ToString.Trim
            s4(12) = dr1(i).Item("Fvaliddays").ToString.Trim
            s4(13) = dr1(i).Item("Flimitdate").ToString.Trim
            s4(14) = dr1(i).Item("Fremark").ToString.Trim
            s4(15) = dr1(i).Item("fcalctype").ToString.Trim
            s4(16) = dr1(i).Item("fxgbz").ToString.Trim
            s4(17) = dr1(i).Item("fminmoney").ToString.Trim
            s4(18) = dr1(i).Item("fmaxmoney").ToString.Trim
            s4(19) = dr1(i).Item("fcalcmoney").ToString.Trim
            s4(20) = dr1(i).Item("fsetno").ToString.Trim
            s4(21) = dr1(i).Item("fyxq").ToString.Trim
            s4(22) = dr1(i).Item("fIsTotalPoint").ToString.Trim
            dsBindGridItem.Tables(0).Rows.Add(s4) '添加到表
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        Dim s5(22) As String
        Dim dr2() As DataRow
        ' Rows with an empty fcalctype are added unconditionally, exactly as stored. A row whose
        ' fcalctype matches none of the five tested values is never added.
        dr2 = dsItem.Tables(0).Select("fcalctype=''", "fpackno")
        For i As Integer = 0 To dr2.Length - 1
            s5(0) = dr2(i).Item("fpackno").ToString.Trim
            s5(1) = dr2(i).Item("Fitemno").ToString.Trim
            s5(2) = dr2(i).Item("fitemtype").ToString.Trim
            s5(3) = dr2(i).Item("Fitemname").ToString.Trim
            s5(4) = dr2(i).Item("Fprice").ToString.Trim
            s5(5) = dr2(i).Item("Fqty")
            s5(6) = dr2(i).Item("Fbmoney")
            s5(7) = dr2(i).Item("Fdiscrate")
            s5(8) = dr2(i).Item("Fdiscmoney")
            s5(9) = dr2(i).Item("Famoney")
            s5(10) = dr2(i).Item("Fvalidlimit").ToString.Trim
            s5(11) = dr2(i).Item("Flimittype").ToString.Trim
            s5(12) = dr2(i).Item("Fvaliddays").ToString.Trim
            s5(13) = dr2(i).Item("Flimitdate").ToString.Trim
            s5(14) = dr2(i).Item("Fremark").ToString.Trim
            s5(15) = dr2(i).Item("fcalctype").ToString.Trim
            s5(16) = dr2(i).Item("fxgbz").ToString.Trim
            s5(17) = dr2(i).Item("fminmoney").ToString.Trim
            s5(18) = dr2(i).Item("fmaxmoney").ToString.Trim
            s5(19) = dr2(i).Item("fcalcmoney").ToString.Trim
            s5(20) = dr2(i).Item("fsetno").ToString.Trim
            s5(21) = dr2(i).Item("fyxq").ToString.Trim
            s5(22) = dr2(i).Item("fIsTotalPoint").ToString.Trim
            dsBindGridItem.Tables(0).Rows.Add(s5) '添加到表
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next


        ' Counts every row added by the five groups.
        LblRecordCount.Text = "记录数:" & dsBindGridItem.Tables(0).Rows.Count().ToString.Trim '列出记录数
        ' Both totals run only after all rows are bound, because calculate sums the grid cells of
        ' DgvTcxs.
        Call calculate() '计算消费金额 赠券 优惠金额
        Call calculate2()
    End Sub

    ' 计算金额：优惠金额、赠券金额、折后金额
    Private Sub calculate()


        Dim intSelectRow As Integer = 0 '选择行
        Dim dblZhzje As Double = 0.0 '折后金额
        Dim dblyhje As Double = 0.0 '优惠金额
        Dim dblZqje As Double = 0.0 '赠券金额
        intSelectRow = 0
        ' Sums three grid columns over the rows marked √ in colsel. Two marked rows with colyhje
        ' 10 and 5 give Txtyhje 15. Unmarked rows add nothing, and an empty grid writes 0 to all
        ' three boxes.
        For intSelectRow = 0 To DgvTcxs.Rows.Count - 1
            If DgvTcxs.Rows(intSelectRow).Cells("colsel").Value.ToString.Trim = "√" Then
                dblyhje = dblyhje + DgvTcxs.Rows(intSelectRow).Cells("colyhje").Value
                dblZqje = dblZqje + DgvTcxs.Rows(intSelectRow).Cells("colzqje").Value
                dblZhzje = dblZhzje + DgvTcxs.Rows(intSelectRow).Cells("colzhje").Value
            End If
        Next
        ' Concatenating with an empty string writes plain numeric text, without fixed decimals.
        TxtZhzje.Text = "" & dblZhzje
        Txtyhje.Text = "" & dblyhje
        TxtZqje.Text = "" & dblZqje
    End Sub

    ' 查询会员卡的积分、金额、工时券、代金券
    Private Sub getCardPointAndMoney()
        ' The member row confirms that the card exists for the company and supplies fTotalPoint
        ' and fmoney. The point, voucher and cash balances come from GetICMoney.
        strSql = " select fpoint,fmoney,fgsmoney,fdjmoney,fTotalPoint from tb_card_member with(nolock) where "
        ' The card number is PIcStart followed by the typed number, each trimmed and with quotes
        ' doubled for the SQL literal.
        strSql = strSql & " fmcardno='" & PIcStart.Trim().Replace("'", "''") & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "' and fcmpno='" & Replace(strCmpno, "'", "''") & "'"
        dstmp = GetDataset(strSql)
        ' If no member row matches, nothing is assigned, so the fields and text boxes keep
        ' whatever values they held before.
        If dstmp.Tables(0).Rows.Count > 0 Then
            ' Each balance is fetched by type name through GetICMoney, using the card number
            ' without quote doubling.
            dblPoint = GetICMoney(PIcStart.Trim() & TxtIckh.Text.Trim, "积分")
            dblGsMoney = GetICMoney(PIcStart.Trim() & TxtIckh.Text.Trim, "工时券")
            dblDjMoney = GetICMoney(PIcStart.Trim() & TxtIckh.Text.Trim, "代金券")
            dblMoney = GetICMoney(PIcStart.Trim() & TxtIckh.Text.Trim, "现金")
            dblTotalPoint = dstmp.Tables(0).Rows(0).Item("fTotalPoint").ToString.Trim

            ' The Now fields start equal to the opening values. dblNowMoney is read from the
            ' fmoney column, while dblMoney comes from GetICMoney.
            dblNowTotalPoint = dstmp.Tables(0).Rows(0).Item("fTotalPoint").ToString.Trim
            dblNowPoint = dblPoint
            dblNowMoney = dstmp.Tables(0).Rows(0).Item("fmoney").ToString.Trim
            dblNowGsMoney = dblGsMoney
            dblNowDjMoney = dblDjMoney


            ' Boxes ending in 2 show the Now values and their partners show the opening values, so
            ' both sides match right after loading.
            Me.txtTotalJf2.Text = dblNowTotalPoint
            Me.txtTotalJf.Text = dblTotalPoint
            Me.TxtJf2.Text = dblNowPoint
            Me.TxtJf.Text = dblPoint
            Me.TxtJe2.Text = dblNowMoney
            Me.TxtJe.Text = dblMoney
            Me.TxtGsq2.Text = dblNowGsMoney
            Me.TxtGsq.Text = dblGsMoney
            Me.TxtDjq2.Text = dblNowDjMoney
            Me.TxtDjq.Text = dblDjMoney

        End If
    End Sub

    ' 查询会员卡的积分、金额、工时券、代金券
    Private Sub getCardPointAndMoney2()
        ' Same flow against tb_card_member2, but every balance is read straight from its column.
        ' No total points are read, so the total point boxes keep what they held.
        strSql = " select fpoint,fmoney,fgsmoney,fdjmoney from tb_card_member2 with(nolock) where "
        strSql = strSql & " fmcardno='" & PIcStart.Trim().Replace("'", "''") & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "' and fcmpno='" & Replace(strCmpno, "'", "''") & "'"
        dstmp = GetDataset(strSql)
        If dstmp.Tables(0).Rows.Count > 0 Then
            ' Column text is converted to Double on assignment, and the Now fields below receive
            ' the same values.
            dblPoint = dstmp.Tables(0).Rows(0).Item("fpoint").ToString.Trim
            dblMoney = dstmp.Tables(0).Rows(0).Item("fmoney").ToString.Trim
            dblGsMoney = dstmp.Tables(0).Rows(0).Item("fgsmoney").ToString.Trim
            dblDjMoney = dstmp.Tables(0).Rows(0).Item("fdjmoney").ToString.Trim

            dblNowPoint = dstmp.Tables(0).Rows(0).Item("fpoint").ToString.Trim
            dblNowMoney = dstmp.Tables(0).Rows(0).Item("fmoney").ToString.Trim
            dblNowGsMoney = dstmp.Tables(0).Rows(0).Item("fgsmoney").ToString.Trim
            dblNowDjMoney = dstmp.Tables(0).Rows(0).Item("fdjmoney").ToString.Trim

            Me.TxtJf2.Text = dblNowPoint
            Me.TxtJf.Text = dblPoint
            Me.TxtJe2.Text = dblNowMoney
            Me.TxtJe.Text = dblMoney
            Me.TxtGsq2.Text = dblNowGsMoney
            Me.TxtGsq.Text = dblGsMoney
            Me.TxtDjq2.Text = dblNowDjMoney
            Me.TxtDjq.Text = dblDjMoney
        End If
    End Sub


    '显示礼品明细
    Private Sub showPackageMx()
        Dim I As Integer
        Dim fcalcvalue As Double = IIf(Me.TxtConsumeMoney.Text.ToString.Trim = "", "0", Me.TxtConsumeMoney.Text.ToString.Trim) '消费金额
        Dim nValue As Integer '次数
        Dim EditValue, EditValue1, EditValue2 As Double '消费金额
        Dim rowss() As DataRow

        Dim tcbh() As String

        ' Column positions shared by dsBindGridItem and the tcbh array, matching the select list
        ' below. Positions 0 to 22 follow the same order as in showPackageMxForPresentCard, and 23
        ' and 24 add fno and fsel.
        Const TCBH1 As Integer = 0 '套餐编号
        Const STRSSL1 As Integer = 1 '商品编号
        Const STRSPLX1 As Integer = 2 '商品类别
        Const STRSPMC1 As Integer = 3  '商品名称
        Const FPRICE1 As Integer = 4   '单价
        Const FQTY1 As Integer = 5    '数量
        Const Fbmoney1 As Integer = 6 '折前金额
        Const Fdiscrate1 As Integer = 7 '折扣率
        Const FDISCMONEY1 As Integer = 8 '优惠金额
        Const FAMONEY1 As Integer = 9 '折后金额
        Const FVALIDLIMIT1 As Integer = 10 '设置有效期限
        Const FLIMITTYPE1 As Integer = 11 '设置期限类型
        Const FVALIDDAYS1 As Integer = 12 '有效天数
        Const FLIMITDATE1 As Integer = 13               '有效期
        Const FREMARK1 As Integer = 14 '备注
        Const FCALCTYPE1 As Integer = 15 '计算方式
        Const FXGBZ1 As Integer = 16 '修改标志
        Const FMINMONEY1 As Integer = 17 '最小金额
        Const FMAXMONEY1 As Integer = 18 '最大金额
        Const FCALCMONEY1 As Integer = 19 '计算金额
        Const FSETNO1 As Integer = 20      '码表号
        Const FYXQ1 As Integer = 21     '有效期
        Const ISTOTALPOINT1 As Integer = 22   '积分是否累加
        Const FNO1 As Integer = 23       '流水号
        Const SEL1 As Integer = 24      '选中

        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname," & vbCrLf
        ' This query differs from the present-card one. For voucher types fprice takes the stored
        ' fqty, and for 礼品 and the voucher types Fqty takes fcalcrate. So in the 比率 and 金额
        ' branches below, the rate or step quantity is read from Fqty.
        strSql &= "fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fqty else fprice end)," & vbCrLf
        strSql &= "Fqty=(case when charindex(fitemtype,'礼品|工时券|代金券|积分|现金')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql &= "Fbmoney,Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        strSql &= "Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' when flimittype='指定日期' then convert(char(10),flimitdate,120) " & vbCrLf
        strSql &= "when flimittype='可变日期' then convert(char(10),dateadd(d,fvaliddays,getdate()),120) end) as flimitdate," & vbCrLf
        strSql &= "(case when fvalidlimit='F' then '' when flimittype='指定日期' then convert(char(10),flimitdate,120) " & vbCrLf
        strSql &= "when flimittype='可变日期' then convert(char(10),dateadd(d,fvaliddays,getdate()),120) end) as fyxq," & vbCrLf
        ' fsel is set to √ on every row, so every loaded row starts marked for calculate.
        strSql &= " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno,case when fIsTotalPoint='T' then '是' else '' end as fIsTotalPoint,fno,fsel='√' " & vbCrLf
        ' All item types of the package are loaded, not just vouchers; the validity filter on the
        ' next line matches the present-card query.
        strSql &= "from tb_card_packagesetdetail with(nolock)  where Fpackno='" & Replace(strTcbh, "'", "''") & "' and fcmpno='" & Replace(gPara.gstrSSTCODE.Trim(), "'", "''") & "'  " & vbCrLf
        strSql &= "and (fvalidlimit='F' or (fvalidlimit='T' and (flimittype='可变日期' or (flimittype='指定日期' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120))))) " & vbCrLf

        '存放主数据集
        dsItem = GetDataset(strSql)

        '显示购买记录
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fcalcrate else fprice end)," & vbCrLf
        strSql &= "Fqty=(case when charindex(fitemtype,'礼品')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql &= "   Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        strSql &= "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as flimitdate," & vbCrLf
        strSql &= " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno," & vbCrLf
        strSql &= "(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as fyxq,case when fIsTotalPoint='T' then '是' else '' end as fIsTotalPoint,fno,fsel='√' " & vbCrLf
        strSql &= "  from tb_card_packagesetdetail with(nolock)  where 1=2 "
        ' Empty 25-column table whose column order matches the constants above; it replaces the
        ' table from any earlier call.
        dsBindGridItem = GetDataset(strSql)

        '按次
        ReDim tcbh(24)
        ' nValue is the count from NumericUpDown1, 0 when the box is empty.
        nValue = IIf(Me.NumericUpDown1.Text.ToString.Trim = "", "0", Me.NumericUpDown1.Text.ToString.Trim)
        rowss = dsItem.Tables(0).Select("fcalctype='按次'", "fpackno")

        ' 按次 rows are skipped entirely when the count is 0.
        If nValue > 0 Then
            For I = 0 To rowss.Length - 1
                tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
                tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
                tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
                tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim

                ' ##0.00 always prints two decimals and at least one integer digit, so 5 becomes
                ' 5.00 and 0.5 becomes 0.50.
                tcbh(FPRICE1) = CDbl(rowss(I)("Fprice").ToString().Trim()).ToString("##0.00").Trim()
                ' Fqty 2 with a count of 3 gives 6.00; the money columns that follow scale the
                ' same way.
                tcbh(FQTY1) = CDbl(rowss(I)("Fqty") * nValue).ToString("##0.00").Trim()

                '折前金额
                tcbh(Fbmoney1) = rowss(I)("Fbmoney") * nValue
                '折扣率
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate")

                '优惠金额
                tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney") * nValue

                '折后金额
                tcbh(FAMONEY1) = rowss(I)("Famoney") * nValue

                tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
                tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
                tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
                tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                        '有效期
                tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                              '备注
                tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                          '计算方式
                tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
                tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
                tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
                tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
                tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
                tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
                tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
                ' fno and fsel come from the query and pass through unchanged.
                tcbh(FNO1) = rowss(I)("fno")
                tcbh(SEL1) = rowss(I)("fsel")
                dsBindGridItem.Tables(0).Rows.Add(tcbh)
                subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
            Next
        End If


        '范围
        ReDim tcbh(24)
        EditValue = IIf(Me.TxtConsumeMoney.Text.ToString.Trim = "", "0", Me.TxtConsumeMoney.Text.ToString.Trim)
        ' Here fmaxmoney is inclusive: with a range of 300 to 1000, an amount of exactly 1000
        ' matches.
        rowss = dsItem.Tables(0).Select("fcalctype='范围' and " & EditValue & ">=fminmoney and " & EditValue & "<=fmaxmoney", "fpackno")
        For I = 0 To rowss.Length - 1
            tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
            tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
            tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
            tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim


            tcbh(FPRICE1) = CDbl(rowss(I)("Fprice").ToString().Trim()).ToString("##0.00").Trim()
            ' 范围 rows keep their stored values, formatted only.
            tcbh(FQTY1) = CDbl(rowss(I)("Fqty")).ToString("##0.00").Trim()

            '折前金额
            tcbh(Fbmoney1) = rowss(I)("Fbmoney")
            '折扣率
            tcbh(Fdiscrate1) = rowss(I)("Fdiscrate")

            '优惠金额
            tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney")

            '折后金额
            tcbh(FAMONEY1) = rowss(I)("Famoney")

            tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
            tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
            tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
            tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                        '有效期
            tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                              '备注
            tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                          '计算方式
            tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
            tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
            tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
            tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
            tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
            tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
            tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
            tcbh(FNO1) = rowss(I)("fno")
            tcbh(SEL1) = rowss(I)("fsel")
            dsBindGridItem.Tables(0).Rows.Add(tcbh)
            subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '比率
        ReDim tcbh(24)
        EditValue1 = IIf(Me.TxtConsumeMoney.Text.ToString.Trim = "", "0", Me.TxtConsumeMoney.Text.ToString.Trim)
        ' 比率 rows use the same inclusive range test.
        rowss = dsItem.Tables(0).Select("fcalctype='比率' and " & EditValue1 & ">=fminmoney and " & EditValue1 & "<=fmaxmoney ", "fpackno")
        For I = 0 To rowss.Length - 1
            tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
            tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
            tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
            tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim
            tcbh(FPRICE1) = CDbl(rowss(I)("Fprice").ToString().Trim()).ToString("##0.00").Trim()
            If tcbh(STRSPLX1) = "积分" Then
                ' For 积分 the quantity is rounded to a whole number. Rate 5 and amount 1234 give
                ' 61.7, CLng rounds it to 62, and it is shown as 62.00. The stored amounts are
                ' kept.
                tcbh(FQTY1) = (CLng(CDbl(rowss(I)("Fqty").ToString().Trim()) / 100 * EditValue1) \ 1).ToString("##0.00").Trim()   '应增加某个量
                tcbh(Fbmoney1) = rowss(I)("Fbmoney") '折前金额
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate") '折扣率
                tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney") '优惠金额
                tcbh(FAMONEY1) = rowss(I)("Famoney")  '折后金额
            Else
                ' Other types keep a fractional quantity: rate 10 and amount 1234 give 123.40. The
                ' money columns then follow from the formatted price and quantity.
                tcbh(FQTY1) = (CDbl(rowss(I)("Fqty").ToString().Trim()) / 100 * EditValue1).ToString("##0.00").Trim()       '应增加某个量
                ' The formatted strings are converted back to numbers. Price 1.00 and quantity
                ' 123.40 give 123.4, and Fdiscrate 10 takes 12.34 off, leaving 111.06.
                tcbh(Fbmoney1) = tcbh(FPRICE1) * tcbh(FQTY1)  '折前金额
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate") '折扣率
                tcbh(FDISCMONEY1) = tcbh(Fbmoney1) * tcbh(Fdiscrate1) / 100 '优惠金额
                tcbh(FAMONEY1) = tcbh(Fbmoney1) - tcbh(FDISCMONEY1) '折后金额
            End If
            tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
            tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
            tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
            tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                        '有效期
            tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                              '备注
            tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                          '计算方式
            tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
            tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
            tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
            tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
            tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
            tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
            tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
            tcbh(FNO1) = rowss(I)("fno")
            tcbh(SEL1) = rowss(I)("fsel")
            dsBindGridItem.Tables(0).Rows.Add(tcbh)
            subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '金额
        ReDim tcbh(24)
        EditValue2 = IIf(Me.TxtConsumeMoney.Text.ToString.Trim = "", "0", Me.TxtConsumeMoney.Text.ToString.Trim)
        ' 金额 rows apply when the amount reaches fcalcmoney, with no upper bound.
        rowss = dsItem.Tables(0).Select("fcalctype='金额' and " & EditValue2 & ">=fcalcmoney ", "fpackno")
        For I = 0 To rowss.Length - 1
            tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
            tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
            tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
            tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim
            tcbh(FPRICE1) = CDbl(rowss(I)("Fprice")).ToString("##0.00").Trim()
            If tcbh(STRSPLX1) = "积分" Then
                ' The result is Fqty times the whole fcalcmoney steps in the amount held in
                ' EditValue1, after CLng rounds that amount. Amount 1234, fcalcmoney 500 and Fqty
                ' 2 give 1234 \ 500 = 2 steps, shown as 4.00.
                tcbh(FQTY1) = (CLng(CDbl(rowss(I)("Fqty").ToString().Trim()) * (CLng(EditValue1) \ CDbl(rowss(I)("fcalcmoney").ToString().Trim()))) \ 1).ToString("##0.00").Trim()    '应增加整数量
                tcbh(Fbmoney1) = rowss(I)("Fbmoney") '折前金额
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate") '折扣率
                tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney") '优惠金额
                tcbh(FAMONEY1) = rowss(I)("Famoney")  '折后金额
            Else
                ' The same step count applies for other types. The money columns then follow as in
                ' the 比率 branch: price times quantity, less the Fdiscrate percentage.
                tcbh(FQTY1) = (CDbl(rowss(I)("Fqty").ToString().Trim()) * (CLng(EditValue1) \ CDbl(rowss(I)("fcalcmoney").ToString().Trim()))).ToString("##0.00").Trim()      '应增加整数量
                tcbh(Fbmoney1) = tcbh(FPRICE1) * tcbh(FQTY1)  '折前金额
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate") '折扣率
                tcbh(FDISCMONEY1) = tcbh(Fbmoney1) * tcbh(Fdiscrate1) / 100 '优惠金额
                tcbh(FAMONEY1) = tcbh(Fbmoney1) - tcbh(FDISCMONEY1) '折后金额
            End If
            tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
            tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
            tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
            tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                        '有效期
            tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                              '备注
            tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                          '计算方式
            tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
            tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
            tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
            tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
            tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
            tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
            tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
            tcbh(FNO1) = rowss(I)("fno")
            tcbh(SEL1) = rowss(I)("fsel")
            dsBindGridItem.Tables(0).Rows.Add(tcbh)
            subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '空-普通商品
        ReDim tcbh(24)
        ' Rows with an empty fcalctype are always added, with their stored values.
        rowss = dsItem.Tables(0).Select("fcalctype=''", "fpackno")
        For I = 0 To rowss.Length - 1
            tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
            tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
            tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
            tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim
            tcbh(FPRICE1) = CDbl(rowss(I)("Fprice").ToString().Trim()).ToString("##0.00").Trim()
            tcbh(FQTY1) = CDbl(rowss(I)("Fqty")).ToString("##0.00").Trim()

            '折前金额
            tcbh(Fbmoney1) = rowss(I)("Fbmoney")
            '折扣率
            tcbh(Fdiscrate1) = rowss(I)("Fdiscrate")

            '优惠金额
            tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney")

            '折后金额
            tcbh(FAMONEY1) = rowss(I)("Famoney")

            tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
            tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
            tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
            tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                     '有效期
            tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                               '备注
            tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                         '计算方式
            tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
            tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
            tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
            tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
            tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
            tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
            tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
            tcbh(FNO1) = rowss(I)("fno")
            tcbh(SEL1) = rowss(I)("fsel")
            dsBindGridItem.Tables(0).Rows.Add(tcbh)
            subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '显示记录数
        LblRecordCount.Text = "记录数:" & dsBindGridItem.Tables(0).Rows.Count.ToString().Trim()

        '计算总数
        calculate()
        ' Totals are computed only after all groups are bound, since calculate reads the grid
        ' rather than dsBindGridItem.
        calculate2()
    End Sub

End Class
