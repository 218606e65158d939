' Builds the list of items a card package grants for a top-up, and loads the card's balances.
' showPackageMxForPresentCard reads the package's voucher rows and groups them by calculation
' type: per-time, amount range, ratio, whole-amount multiple, and none. From the consumption
' amount it works out quantities and money for each row, appends the result to an empty bound
' table, and then refreshes the totals. calculate sums the rows the grid shows, so it must run
' after the table is filled and bound. The two balance loaders each read one member table and set
' both the opening and the "now" balance fields and their text boxes.
Imports System.Data.SqlClient
Imports DBUtility.SqlHelper

Partial Public Class FrmIcDepositRegister_CZ
    Inherits MC.FormBasePage

    '开通套餐信息2014-11-13



    Private Sub showPackageMxForPresentCard()
        Dim i As Integer
        Dim dblJeImp, dblNumber As Double
        dblJeImp = 0
        dblNumber = CDbl(IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim))

        ' The first query loads the package's items for the current company. It keeps only 工时券 and
        ' 代金券 rows whose validity is unlimited, variable, or a fixed date not yet past. For
        ' voucher, point and cash types, fprice is replaced by fcalcrate, and for gift types fqty
        ' is, so a voucher's "price" below is its rate. flimitdate and fyxq hold the same value:
        ' empty when unlimited, otherwise the fixed date or today plus fvaliddays, as yyyy-mm-dd.
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fcalcrate else fprice end)," & vbCrLf
        strSql = strSql & "Fqty=(case when charindex(fitemtype,'礼品')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql = strSql & "   Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        strSql = strSql & "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' when flimittype='指定日期' then convert(char(10),flimitdate,120) " & vbCrLf
        strSql = strSql & "when flimittype='可变日期' then convert(char(10),dateadd(d,fvaliddays,getdate()),120) end) as flimitdate," & vbCrLf
        strSql = strSql & "(case when fvalidlimit='F' then '' when flimittype='指定日期' then convert(char(10),flimitdate,120) " & vbCrLf
        strSql = strSql & "when flimittype='可变日期' then convert(char(10),dateadd(d,fvaliddays,getdate()),120) end) as fyxq," & vbCrLf
        strSql = strSql & " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno " & vbCrLf
        strSql = strSql & "  from tb_card_packagesetdetail with(nolock)  where Fpackno='" & strTcbh & "' and " & vbCrLf
        strSql = strSql & "fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fitemtype in('工时券','代金券') " & vbCrLf
        strSql = strSql & "and (fvalidlimit='F' or (fvalidlimit='T' and (flimittype='可变日期' or (flimittype='指定日期' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120))))) " & vbCrLf

        dsItem = GetDataset(strSql)

        ' The 1=2 condition returns no rows, which gives an empty table with the same 22 columns.
        ' Here fsetno and fyxq come last, so the column order matches the 22-slot arrays filled
        ' below, which Rows.Add maps by position.
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fcalcrate else fprice end)," & vbCrLf
        strSql = strSql & "Fqty=(case when charindex(fitemtype,'礼品')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql = strSql & "   Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        strSql = strSql & "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as flimitdate," & vbCrLf
        strSql = strSql & " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno," & vbCrLf
        strSql = strSql & "(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as fyxq " & vbCrLf
        strSql = strSql & "  from tb_card_packagesetdetail with(nolock)  where 1=2 "

        dsBindGridItem = GetDataset(strSql)

        Dim drRange(), drImp(), drDisc(), drRelt() As DataRow

        ' Slot indexes follow that column order. The DataTable converts each string back to its
        ' column's type when the row is added.
        Dim strItem(21) As String

        Dim intnumber As Integer
        ' The count comes from the spinner, and a blank counts as zero, which skips the per-time
        ' rows entirely.
        intnumber = IIf(NumericUpDown1.Text.ToString.Trim = "", "0", NumericUpDown1.Text.ToString.Trim)


        '计时
        Dim drTime() As DataRow
        ' For per-time rows, when the count is positive, the quantity and the before-discount,
        ' discount and after-discount amounts are multiplied by it. Price, rate and dates are
        ' copied as they are. Example: Fqty 2 and Famoney 30 with a count of 3 give 6 and 90.
        drTime = dsItem.Tables(0).Select("fcalctype='按次'", "fpackno")

        If intnumber > 0 Then
            For i = 0 To drTime.Length - 1
                strItem(0) = drTime(i).Item("fpackno").ToString.Trim
                strItem(1) = drTime(i)("Fitemno").ToString.Trim
                strItem(2) = drTime(i)("fitemtype").ToString.Trim
                strItem(3) = drTime(i)("Fitemname").ToString.Trim
                strItem(4) = drTime(i)("Fprice").ToString.Trim
                strItem(5) = (drTime(i)("Fqty") * intnumber)
                strItem(6) = (drTime(i)("Fbmoney") * intnumber)
                strItem(7) = drTime(i)("Fdiscrate")
                strItem(8) = (drTime(i)("Fdiscmoney") * intnumber)
                strItem(9) = (drTime(i)("Famoney") * intnumber)
                strItem(10) = drTime(i)("Fvalidlimit").ToString.Trim
                strItem(11) = drTime(i)("Flimittype").ToString.Trim
                strItem(12) = drTime(i)("Fvaliddays").ToString.Trim
                strItem(13) = drTime(i)("Flimitdate").ToString.Trim
                strItem(14) = drTime(i)("Fremark").ToString.Trim
                strItem(15) = drTime(i)("fcalctype").ToString.Trim
                strItem(16) = drTime(i)("fxgbz").ToString.Trim
                strItem(17) = drTime(i)("fminmoney").ToString.Trim
                strItem(18) = drTime(i)("fmaxmoney").ToString.Trim
                strItem(19) = drTime(i)("fcalcmoney").ToString.Trim
                strItem(20) = drTime(i)("fsetno").ToString.Trim
                strItem(21) = drTime(i)("fyxq").ToString.Trim

                ' Rows.Add copies the array's values into a new row, so the same array can be
                ' refilled on the next pass. The grid is rebound after each add, so it ends up
                ' showing the whole table.
                dsBindGridItem.Tables(0).Rows.Add(strItem)
                subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
            Next
        End If

        '金额范围 
        Dim strRange(21) As String
        Dim dblRange As Double = CDbl(IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim))
        ' Range rows are kept when the consumption amount lies in [fminmoney, fmaxmoney): the
        ' lower bound is included and the upper one excluded. The amount goes into the filter as a
        ' quoted literal. Matching rows are copied without any scaling.
        drRange = dsItem.Tables(0).Select("fcalctype='范围' and '" & dblRange & "'>=fminmoney and '" & dblRange & "'<fmaxmoney", "fpackno")
        For i = 0 To drRange.Length - 1
            strRange(0) = drRange(i).Item("fpackno").ToString.Trim
            strRange(1) = drRange(i).Item("Fitemno").ToString.Trim
            strRange(2) = drRange(i).Item("fitemtype").ToString.Trim
            strRange(3) = drRange(i).Item("Fitemname").ToString.Trim
            strRange(4) = drRange(i).Item("Fprice").ToString.Trim
            strRange(5) = drRange(i).Item("Fqty")
            strRange(6) = drRange(i).Item("Fbmoney")
            strRange(7) = drRange(i).Item("Fdiscrate")
            strRange(8) = drRange(i).Item("Fdiscmoney")
            strRange(9) = drRange(i).Item("Famoney")
            strRange(10) = drRange(i).Item("Fvalidlimit").ToString.Trim
            strRange(11) = drRange(i).Item("Flimittype").ToString.Trim
            strRange(12) = drRange(i).Item("Fvaliddays").ToString.Trim
            strRange(13) = drRange(i).Item("Flimitdate").ToString.Trim
            strRange(14) = drRange(i).Item("Fremark").ToString.Trim
            strRange(15) = drRange(i).Item("fcalctype").ToString.Trim
            strRange(16) = drRange(i).Item("fxgbz").ToString.Trim
            strRange(17) = drRange(i).Item("fminmoney").ToString.Trim
            strRange(18) = drRange(i).Item("fmaxmoney").ToString.Trim
            strRange(19) = drRange(i).Item("fcalcmoney").ToString.Trim
            strRange(20) = drRange(i).Item("fsetno").ToString.Trim
            strRange(21) = drRange(i).Item("fyxq").ToString.Trim

            dsBindGridItem.Tables(0).Rows.Add(strRange)
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next


        '比率范围
        Dim strBlfw(21) As String
        Dim dblBl As Double = CDbl(IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim))
        ' Ratio rows use the same half-open bounds, with the amount unquoted this time. The stored
        ' rate is a percentage of the amount: for a gift it scales the quantity, and for any other
        ' type it scales the price. Example: a rate of 5 on an amount of 200 gives a price of 10.
        drImp = dsItem.Tables(0).Select("fcalctype='比率' and " & dblBl & ">=fminmoney and " & dblBl & "<fmaxmoney ", "fpackno")
        For i = 0 To drImp.Length - 1
            strBlfw(0) = drImp(i).Item("fpackno").ToString.Trim
            strBlfw(1) = drImp(i).Item("Fitemno").ToString.Trim
            strBlfw(2) = drImp(i).Item("fitemtype").ToString.Trim
            strBlfw(3) = drImp(i).Item("Fitemname").ToString.Trim
            If strBlfw(2).Trim = "礼品" Then
                strBlfw(4) = drImp(i).Item("Fprice").ToString.Trim
                strBlfw(5) = (drImp(i).Item("Fqty").ToString.Trim / 100 * dblBl)
            Else
                strBlfw(4) = drImp(i).Item("Fprice").ToString.Trim / 100 * dblBl
                strBlfw(5) = drImp(i).Item("Fqty")
            End If
            ' Points keep their stored money columns, and every other type recomputes them.
            ' Before-discount is price × quantity, the discount is that × Fdiscrate / 100, and
            ' after-discount is the difference. Example: price 10, quantity 1 and a rate of 20
            ' give 10, 2 and 8.
            If strBlfw(2) = "积分" Then
                strBlfw(6) = drImp(i).Item("Fbmoney")
                strBlfw(7) = drImp(i).Item("Fdiscrate")
                strBlfw(8) = drImp(i).Item("Fdiscmoney")
                strBlfw(9) = drImp(i).Item("Famoney")
            Else
                strBlfw(6) = CDbl(CStr(strBlfw(4))) * CDbl(CStr(strBlfw(5)))
                strBlfw(7) = drImp(i).Item("Fdiscrate")
                strBlfw(8) = (CDbl(CStr(strBlfw(6))) * CDbl(CStr(strBlfw(7)))) / 100
                strBlfw(9) = (CDbl(CStr(strBlfw(6))) - CDbl(CStr(strBlfw(8))))
            End If
            strBlfw(10) = drImp(i).Item("Fvalidlimit").ToString.Trim
            strBlfw(11) = drImp(i).Item("Flimittype").ToString.Trim
            strBlfw(12) = drImp(i).Item("Fvaliddays").ToString.Trim
            strBlfw(13) = drImp(i).Item("Flimitdate").ToString.Trim
            strBlfw(14) = drImp(i).Item("Fremark").ToString.Trim
            strBlfw(15) = drImp(i).Item("fcalctype").ToString.Trim
            strBlfw(16) = drImp(i).Item("fxgbz").ToString.Trim
            strBlfw(17) = drImp(i).Item("fminmoney").ToString.Trim
            strBlfw(18) = drImp(i).Item("fmaxmoney").ToString.Trim
            strBlfw(19) = drImp(i).Item("fcalcmoney").ToString.Trim
            strBlfw(20) = drImp(i).Item("fsetno").ToString.Trim
            strBlfw(21) = drImp(i).Item("fyxq").ToString.Trim

            dsBindGridItem.Tables(0).Rows.Add(strBlfw)
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '金额整除
        Dim strBljezc(21) As String
        Dim dblBlje As Double = CDbl(IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim))
        ' Whole-amount rows apply once the amount reaches fcalcmoney. Each one grants Fqty for
        ' every whole fcalcmoney contained in the amount.
        drDisc = dsItem.Tables(0).Select("fcalctype='金额' and " & dblBlje & ">=fcalcmoney ", "fpackno")
        For i = 0 To drDisc.Length - 1
            strBljezc(0) = drDisc(i).Item("fpackno").ToString.Trim
            strBljezc(1) = drDisc(i).Item("Fitemno").ToString.Trim
            strBljezc(2) = drDisc(i).Item("fitemtype").ToString.Trim
            strBljezc(3) = drDisc(i).Item("Fitemname").ToString.Trim
            strBljezc(4) = drDisc(i).Item("Fprice")
            ' The \ operator is integer division, so any remainder is dropped. Example: amount
            ' 250, fcalcmoney 100 and Fqty 1 give a quantity of 2. dblBl holds the same text-box
            ' value as dblBlje.
            strBljezc(5) = (drDisc(i).Item("Fqty").ToString.Trim * (dblBl \ drDisc(i).Item("fcalcmoney").ToString.Trim))
            If strBljezc(2) = "积分" Then
                strBljezc(6) = drDisc(i).Item("Fbmoney")
                strBljezc(7) = drDisc(i).Item("Fdiscrate")
                strBljezc(8) = drDisc(i).Item("Fdiscmoney")
                strBljezc(9) = drDisc(i).Item("Famoney")
            Else
                ' Same money rule as the ratio branch, but the price here is the row's fprice
                ' unchanged.
                strBljezc(6) = CDbl(CStr(strBljezc(4))) * CDbl(CStr(strBljezc(5)))
                strBljezc(7) = drDisc(i).Item("Fdiscrate")
                strBljezc(8) = (CDbl(CStr(strBljezc(6))) * CDbl(CStr(strBljezc(7)))) / 100
                strBljezc(9) = (CDbl(CStr(strBljezc(6))) - CDbl(CStr(strBljezc(8))))
            End If
            strBljezc(10) = drDisc(i).Item("Fvalidlimit").ToString.Trim
            strBljezc(11) = drDisc(i).Item("Flimittype").ToString.Trim
            strBljezc(12) = drDisc(i).Item("Fvaliddays").ToString.Trim
            strBljezc(13) = drDisc(i).Item("Flimitdate").ToString.Trim
            strBljezc(14) = drDisc(i).Item("Fremark").ToString.Trim
            strBljezc(15) = drDisc(i).Item("fcalctype").ToString.Trim
            strBljezc(16) = drDisc(i).Item("fxgbz").ToString.Trim
            strBljezc(17) = drDisc(i).Item("fminmoney").ToString.Trim
            strBljezc(18) = drDisc(i).Item("fmaxmoney").ToString.Trim
            strBljezc(19) = drDisc(i).Item("fcalcmoney").ToString.Trim
            strBljezc(20) = drDisc(i).Item("fsetno").ToString.Trim
            strBljezc(21) = drDisc(i).Item("fyxq").ToString.Trim

            dsBindGridItem.Tables(0).Rows.Add(strBljezc)
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '其他
        Dim strOther(21) As String
        ' Rows with an empty calculation type are copied unchanged. A row whose type matches none
        ' of the five filters in this method never reaches the grid.
        drRelt = dsItem.Tables(0).Select("fcalctype=''", "fpackno")
        For i = 0 To drRelt.Length - 1
            strOther(0) = drRelt(i).Item("fpackno").ToString.Trim
            strOther(1) = drRelt(i).Item("Fitemno").ToString.Trim
            strOther(2) = drRelt(i).Item("fitemtype").ToString.Trim
            strOther(3) = drRelt(i).Item("Fitemname").ToString.Trim
            strOther(4) = drRelt(i).Item("Fprice").ToString.Trim
            strOther(5) = drRelt(i).Item("Fqty")
            strOther(6) = drRelt(i).Item("Fbmoney")
            strOther(7) = drRelt(i).Item("Fdiscrate")
            strOther(8) = drRelt(i).Item("Fdiscmoney")
            strOther(9) = drRelt(i).Item("Famoney")
            strOther(10) = drRelt(i).Item("Fvalidlimit").ToString.Trim
            strOther(11) = drRelt(i).Item("Flimittype").ToString.Trim
            strOther(12) = drRelt(i).Item("Fvaliddays").ToString.Trim
            strOther(13) = drRelt(i).Item("Flimitdate").ToString.Trim
            strOther(14) = drRelt(i).Item("Fremark").ToString.Trim
            strOther(15) = drRelt(i).Item("fcalctype").ToString.Trim
            strOther(16) = drRelt(i).Item("fxgbz").ToString.Trim
            strOther(17) = drRelt(i).Item("fminmoney").ToString.Trim
            strOther(18) = drRelt(i).Item("fmaxmoney").ToString.Trim
            strOther(19) = drRelt(i).Item("fcalcmoney").ToString.Trim
            strOther(20) = drRelt(i).Item("fsetno").ToString.Trim
            strOther(21) = drRelt(i).Item("fyxq").ToString.Trim

            dsBindGridItem.Tables(0).Rows.Add(strOther)
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next
        ' The count covers every group. Groups are added in the order per-time, range, ratio,
        ' whole-amount, other, and each is sorted by fpackno.
        LblRecordCount.Text = "记录数:" & dsBindGridItem.Tables(0).Rows.Count.ToString.Trim
        '计算总金额
        calculate()
        calculate2()

    End Sub

    ''' <summary>
    ''' Sums the discount, before-discount and after-discount amounts of all grid rows into the three
    ''' total boxes. This grid has no columns for them, so they are read from the rows it shows.
    ''' </summary>
    Private Sub calculate()
        Dim i, intZqsl As Integer
        Dim dblZhzje, dblZqje, dblyhje As Double

        dblZhzje = 0
        dblZqje = 0
        dblyhje = 0
        intZqsl = 0
        ' Values are read by name from each row's bound DataRowView rather than from grid cells.
        ' The sums therefore do not depend on which columns the grid displays or in what order.
        For i = 0 To DgvTcxs.Rows.Count - 1
            dblyhje += CType(DgvTcxs.Rows(i).DataBoundItem, DataRowView)("fdiscmoney")
            dblZqje += CType(DgvTcxs.Rows(i).DataBoundItem, DataRowView)("fbmoney")
            dblZhzje += CType(DgvTcxs.Rows(i).DataBoundItem, DataRowView)("famoney")
        Next
        ' Assigning a Double to Text formats it with the current culture's default number format.
        TxtZhzje.Text = dblZhzje
        Txtyhje.Text = dblyhje
        TxtZqje.Text = dblZqje
    End Sub


    '获取充值卡积分、余额、工时券跟代金券信息
    Private Sub getCardPointAndMoney()
        ' The member is looked up by the full card number: the PIcStart prefix joined to the typed
        ' number, with single quotes doubled for the SQL literal. When no row matches, every
        ' balance field and text box keeps its previous value.
        strSql = " select fpoint,fmoney,fgsmoney,fdjmoney from tb_card_member with(nolock) where "
        strSql = strSql & " fmcardno='" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "' and fcmpno='" & strCmpno & "'"
        dstmp = GetDataset(strSql)
        If dstmp.Tables(0).Rows.Count > 0 Then
            ' Points, work-hour vouchers, cash vouchers and cash each come from GetICMoney, using
            ' the same full card number and keyed by type.
            dblPoint = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "积分")
            dblGsMoney = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "工时券")
            dblDjMoney = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "代金券")
            dblMoney = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "现金")
            dblNowPoint = dblPoint
            ' Unlike the others, the "now" money comes from the member row's fmoney, not from the
            ' 现金 balance, so TxtJe2 and TxtJe can show different values.
            dblNowMoney = dstmp.Tables(0).Rows(0).Item("fmoney").ToString.Trim
            dblNowGsMoney = dblGsMoney
            dblNowDjMoney = dblDjMoney
            TxtJf2.Text = dblNowPoint
            TxtJf.Text = dblPoint
            TxtJe2.Text = dblNowMoney
            TxtJe.Text = dblMoney
            TxtGsq2.Text = dblNowGsMoney
            TxtGsq.Text = dblGsMoney
            TxtDjq2.Text = dblNowDjMoney
            TxtDjq.Text = dblDjMoney
        End If
    End Sub

    '获取充值卡积分、余额、工时券跟代金券信息2
    Private Sub getCardPointAndMoney2()
        ' This runs the same lookup against tb_card_member2. All four balances are taken straight
        ' from the row's columns, and each opening value is set equal to its "now" value.
        strSql = " select fpoint,fmoney,fgsmoney,fdjmoney from tb_card_member2 with(nolock) where "
        strSql = strSql & " fmcardno='" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "' and fcmpno='" & strCmpno & "'"
        dstmp = GetDataset(strSql)
        If dstmp.Tables(0).Rows.Count > 0 Then
            ' The column text is converted implicitly when it is assigned to the numeric fields.
            dblPoint = dstmp.Tables(0).Rows(0).Item("fpoint").ToString.Trim
            dblMoney = dstmp.Tables(0).Rows(0).Item("fmoney").ToString.Trim
            dblGsMoney = dstmp.Tables(0).Rows(0).Item("fgsmoney").ToString.Trim
            dblDjMoney = dstmp.Tables(0).Rows(0).Item("fdjmoney").ToString.Trim
            dblNowPoint = dstmp.Tables(0).Rows(0).Item("fpoint").ToString.Trim
            dblNowMoney = dstmp.Tables(0).Rows(0).Item("fmoney").ToString.Trim
            dblNowGsMoney = dstmp.Tables(0).Rows(0).Item("fgsmoney").ToString.Trim
            dblNowDjMoney = dstmp.Tables(0).Rows(0).Item("fdjmoney").ToString.Trim
            TxtJf2.Text = dblNowPoint

            TxtJf.Text = dblPoint

            TxtJe2.Text = dblNowMoney

            TxtJe.Text = dblMoney
            TxtGsq2.Text = dblNowGsMoney

            TxtGsq.Text = dblGsMoney
            TxtDjq2.Text = dblNowDjMoney

            TxtDjq.Text = dblDjMoney
        End If
    End Sub

End Class
