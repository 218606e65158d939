' Computes a member card's new balances for points, labour-hour vouchers (工时券), cash vouchers
' (代金券) and stored money (储值) from the item grid, posts a stored-value deposit to the database,
' writes the balances to the physical IC card, and resets the form. calculate2 or calculate22 must
' run before BtnWrite_Click, because the write handler reads the dblNow* totals and strWrite*
' strings they leave in form fields. BtnWrite_Click inserts an operation record and detail rows
' and updates the member row between subBeginTransaction and subEndTransaction. It then writes the
' card according to modPublic.PIcType and locks the form. BtnCancel_Click empties the grid and
' fields and leaves card reading as the main action.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class FrmIcDepositRegister_CZ
    Inherits FormBasePage


    ''' <summary>
    ''' 集计算我当前积分、代金券、储值金额
    ''' </summary>
    Private Sub calculate2()
        ' Each of the four sections filters the first table of dsBindGridItem on an exact
        ' fitemtype match and adds price times quantity for every matching row. Rows of any other
        ' type are ignored, and no match leaves that total unchanged.
        Dim i As Int32 = 0
        ' The dblNow* totals are not reset here, so each sum is added onto whatever the fields
        ' hold once getCardPointAndMoney returns. dblPoint, dblMoney, dblGsMoney and dblDjMoney
        ' are displayed as the starting balances.
        getCardPointAndMoney()

        Dim arr As DataRow()
        Dim arrJf As DataRow()
        arrJf = dsBindGridItem.Tables(0).Select("fitemtype='" & "积分" & "'")

        If arrJf.Length > 0 Then
            For i = 0 To arrJf.Length - 1
                ' CDbl throws on a blank or non-numeric fqty or fprice, which aborts the rest of
                ' the calculation. Example: rows 2×50 and 1×30 add 130, so a starting total of 200
                ' becomes 330.
                dblNowPoint = dblNowPoint + CDbl(arrJf(i).Item("fqty").ToString.Trim) * CDbl(arrJf(i).Item("fprice").ToString.Trim)
            Next
        End If
        ' Card values are kept in hundredths: 330 becomes "33000" and 12.5 becomes "1250". A value
        ' with more than two decimals still yields a string with a fraction.
        strWritePoint = CStr(dblNowPoint * 100).Trim
        TxtJf.Text = CStr(dblPoint)
        TxtJf2.Text = CStr(dblNowPoint)
        ' The added amount is the new total minus the starting balance, e.g. 330 − 200 = 130.
        TxtAddJf.Text = CStr(dblNowPoint - dblPoint)


        '原金额
        '当前金额
        '增加金额
        arr = dsBindGridItem.Tables(0).Select("fitemtype='" & "现金" & "'")

        If arr.Length > 0 Then
            For i = 0 To arr.Length - 1
                ' Cash rows use the same price × quantity sum; the order of the factors does not
                ' change the result.
                dblNowMoney = dblNowMoney + CDbl(arr(i).Item("fprice").ToString.Trim) * CDbl(arr(i).Item("fqty").ToString.Trim)
            Next
        End If
        ' This hundredths string is what the card write sends to the stored-money field.
        strWriteMoney = CStr(dblNowMoney * 100).Trim
        TxtJe.Text = CStr(dblMoney)
        TxtJe2.Text = CStr(dblNowMoney)
        TxtAddJe.Text = CStr(dblNowMoney - dblMoney)

        '原工时券
        '当前工时券
        '增加工时券
        Dim arrGsq As DataRow()
        arrGsq = dsBindGridItem.Tables(0).Select("fitemtype='" & "工时券" & "'")

        If arrGsq.Length > 0 Then
            For i = 0 To arrGsq.Length - 1
                dblNowGsMoney = dblNowGsMoney + CDbl(arrGsq(i).Item("fprice").ToString.Trim) * CDbl(arrGsq(i).Item("fqty").ToString.Trim)
            Next
        End If

        ' Labour-hour voucher rows are converted to hundredths in the same way, for the card field
        ' written second.
        strWriteGSQ = CStr(dblNowGsMoney * 100).Trim
        TxtGsq.Text = CStr(dblGsMoney)
        TxtGsq2.Text = CStr(dblNowGsMoney)
        TxtAddGsq.Text = CStr(dblNowGsMoney - dblGsMoney)


        '原代金券
        '当前代金券
        '增加代金券
        Dim arrDjq As DataRow()
        arrDjq = dsBindGridItem.Tables(0).Select("fitemtype='" & "代金券" & "'")

        If arrDjq.Length > 0 Then
            For i = 0 To arrDjq.Length - 1
                dblNowDjMoney = dblNowDjMoney + CDbl(arrDjq(i).Item("fprice").ToString.Trim) * CDbl(arrDjq(i).Item("fqty").ToString.Trim)
            Next
        End If

        ' The cash-voucher string is written third on the card, after points and labour-hour
        ' vouchers.
        strWriteDJQ = CStr(dblNowDjMoney * 100).Trim
        TxtDjq.Text = CStr(dblDjMoney)
        TxtDjq2.Text = CStr(dblNowDjMoney)
        TxtAddDjq.Text = CStr(dblNowDjMoney - dblDjMoney)
    End Sub
    ''' <summary>
    ''' 集计算我当前积分、代金券、储值金额 后台
    ''' </summary>
    Private Sub calculate22()
        Dim i As Int32 = 0
        ' This method is identical to calculate2 except that the starting values come from
        ' getCardPointAndMoney2. Any change to the sums or the hundredths conversion must be made
        ' in both methods.
        getCardPointAndMoney2()

        Dim arr As DataRow()
        Dim arrJf As DataRow()
        arrJf = dsBindGridItem.Tables(0).Select("fitemtype='" & "积分" & "'")

        If arrJf.Length > 0 Then
            For i = 0 To arrJf.Length - 1
                dblNowPoint = dblNowPoint + CDbl(arrJf(i).Item("fqty").ToString.Trim) * CDbl(arrJf(i).Item("fprice").ToString.Trim)
            Next
        End If
        strWritePoint = CStr(dblNowPoint * 100).Trim
        TxtJf.Text = CStr(dblPoint)
        TxtJf2.Text = CStr(dblNowPoint)
        TxtAddJf.Text = CStr(dblNowPoint - dblPoint)


        '原金额
        '当前金额
        '增加金额
        arr = dsBindGridItem.Tables(0).Select("fitemtype='" & "现金" & "'")

        If arr.Length > 0 Then
            For i = 0 To arr.Length - 1
                dblNowMoney = dblNowMoney + CDbl(arr(i).Item("fprice").ToString.Trim) * CDbl(arr(i).Item("fqty").ToString.Trim)
            Next
        End If
        strWriteMoney = CStr(dblNowMoney * 100).Trim
        TxtJe.Text = CStr(dblMoney)
        TxtJe2.Text = CStr(dblNowMoney)
        TxtAddJe.Text = CStr(dblNowMoney - dblMoney)

        '原工时券
        '当前工时券
        '增加工时券
        Dim arrGsq As DataRow()
        arrGsq = dsBindGridItem.Tables(0).Select("fitemtype='" & "工时券" & "'")

        If arrGsq.Length > 0 Then
            For i = 0 To arrGsq.Length - 1
                dblNowGsMoney = dblNowGsMoney + CDbl(arrGsq(i).Item("fprice").ToString.Trim) * CDbl(arrGsq(i).Item("fqty").ToString.Trim)
            Next
        End If

        strWriteGSQ = CStr(dblNowGsMoney * 100).Trim
        TxtGsq.Text = CStr(dblGsMoney)
        TxtGsq2.Text = CStr(dblNowGsMoney)
        TxtAddGsq.Text = CStr(dblNowGsMoney - dblGsMoney)


        '原代金券
        '当前代金券
        '增加代金券
        Dim arrDjq As DataRow()
        arrDjq = dsBindGridItem.Tables(0).Select("fitemtype='" & "代金券" & "'")

        If arrDjq.Length > 0 Then
            For i = 0 To arrDjq.Length - 1
                dblNowDjMoney = dblNowDjMoney + CDbl(arrDjq(i).Item("fprice").ToString.Trim) * CDbl(arrDjq(i).Item("fqty").ToString.Trim)
            Next
        End If

        strWriteDJQ = CStr(dblNowDjMoney * 100).Trim
        TxtDjq.Text = CStr(dblDjMoney)
        TxtDjq2.Text = CStr(dblNowDjMoney)
        TxtAddDjq.Text = CStr(dblNowDjMoney - dblDjMoney)
    End Sub
    Private Sub BtnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWrite.Click
        Dim dblKcje, dblZsje As Double
        Dim strDatetime As Date = modPublic.GetDateTime

        ' A blank box counts as 0; text that is not a number makes CDbl throw before anything is
        ' written.
        dblKcje = CDbl(IIf(TxtConsumeMoney.Text.Trim = "", "0", TxtConsumeMoney.Text.Trim))
        dblZsje = CDbl(IIf(txtZsje.Text.Trim = "", "0", txtZsje.Text.Trim))

        ' Only the member-deposit business type requires a non-zero deposit. Other types pass with
        ' 0, and a negative amount is not rejected here.
        If CmbYwType.Text.Trim = "会员储值" And dblKcje = 0 Then
            MsgBox("会员储值金额不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            TxtConsumeMoney.Focus()
            Exit Sub
        End If

        ' The document number is generated before the transaction starts, and it links the
        ' operation row with all four detail rows.
        strHyCzDjh = modPublic.F_CreatMaxDjh("储值登记")

        ' All statements up to subEndTransaction form one database unit; the card itself is
        ' written only after that unit ends.
        modPublic.subBeginTransaction()

        '写流水记录
        strSql = " insert into Tb_card_operate(fmcardno, Foperno,Fopertype, Fdate, Fuser, fcmpno,fvaliddate,fclsno,fdjh,"
        strSql += "fmoney,fknmoney,fgsmoney,fdjmoney,fpoint,fconsumeMoney,ftjcs,fremark,fdpstType)"
        strSql += " values('" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "','" & strHyCzDjh & "','" & CmbYwType.Text.ToString.Trim.Replace("'", "''") & "','" & strDatetime & "',"

        strSql += "  '" & strUser & "','" & gPara.gstrSSTCODE.Trim & "','" & strValidate.ToString.Trim & "'," & intClass & ",'" & TxtDjh.Text.ToString.Trim.Replace("'", "''") & "',"
        ' fmoney records the total credited (deposit plus bonus), while fknmoney and the other
        ' balance columns receive the new totals from the calculation.
        strSql += "  " & (dblKcje + dblZsje).ToString & "," & dblNowMoney & "," & dblNowGsMoney & "," & dblNowDjMoney & ","
        strSql += " " & dblNowPoint & "," & dblKcje.ToString & "," & NumericUpDown1.Value.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",'" & TxtRemark.Text.Trim.Replace("'", "''") & "','储值')" & vbNewLine

        modPublic.funExcuteSQL(strSql)

        '写流水明细
        strSql = " insert into Tb_card_ItemDetail(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,flimittype,fvaliddays,fsetNum,fopername, " & vbNewLine
        strSql += " fxllx,fminmoney,fmaxmoney,fcalctype,fcalcmoney,fcalcrate,Fitemtype,Fitemname,Fprice,Fqty,Fbmoney,Fdiscrate,Fdiscmoney, " & vbNewLine
        strSql += " Famoney,Fremark,Fcmpno,Fgwh,Fpjdm,Fsetno,Fvalidlimit,Flimitdate) " & vbNewLine
        strSql += " values('" & strHyCzDjh & "','XTCZ0001','现金储值','" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "', " & vbNewLine
        ' The deposit is stored as a quantity at unit price 1, so Fqty carries the amount. The
        ' bonus row below uses the same layout with calculation type 比率 and dblZsje, and it is
        ' inserted even when the bonus is 0.
        strSql += " 'XJ000001','指定日期',0,0,'','',0.00,0.00,'按次',0.00,0.00,'现金','预充值',1,'" & dblKcje.ToString & "',0.00,0.00,0.00, " & vbNewLine
        strSql += " 0.00,'" & TxtRemark.Text.Trim.Replace("'", "''") & "','" & gPara.gstrSSTCODE.Trim & "','','','','T','2050-12-31 00:00:00') " & vbNewLine

        modPublic.funExcuteSQL(strSql)

        strSql = " insert into Tb_card_ItemDetail(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,flimittype,fvaliddays,fsetNum,fopername, " & vbNewLine
        strSql += " fxllx,fminmoney,fmaxmoney,fcalctype,fcalcmoney,fcalcrate,Fitemtype,Fitemname,Fprice,Fqty,Fbmoney,Fdiscrate,Fdiscmoney, " & vbNewLine
        strSql += " Famoney,Fremark,Fcmpno,Fgwh,Fpjdm,Fsetno,Fvalidlimit,Flimitdate) " & vbNewLine
        strSql += " values('" & strHyCzDjh & "','XTCZ0001','现金储值','" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "', " & vbNewLine
        strSql += " 'XJ000001','指定日期',0,0,'','',0.00,0.00,'比率',0.00,0.00,'现金','充值赠送',1,'" & dblZsje.ToString & "',0.00,0.00,0.00, " & vbNewLine
        strSql += " 0.00,'" & TxtRemark.Text.Trim.Replace("'", "''") & "','" & gPara.gstrSSTCODE.Trim & "','','','','T','2050-12-31 00:00:00') " & vbNewLine

        modPublic.funExcuteSQL(strSql)

        '写流水明细
        strSql = " insert into Tb_card_ItemDetail_flow(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,flimittype,fczy,fconsumeType, " & vbNewLine
        strSql += " fconsumetime,fvaliddays,fopername,fxllx,fminmoney,fmaxmoney,fcalctype,fcalcmoney,fcalcrate,Fitemtype,Fitemname, " & vbNewLine
        strSql += " Fprice,Fqty,fbmoney,Fdiscrate,Fdiscmoney,Famoney,Fremark,Fcmpno,Fgwh,Fpjdm,Fvalidlimit,Fsetno,Flimitdate) " & vbNewLine
        strSql += " values('" & strHyCzDjh & "','XTCZ0001','现金储值','" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "', " & vbNewLine
        strSql += " 'XJ000001','指定日期','" & modPublic.gPara.gstrUserName.Trim & "','储值','" & strDatetime & "',0,'会员储值','',0.00, " & vbNewLine
        strSql += " 0.00,'按次',0.00,0.00,'现金','预充值',1,'" & dblKcje.ToString & "',0.00,0.00,0.00,0.00,'" & TxtRemark.Text.Trim.Replace("'", "''") & "', " & vbNewLine
        strSql += " '" & gPara.gstrSSTCODE.Trim & "','','','T','','2050-12-31 00:00:00') " & vbNewLine
        modPublic.funExcuteSQL(strSql)

        strSql = " insert into Tb_card_ItemDetail_flow(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,flimittype,fczy,fconsumeType, " & vbNewLine
        strSql += " fconsumetime,fvaliddays,fopername,fxllx,fminmoney,fmaxmoney,fcalctype,fcalcmoney,fcalcrate,Fitemtype,Fitemname, " & vbNewLine
        strSql += " Fprice,Fqty,fbmoney,Fdiscrate,Fdiscmoney,Famoney,Fremark,Fcmpno,Fgwh,Fpjdm,Fvalidlimit,Fsetno,Flimitdate) " & vbNewLine
        strSql += " values('" & strHyCzDjh & "','XTCZ0001','现金储值','" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "', " & vbNewLine
        strSql += " 'XJ000001','指定日期','" & modPublic.gPara.gstrUserName.Trim & "','储值','" & strDatetime & "',0,'会员储值','',0.00, " & vbNewLine
        strSql += " 0.00,'比率',0.00,0.00,'现金','充值赠送',1,'" & dblZsje.ToString & "',0.00,0.00,0.00,0.00,'" & TxtRemark.Text.Trim.Replace("'", "''") & "', " & vbNewLine
        strSql += " '" & gPara.gstrSSTCODE.Trim & " ','','','T','','2050-12-31 00:00:00') " & vbNewLine
        modPublic.funExcuteSQL(strSql)

        '更新会员消息
        strSql = "update tb_card_member set fmoney=fmoney+(" & (dblKcje + dblZsje).ToString & ")"
        strSql += " where fmcardno='" & modPublic.PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "' and fcmpno='" & modPublic.gPara.gstrSSTCODE.Trim & "' "
        modPublic.funExcuteSQL(strSql)

        ' This second update assigns fmoney outright, together with points and both voucher
        ' balances, so after both statements the stored fmoney equals dblNowMoney from the
        ' calculation.
        strSql = "update tb_card_member set fpoint=" & dblNowPoint & ",fgsmoney=" & dblNowGsMoney & ",fdjmoney=" & dblNowDjMoney & ",fmoney=" & dblNowMoney
        strSql += " where fmcardno='" & modPublic.PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "' and fcmpno='" & modPublic.gPara.gstrSSTCODE.Trim & "' "
        modPublic.funExcuteSQL(strSql)

        modPublic.subEndTransaction()
        ' The button is turned off as soon as the database work ends, so any early exit during
        ' card writing still leaves it disabled.
        BtnWrite.Enabled = False
        ' PIcType selects the card medium. Each branch writes the same four values in the order
        ' points, labour-hour vouchers, cash vouchers, stored money.
        If modPublic.PIcType = "T" Then

            ' A failed preparation or any failed field write exits here, skipping the success
            ' message and the form lock-down.
            If IcDevice_Prepare() = False Then
                Exit Sub
            End If


            rd_beep(10)
            ' Each field is 8 long, at offsets 120, 128, 136 and 144, one directly after another.
            If Not rd_swr4428("PP", 120, 8, strWritePoint, "积分") Then Exit Sub
            If Not rd_swr4428("PP", 128, 8, strWriteGSQ, "工时券") Then Exit Sub
            If Not rd_swr4428("PP", 136, 8, strWriteDJQ, "代金券") Then Exit Sub
            If Not rd_swr4428("PP", 144, 8, strWriteMoney, "储值金额") Then Exit Sub

        ElseIf modPublic.PIcType = "F" Then
            ' Each Exit Sub in this branch also skips the success message and the lock-down below.
            ' BtnWrite is already disabled, since the database change is committed.
            If dev_init() = False Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            dev_beep(CStr(10))
            ' Points are written from dblNowPoint × 100 directly, the same figure the calculation
            ' stores in strWritePoint. The four values go to blocks 45, 48, 49 and 50.
            If rf_WriteText(45, CStr(dblNowPoint * 100)) = False Then
                MsgBox("IC卡积分写入失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            If rf_WriteText(48, strWriteGSQ) = False Then
                MsgBox("IC卡工时券写入失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            If rf_WriteText(49, strWriteDJQ) = False Then
                MsgBox("IC卡代金券写入失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            If rf_WriteText(50, strWriteMoney) = False Then
                MsgBox("IC卡储值金额写入失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
        ElseIf modPublic.PIcType = "M" Then
            If IcDevice_Prepare() = False Then
                Exit Sub
            End If
            rd_beep(10)
            ' This branch writes the same four values as the T branch, at offsets 126, 134, 142
            ' and 150.
            If Not rd_swr4442("PP", 126, 8, strWritePoint, "积分") Then Exit Sub
            If Not rd_swr4442("PP", 134, 8, strWriteGSQ, "工时券") Then Exit Sub
            If Not rd_swr4442("PP", 142, 8, strWriteDJQ, "代金券") Then Exit Sub
            If Not rd_swr4442("PP", 150, 8, strWriteMoney, "储值金额") Then Exit Sub
        Else

        End If

        ' This point is reached after all four writes succeed, or directly when PIcType matches
        ' none of the three branches.
        MsgBox("储值成功!", MsgBoxStyle.Information, "系统提示")

        BtnWrite.Enabled = False

        ' The form is frozen to show the finished deposit; printing is the only action opened.
        TxtDjh.ReadOnly = True
        CmbYwType.Enabled = False
        NumericUpDown1.Enabled = False
        BtnLookPackage.Enabled = False
        TxtConsumeMoney.ReadOnly = True
        BtnPrint.Enabled = True
        TxtRemark.ReadOnly = True
        TxtZje.ReadOnly = True
        TxtClf.ReadOnly = True
        TxtGsf.ReadOnly = True
        Txtxsclf.ReadOnly = True
        CmbXllx.Enabled = False
        btnMx.Enabled = False
        btnPackageMx.Enabled = False
        cmbPackage.Enabled = False
        ' For card type C the read button is also disabled, so a new deposit has to go through
        ' Cancel.
        If modPublic.PIcType = "C" Then
            BtnRead.Enabled = False
        End If

        ' This close call runs for every card type on the success path, including types that never
        ' opened the contactless device.
        rf_closeDevice()
    End Sub
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' The 1=2 condition returns no rows, so binding the result empties DgvTcxs while keeping
        ' its column set. The case expressions only shape those columns.
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'积分')>0 then fcalcrate else fprice end),"
        strSql += "  Fqty, Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit,"
        strSql += "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as flimitdate,"
        strSql += " Fremark,Fcalctype,fxgbz,fminmoney,(case when fmaxmoney=0 then 9999999.99 else fmaxmoney end) as fmaxmoney,fcalcmoney,fsetno "
        strSql += "  from tb_card_packagesetdetail with(nolock)  where 1=2 "
        dsItem = modPublic.GetDataset(strSql)
        modPublic.subBindGrid(DgvTcxs, dsItem.Tables(0))

        ' Clearing the document number and every balance box means no figures from the previous
        ' deposit remain visible for the next card.
        strHyCzDjh = ""
        TxtPzh.Text = ""
        TxtCllx.Text = ""
        NumericUpDown1.Text = ""
        TxtDjh.Text = ""
        TxtDph.Text = ""
        TxtConsumeMoney.Text = ""
        TxtIckh.Text = ""
        TxtKhmc.Text = ""
        TxtLxdh.Text = ""
        TxtLxr.Text = ""
        Txtmobile.Text = ""
        TxtGsf.Text = ""
        TxtClf.Text = ""
        Txtxsclf.Text = ""
        TxtZje.Text = ""
        CmbXllx.Text = ""
        TxtRemark.Text = ""
        Txtyhje.Text = ""
        TxtZhzje.Text = ""
        TxtZje.Text = ""
        TxtJf2.Text = ""
        TxtJf.Text = ""
        TxtJe2.Text = ""
        TxtJe.Text = ""
        TxtGsq2.Text = ""
        TxtGsq.Text = ""
        TxtDjq2.Text = ""
        TxtDjq.Text = ""
        TxtAddJf.Text = ""
        TxtAddDjq.Text = ""
        TxtAddGsq.Text = ""
        TxtAddJe.Text = ""
        TxtClass.Text = ""
        TxtZqje.Text = ""
        Txtyhje.Text = ""
        TxtZhzje.Text = ""
        LblRecordCount.Text = "记录数:"

        ' In the end state TxtIckh and TxtPzh stay editable and BtnRead is the main action button.
        ' TxtDjh ends read-only because it is set again below.
        TxtIckh.ReadOnly = False
        TxtPzh.ReadOnly = False
        BtnWrite.Enabled = False
        BtnLookPackage.Enabled = False
        TxtDjh.ReadOnly = False
        BtnCancel.Enabled = False
        BtnRead.Enabled = True

        TxtDjh.ReadOnly = True
        NumericUpDown1.Enabled = False
        CmbYwType.Enabled = False
        TxtConsumeMoney.ReadOnly = True
        BtnPrint.Enabled = False
        TxtRemark.ReadOnly = True
        TxtZje.ReadOnly = True
        TxtClf.ReadOnly = True
        TxtGsf.ReadOnly = True
        Txtxsclf.ReadOnly = True
        CmbXllx.Enabled = False
        TxtFfdj.Text = ""
        ' The issue-number box becomes editable only when BtnCommit is visible.
        If BtnCommit.Visible = True Then
            TxtFfdj.ReadOnly = False
        End If
        btnMx.Enabled = False
        btnPackageMx.Enabled = False
        cmbPackage.Text = Nothing
        cmbPackage.Enabled = False
        ' The package list is emptied, so it has to be refilled before cmbPackage can offer
        ' choices again.
        cmbPackage.Items.Clear()
        Label9.Text = "消费金额"
        BtnRead.Focus()
    End Sub

End Class
