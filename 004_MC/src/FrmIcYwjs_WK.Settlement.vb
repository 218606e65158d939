Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

    ''' <summary>
    ''' Settles the current repair order against the member card in a fixed order. It validates the
    ''' form, asks for confirmation and checks the card and any stored-value password. It then works
    ''' out the points earned from the discount-rule table. Inside one transaction it writes the
    ''' settlement, card operation, points, discount and package-usage records and updates the
    ''' member balances. Finally it refreshes, optionally prints, and locks the form so the same
    ''' order cannot be settled twice from this screen.
    ''' </summary>
    Private Sub BtnJS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnJS.Click
        ED_SKJE.Focus()
        ' Cleared on every click so gift text built by an earlier, aborted attempt is not carried
        ' into this settlement's remarks.
        strJssm_LP = ""
        Dim strsql As String = ""
        Dim CardNum As String
        Dim yls As Double
        Dim i As Integer
        Dim j As Double = 0
        Dim k As Double = 0
        Dim c As Double = 0
        Dim m As Double = 0
        Dim j1 As Double = 0
        Dim k1 As Double = 0
        Dim c1 As Double = 0
        Dim m1 As Double = 0
        Dim n As Integer = 0
        Dim strH As Double = 0
        Dim strljfy As String = ""
        Dim strYhtj As String = ""
        Dim strCalMode As String = ""
        Dim ds As DataSet
        ' Working copies of the form amounts, converted once after the points step and then reused
        ' in every insert inside the transaction.
        Dim dblGsf, dblClf, dblXsf, dblQtf, dblSkje, dblYishou As Double
        Dim dblBnskGs, dblBnskCl As Double
        ' colIsPtjf becomes "T" only when a points rule matched. valPtjf then holds the base
        ' amount that rule was applied to and is written as fconsumemoney. Both stay "F"/0 when
        ' nothing matched or when the settlement type forbids points.
        Dim colIsPtjf As String = "F"
        Dim valPtjf As Double = 0

        CardNum = ""
        dblYishou = 0.0
        dblGsf = 0.0
        dblClf = 0.0
        dblXsf = 0.0
        dblQtf = 0.0
        dblSkje = 0.0
        dblBnskCl = 0.0
        dblBnskGs = 0.0
        colIsPtjf = "F"

        ' An empty plate box means no vehicle was loaded, so nothing can be settled.
        If txtXkpzh.Text.Trim = "" Then
            MsgBox("该车在系统中不存在!", vbExclamation, "系统提示")
            txtXkpzh.Focus()
            Exit Sub
        End If

        If txtWtsh.Text.Trim = "" Then
            MsgBox("请输入本次结算委托工单号!", vbExclamation, "系统提示")
            txtWtsh.Focus()
            Exit Sub
        End If

        ' Repair type must be chosen: it filters which points rules apply and is stored on the
        ' settlement records.
        If cmbxllx.Text.Trim = "" Then
            MsgBox("请选择修理类型!", vbExclamation, "系统提示")
            cmbxllx.Enabled = True
            cmbxllx.Focus()
            Exit Sub
        End If

        ' A negative amount receivable stops settlement before any data is touched.
        If Ed_bcyszk.Text.Trim < 0 Then
            MsgBox("本次应收款小于0，请核对!", vbExclamation, "系统提示")
            Ed_bcyszk.Focus()
            Exit Sub
        End If

        '工时费合法检验
        If CDbl(ED_GSF.Text.ToString.Trim) > CDbl(tx_gshj.Text.ToString.Trim) Then
            ' Reached when the charged labor amount ED_GSF exceeds its total tx_gshj. The two
            ' checks that follow do the same for materials (ED_XLPJJE against tx_xlclhj) and sales
            ' (ED_XSPJJE against tx_xsclhj).
            MsgBox("工时费不合法，请核查!", vbExclamation, "系统提示")
            tx_gshj.Focus()
            Exit Sub
        End If

        '材料费合法检验
        If CDbl(ED_XLPJJE.Text.ToString.Trim) > CDbl(tx_xlclhj.Text.ToString.Trim) Then
            MsgBox("材料费不合法，请核查!", vbExclamation, "系统提示")
            tx_xlclhj.Focus()
            Exit Sub
        End If

        '销售费合法检验
        If CDbl(ED_XSPJJE.Text.ToString.Trim) > CDbl(tx_xsclhj.Text.ToString.Trim) Then
            MsgBox("销售费不合法，请核查!", vbExclamation, "系统提示")
            tx_xsclhj.Focus()
            Exit Sub
        End If

        ' Applies only when the store code equals this one value. If any points are being spent,
        ' the amount must be exactly 200; zero points spent passes.
        If gPara.gstrSSTCODE = "74308440" And pNumCardJF > 0 And pNumCardJF <> 200 Then
            MsgBox("本次使用积分为【" & pNumCardJF.ToString.Trim & "】，使用积分总数必须为 200,请核对!", vbExclamation, "系统提示")
            Exit Sub
        End If

        ' When either labor or material discount is greater than zero, a settlement remark must be
        ' entered so the discount is explained.
        If (CDbl(txtGsyh.Text.ToString.Trim) > 0 Or CDbl(txtclyh.Text.ToString.Trim) > 0) And txtRemark.Text.Trim = "" Then
            MsgBox("结算说明不能为空!", vbExclamation, "系统提示")
            txtRemark.Focus()
            Exit Sub
        End If

        ' Each card benefit may carry a percentage cap of the order total Ed_Zje, and a cap of 0
        ' means no check. Example: Ed_Zje 1000 and pNumCardGSQ_Max 30 give a limit of 1000*30/100
        ' = 300, so pNumCardGSQ of 350 is refused while 300 passes. The vouchers and points blocks
        ' below use the same formula.
        If pNumCardGSQ_Max > 0 Then
            Dim dblZjeMax As Double = CDbl(Ed_Zje.Text.Trim) * pNumCardGSQ_Max / 100
            If dblZjeMax < pNumCardGSQ Then
                MsgBox("本次使用抵扣工时券额度【" & pNumCardGSQ.ToString.Trim & "】不能超过额度【" & dblZjeMax.ToString.Trim & "】,请核对!", vbExclamation, "系统提示")
                Exit Sub
            End If
        End If

        If pNumCardDJQ_Max > 0 Then
            Dim dblZjeMax As Double = CDbl(Ed_Zje.Text.Trim) * pNumCardDJQ_Max / 100
            If dblZjeMax < pNumCardDJQ Then
                MsgBox("本次使用抵扣代金券额度【" & pNumCardDJQ.ToString.Trim & "】不能超过额度【" & dblZjeMax.ToString.Trim & "】,请核对!", vbExclamation, "系统提示")
                Exit Sub
            End If
        End If

        If pNumCardJF_Max > 0 Then
            Dim dblZjeMax As Double = CDbl(Ed_Zje.Text.Trim) * pNumCardJF_Max / 100
            If dblZjeMax < pNumCardJF_JE Then
                MsgBox("本次使用抵扣积分额度【" & pNumCardJF_JE.ToString.Trim & "】不能超过额度【" & dblZjeMax.ToString.Trim & "】,请核对!", vbExclamation, "系统提示")
                Exit Sub
            End If
        End If


        ' vbDefaultButton2 makes "No" the default, so pressing Enter does not settle by accident.
        If MsgBox("确认本次结算?", vbQuestion + vbDefaultButton2 + vbYesNo, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Collects one remark fragment per gift row with a positive quantity used this time.
        ' Example: two rows give "领取礼品【A】,数量为：1；领取礼品【B】,数量为：2；". The text is appended to txtRemark
        ' in the card operation and settlement records.
        For i1 = 0 To Me.DgvCardPack.Rows.Count - 1
            If Not DgvCardPack.Rows(i1).Cells("Colbcsysl").Value Is Nothing Then
                If (Convert.ToDouble(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) > 0) And (DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim = "礼品") Then
                    strJssm_LP = strJssm_LP & "领取礼品【" & DgvCardPack.Rows(i1).Cells("Colxmmc").Value.ToString.Trim & "】,数量为：" & DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim & "；"
                End If
            End If
        Next

        '校验卡号
        CardNum = PIcStart & TxtXkIckh.Text.Trim
        ' CardNum is PIcStart followed by the typed card number, and the comparison strips the
        ' prefix length again. Example: PIcStart "AB" and TxtXkIckh "123" give CardNum "AB123",
        ' and Substring(2) is "123", which matches.
        If Not Me.TxtXkIckh.Text.Trim.Trim = CardNum.Trim.Substring(PIcStart.Trim.Length) Then
            MsgBox("该车对应的卡号是:【" & TxtXkIckh.Text.Trim.Trim & "】,而此卡号是【" & CardNum.Trim.Substring(PIcStart.Trim.Length) & "】,请查看!", vbExclamation + vbDefaultButton1, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If

        ' Looks for the first grid row that spends stored cash (现金) with a positive quantity. Only
        ' then is the stored-value password needed.
        Dim halCxdj As Integer = 0
        For i1 = 0 To Me.DgvCardPack.Rows.Count - 1
            halCxdj = 0
            If Not DgvCardPack.Rows(i1).Cells("Colbcsysl").Value Is Nothing Then
                If (Convert.ToDouble(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) > 0) And (DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim = "现金") Then
                    halCxdj = 1
                End If
            End If
            If halCxdj = 1 Then
                ' frmInputPWD is shown modally. After it closes, PWTSH holds what was typed, and
                ' an empty value means no password was given.
                Dim frm As New frmInputPWD()
                frm.ShowDialog()
                frm.Dispose()
                If PWTSH = "" Then
                    MsgBox("本次套餐发放中,涉及到现金领取,储值消费密码未输入!", vbCritical, "系统提示")
                    Exit Sub
                Else
                    ' Reads the card's stored password for this card and store. The typed value
                    ' must match it exactly; otherwise the click ends before any write.
                    strsql = "select fpassword from Tb_card_member where fmcardno='" & QuoteSqlLiteral(CardNum) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim() & "'"

                    Dim strPwTsh As String = GetScalar(strsql).ToString

                    If strPwTsh <> PWTSH Then
                        MsgBox("储值消费密码输入错误,请重新确定输入!", vbCritical, "系统提示")
                        Exit Sub
                    Else
                        ' One successful password check covers every cash row, so the loop stops
                        ' instead of prompting again.
                        Exit For
                    End If
                End If
            End If
        Next

        '先删除积分规则临时表
        Call DropTable("tempJf" & gPara.gstrSSTCODE.Trim() & gPara.gstrUserID.Trim())
        '建立规则的临时表
        strsql = "select fruleno,fopername,fstoredtype,(case when fmaxmoney=0.00 then 999999999.00 else fmaxmoney end) as fmaxmoney,fminmoney,fcanusemon,fremark,fcmpno,fjfsl,fyhtj,fjsgs," & vbCrLf
        ' Copies this store's discount rules into a temporary table named per store and per user,
        ' so concurrent users do not collide. An fmaxmoney of 0 becomes 999999999, which acts as
        ' no upper bound. Empty fxllx, fcllx and fclsno are replaced with the full sets
        ' strMyXllxSet, strMyCxdlSet and strClassSet, so an unrestricted rule still passes the
        ' charindex filters below.
        strsql = strsql & "(case when fxllx='' then '" & strMyXllxSet & "' else fxllx end) as fxllx ," & vbCrLf
        strsql = strsql & "(case when fcllx='' then '" & strMyCxdlSet & "' else fcllx end) as fcllx, " & vbCrLf
        strsql = strsql & "(case when fclsno='' then '" & strClassSet & "' else fclsno end) as fclsno,fcalcmoney,fcalcmoneyhigh,fcalcmoneylow,fyxts " & vbCrLf
        strsql = strsql & "into tempJf" & gPara.gstrSSTCODE.Trim() & gPara.gstrUserID.Trim() & " from tb_card_discrule with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim() & "' " & vbCrLf
        ' If the temp table cannot be built, points cannot be computed, so the click stops before
        ' the transaction starts.
        If Not ExecuteSQLCommand(strsql) Then
            MsgBox("生成积分规则临时表失败!", vbExclamation, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If

        ' Keeps only points rules (积分) for repair settlements (维修保养) that list the member class,
        ' repair type and vehicle type. Lists are pipe-delimited and matched by wrapping both
        ' sides in '|'. Example: class "A" against fclsno "A|B" searches "|A|" in "|A|B|", which
        ' is found. The wrapping stops "A" from matching "AB".
        strsql = "select * from tempJf" & gPara.gstrSSTCODE.Trim() & gPara.gstrUserID.Trim() & " with(nolock) " & vbCrLf
        strsql = strsql & "where fstoredtype='积分' and fopername='维修保养' "
        strsql = strsql & "and charindex('|" & strClass & "|','|'+fclsno+'|')>0 "
        If Not cmbxllx.Text.Trim = "" Then
            strsql = strsql & " and (charindex('|" & QuoteSqlLiteral(cmbxllx.Text.Trim) & "|','|'+fxllx+'|')>0 or fxllx='') " & vbCrLf
        End If
        If Not strMyCxdl.Trim = "" Then
            strsql = strsql & " and (charindex('|" & strMyCxdl.Trim & "|','|'+fcllx+'|')>0 or fcllx='') " & vbCrLf
        End If
        ds = GetDatasetNoSchema(strsql)
        ' Rules are tried in the order the dataset returns them, and the first rule whose amount
        ' qualifies sets the points and ends the loop. n is overwritten from every row read. When
        ' the loop exits early it therefore holds the matching rule's fyxts, which is later used
        ' as the points' validity in days.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            strCalMode = ds.Tables(0).Rows(i)("fjsgs").ToString.Trim()
            strYhtj = ds.Tables(0).Rows(i)("fyhtj").ToString.Trim()
            strH = CDbl(ds.Tables(0).Rows(i)("fjfsl"))
            m = CDbl(ds.Tables(0).Rows(i)("fminmoney"))
            c = CDbl(ds.Tables(0).Rows(i)("fmaxmoney"))
            j = CDbl(ds.Tables(0).Rows(i)("fcalcmoney"))
            k = CDbl(ds.Tables(0).Rows(i)("fcalcmoneyhigh"))
            c1 = CDbl(ds.Tables(0).Rows(i)("fcalcmoneylow"))
            n = CInt(ds.Tables(0).Rows(i)("fyxts"))
            ' Labor base. The labor voucher amount is subtracted unless PIcCarMemberGSJF is "T",
            ' in which case voucher-paid labor still earns points. Example: ED_GSF 500 and
            ' pNumCardGSQ 100 with the flag not "T" give j1 = 400.
            j1 = CDbl(CDbl(ED_GSF.Text) - IIf(PIcCarMemberGSJF = "T", 0, pNumCardGSQ))
            ' Labor plus materials, each reduced by its voucher under the same flag rule
            ' (PIcCarMemberDJJF for the cash voucher). Example: j1 400 plus ED_XLPJJE 300 minus
            ' pNumCardDJQ 50 gives k1 = 650.
            k1 = CDbl(CDbl(ED_GSF.Text) - IIf(PIcCarMemberGSJF = "T", 0, pNumCardGSQ) + CDbl(ED_XLPJJE.Text) - IIf(PIcCarMemberDJJF = "T", 0, pNumCardDJQ))
            ' m1 adds the sales amount ED_XSPJJE to k1, and no voucher is subtracted from sales.
            m1 = CDbl(CDbl(ED_GSF.Text) - IIf(PIcCarMemberGSJF = "T", 0, pNumCardGSQ) + CDbl(ED_XLPJJE.Text) - IIf(PIcCarMemberDJJF = "T", 0, pNumCardDJQ) + CDbl(ED_XSPJJE.Text))
            ' Total base starts from the amount receivable. It adds back labor vouchers, cash
            ' vouchers and stored value spent wherever the matching flag is "T", so those payments
            ' also earn points.
            yls = CDbl(CDbl(Ed_bcyszk.Text) + IIf(PIcCarMemberGSJF = "T", pNumCardGSQ, 0) + IIf(PIcCarMemberDJJF = "T", pNumCardDJQ, 0) + IIf(PIcCarMemberCZJF = "T", pNumCardJE, 0))
            ' fjsgs picks which base (j1, k1, m1 or yls) is tested, and fyhtj picks how points
            ' follow from it. Every method first requires the base to lie within
            ' fminmoney..fmaxmoney (m..c).
            Select Case strCalMode
                Case "工时费"
                    Select Case strYhtj
                        Case "按比率"
                            If (j1 >= m) And (j1 <= c) Then
                                ' Rate method: fjfsl is a percentage of the base, truncated toward
                                ' zero by Fix. Example: fjfsl 10 on j1 400 gives 40 points; on 437
                                ' it gives Fix(43.7) = 43.
                                lnAddPoint = CLng(Fix(strH / 100 * j1))
                                colIsPtjf = "T"
                                valPtjf = j1
                                Exit For
                            End If
                        Case "按范围"
                            If (j1 >= m) And (j1 <= c) Then
                                If (j1 >= c1) And (j1 <= k) Then
                                    ' Range method: when the base also lies within
                                    ' fcalcmoneylow..fcalcmoneyhigh (c1..k), a flat fjfsl points
                                    ' is awarded regardless of the exact amount.
                                    lnAddPoint = strH
                                    colIsPtjf = "T"
                                    valPtjf = j1
                                    Exit For
                                End If
                            End If
                        Case "按金额"
                            If (j1 >= m) And (j1 <= c) Then
                                If (j1 >= j) Then
                                    ' Amount method: fjfsl points for every full fcalcmoney of
                                    ' base. Example: j1 400, fcalcmoney 100 and fjfsl 5 give
                                    ' Fix(400/100*5) = 20. A base below fcalcmoney earns nothing
                                    ' under this rule and the loop moves on.
                                    lnAddPoint = CLng(Fix(j1 / j * strH))
                                    colIsPtjf = "T"
                                    valPtjf = j1
                                    Exit For
                                End If
                            End If
                    End Select
                Case "工时费+材料费"
                    Select Case strYhtj
                        Case "按比率"
                            If (k1 >= m) And (k1 <= c) Then
                                lnAddPoint = CLng(Fix(strH / 100 * k1))
                                colIsPtjf = "T"
                                valPtjf = k1
                                Exit For
                            End If
                        Case "按范围"
                            If (k1 >= m) And (k1 <= c) Then
                                If (k1 >= c1) And (k1 <= k) Then
                                    lnAddPoint = strH
                                    colIsPtjf = "T"
                                    valPtjf = k1
                                    Exit For
                                End If
                            End If
                        Case "按金额"
                            If (k1 >= m) And (k1 <= c) Then
                                If (k1 >= j) Then
                                    lnAddPoint = CLng(Fix(k1 / j * strH))
                                    colIsPtjf = "T"
                                    valPtjf = k1
                                    Exit For
                                End If
                            End If
                    End Select
                Case "工时费+材料费+销售金额"
                    Select Case strYhtj
                        Case "按比率"
                            If (m1 >= m) And (m1 <= c) Then
                                lnAddPoint = CLng(Fix(strH / 100 * m1))
                                colIsPtjf = "T"
                                valPtjf = m1
                                Exit For
                            End If
                        Case "按范围"
                            If (m1 >= m) And (m1 <= c) Then
                                If (m1 >= c1) And (m1 <= k) Then
                                    lnAddPoint = strH
                                    colIsPtjf = "T"
                                    valPtjf = m1
                                    Exit For
                                End If
                            End If
                        Case "按金额"
                            If (m1 >= m) And (m1 <= c) Then
                                If (m1 >= j) Then
                                    lnAddPoint = CLng(Fix(m1 / j * strH))
                                    colIsPtjf = "T"
                                    valPtjf = m1
                                    Exit For
                                End If
                            End If
                    End Select
                ' Same three methods applied to yls, the receivable plus any card payments flagged
                ' to earn points.
                Case "总金额"
                    Select Case strYhtj
                        Case "按比率"
                            If (yls >= m) And (yls <= c) Then
                                lnAddPoint = CLng(Fix(strH / 100 * yls))
                                colIsPtjf = "T"
                                valPtjf = yls
                                Exit For
                            End If
                        Case "按范围"
                            If (yls >= m) And (yls <= c) Then
                                If (yls >= c1) And (yls <= k) Then
                                    lnAddPoint = strH
                                    colIsPtjf = "T"
                                    valPtjf = yls
                                    Exit For
                                End If
                            End If
                        Case "按金额"
                            If (yls >= m) And (yls <= c) Then
                                If (yls >= j) Then
                                    lnAddPoint = CLng(Fix(yls / j * strH))
                                    colIsPtjf = "T"
                                    valPtjf = yls
                                    Exit For
                                End If
                            End If
                    End Select
            End Select

        Next
        ' The temp table is dropped as soon as the rules have been read. This also happens when no
        ' rule matched.
        Call DropTable("tempJf" & gPara.gstrSSTCODE.Trim() & gPara.gstrUserID.Trim())

        ' Settlements of type 钣金油漆 never earn points, whatever rule matched above.
        If strJslx = "钣金油漆" Then
            lnAddPoint = 0
            colIsPtjf = "F"
            valPtjf = 0
        End If

        ' lnNewPoint is the balance after earning, before points spent this time are taken off.
        ' lnTotalPoint is the running total earned.
        lnNewPoint = lnOldPoint + lnAddPoint
        lnTotalPoint = lnTotalPoint + lnAddPoint

        ' yls is reused here as the new cumulative spend: the previous cumulative lnljfy plus this
        ' receivable. Example: 2000 + 350 = 2350. This value goes to icljfy and to the member's
        ' fljfy.
        yls = lnljfy + Ed_bcyszk.Text.ToString.Trim
        dblYishou = CDbl(Ed_bcyszk.Text)
        dblGsf = CDbl(ED_GSF.Text)
        dblClf = CDbl(ED_XLPJJE.Text)
        dblXsf = CDbl(ED_XSPJJE.Text)
        dblQtf = CDbl(tx_ssqthj.Text)
        dblSkje = CDbl(ED_SKJE.Text)
        dblBnskGs = CDbl(txtGsyh.Text)
        dblBnskCl = CDbl(txtclyh.Text)

        ' Both document numbers are generated before the transaction. strHyCzDjh keys the
        ' card-side records, and txtJsdjh keys the settlement records and is shown to the user.
        strHyCzDjh = F_CreatMaxDjh("储值登记")
        txtJsdjh.Text = F_CreatMaxDjh("结算单号")
        Try
            ' Every write from here to subEndTransaction belongs to one transaction. Any exception
            ' jumps to the Catch, which shows a failure message, logs the exception and leaves
            ' before the form is locked, so the operator can retry.
            subBeginTransaction()

            ' Card settlement record. icdqjf stores the point balance after earning and after
            ' spending pNumCardJF. Example: old 500 plus 40 earned minus 200 spent gives 340.
            ' icsjjf stores the points earned.
            strsql = "insert into " & gPara.gstrSvwName.Trim() & ".dbo.tb_icjsxx(ickh,ickhh,icwts,icwxz,icjssj,icljfy,icsjfy,icdqjf,icsjjf,icfjsbz,"
            strsql = strsql & "icczy,fzje,fgsf,fclf,fxse,fqtf,fjsrq,fyszk,fjsdjh,fxsdjh,fkhh,fwtsh,fwxjs,fclsno)" & vbCrLf
            strsql = strsql & "values('" & QuoteSqlLiteral(CardNum) & "','" & khh & "','" & QuoteSqlLiteral(txtWtsh.Text.Trim) & "','" & gPara.gstrSSTCODE.Trim & "',"
            strsql = strsql & "getdate()," & yls.ToString.Trim & "," & dblYishou.ToString.Trim & "," & (lnNewPoint - pNumCardJF).ToString.Trim & "," & lnAddPoint.ToString.Trim & ",'F','"
            strsql = strsql & gPara.gstrUserName.Trim & "'," & dblYishou.ToString.Trim & "," & dblGsf.ToString.Trim & "," & dblClf.ToString.Trim & "," & dblXsf.ToString().Trim() & "," & dblQtf.ToString.Trim & ","
            strsql = strsql & "getdate()," & dblSkje.ToString.Trim & ",'" & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "','','" & khh & "','" & QuoteSqlLiteral(txtWtsh.Text.Trim) & "','T'," & strClass & ")"
            subExcuteSQL(strsql)

            ' Card operation log entry under strHyCzDjh. It records the new point balance, the
            ' card's money and voucher balances, the fee split, the combined remark with gift
            ' text, and valPtjf as the amount that earned points.
            strsql = "insert into Tb_card_operate(fmcardno,Foperno,Fopertype,Fdate,Fuser,fcmpno,"
            strsql = strsql & "fvaliddate,fclsno,fdjh,fpoint,fknmoney,fgsmoney,fdjmoney,fxllx,fgsf,fclf,fxse,fzje,fremark,fdpstType,ftjcs,fconsumemoney)" & vbCrLf
            strsql = strsql & "values('" & QuoteSqlLiteral(CardNum) & "','" & strHyCzDjh & "','维修保养',getdate(),'" & gPara.gstrUserName.Trim & "','" & gPara.gstrSSTCODE.Trim & "','"
            strsql = strsql & ldValiddate.Trim & "','" & strClass.Trim & "','" & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "'," & lnNewPoint.ToString.Trim & "," & lnMoney.ToString.Trim & ","
            strsql = strsql & lnGsmoney.ToString.Trim & "," & lnDjmoney.ToString.Trim & "," & "'',"
            strsql = strsql & dblGsf.ToString.Trim & "," & dblClf.ToString.Trim & "," & dblXsf.ToString.Trim & "," & dblYishou.ToString.Trim & ",'" & QuoteSqlLiteral(txtRemark.Text.Trim & "  " & strJssm_LP) & "','储值',"
            strsql = strsql & "1, " & valPtjf.ToString.Trim & ")"
            subExcuteSQL(strsql)

            '先处理积分
            Dim dowhat As Integer = 0
            dowhat = 0

            If colIsPtjf = "F" Then
                dowhat = 0
            Else
                dowhat = 1
            End If

            ''积分增加
            If strJslx = "维修保养" Then
                ' For repair settlements the earned points are stored as item JF000001 twice, once
                ' in the flow table and once in the item detail. Both expire n days after today,
                ' where n is the fyxts of the rule row last read. When Pstr_CarMemberYkdc is "T",
                ' the remark also carries the plate.
                strsql = "insert into tb_card_itemdetail_flow(fitemno,fitemname,fdjh,fitemtype,Fmcardno,fczy,fconsumeType,fconsumetime,Fqty,fprice,Fcmpno,flimittype,Fvalidlimit,fopername,flimitdate,fremark)" & vbCrLf
                strsql = strsql & "values('JF000001','积分','" & strHyCzDjh & "','积分','" & QuoteSqlLiteral(CardNum) & "','" & gPara.gstrUserName.Trim & "','储值',getdate()," & lnAddPoint.ToString.Trim & ",1,'"
                strsql = strsql & gPara.gstrSSTCODE.Trim & "','指定日期','T','维修保养',dateadd(day," & n.ToString.Trim & ",getdate()),'" & IIf(Pstr_CarMemberYkdc = "T", "维修结算积分【" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "】", "维修结算积分") & "')"
                subExcuteSQL(strsql)

                strsql = "insert into tb_card_itemdetail(fitemno,fitemname,fdjh,fitemtype,Fmcardno,Fqty,fprice,Fcmpno,flimittype,Fvalidlimit,flimitdate,fremark)" & vbCrLf
                strsql = strsql & "values('JF000001','积分','" & strHyCzDjh & "','积分','" & QuoteSqlLiteral(CardNum) & "'," & lnAddPoint.ToString.Trim & ",1 ,'"
                strsql = strsql & gPara.gstrSSTCODE.Trim & "','指定日期','T'," & "dateadd(day," & n.ToString.Trim & ",getdate()),'" & IIf(Pstr_CarMemberYkdc = "T", "维修结算积分【" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "】", "维修结算积分") & "')"
                subExcuteSQL(strsql)
            End If

            ' Discount detail: the list totals (tx_gshj, tx_xlclhj, tx_xsclhj) next to the amounts
            ' actually charged (dblGsf, dblClf, dblXsf), linked to both document numbers.
            strsql = "insert into tb_card_discountMx(fmcardno,Fclsno,fcmpno,fpzh,fkhmc,fuser,fdiscountDate,fdiscountDjh,fDjh,fGsMoney,fWxclMoney,fXsclMoney,fDisGsMoney," & vbCrLf
            strsql = strsql & "fDisWxclMoney,fDisXsclMoney,fdiscountType)" & vbCrLf
            strsql = strsql & "values('" & QuoteSqlLiteral(CardNum) & "','" & strClass & "','" & gPara.gstrSSTCODE.Trim & "','" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "','" & QuoteSqlLiteral(Me.TxtXkkhmc.Text.Trim) & "','"
            strsql = strsql & gPara.gstrUserName.Trim & "',getdate(),'" & strHyCzDjh & "','" & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "'," & CDbl(tx_gshj.Text.ToString.Trim).ToString & "," & CDbl(tx_xlclhj.Text.ToString.Trim).ToString & "," & CDbl(tx_xsclhj.Text.ToString.Trim).ToString & ","
            strsql = strsql & dblGsf.ToString.Trim & "," & dblClf.ToString.Trim & "," & dblXsf.ToString.Trim & ",'维修保养')"
            subExcuteSQL(strsql)

            ' Running totals of what this settlement consumes from the card, in order: labor
            ' vouchers, cash vouchers, stored cash and points. They are subtracted from the member
            ' balances after the loop.
            Dim dblBnskGsq As Double = 0
            Dim dblBnskDjq As Double = 0
            Dim dblBnskZxje As Double = 0
            Dim dblBnskJfq As Double = 0

            ' Each package row with a positive quantity used this time is processed by its
            ' category. The code reduces the row in tb_card_itemdetail, zeroing it when the whole
            ' remaining quantity is used. It then logs a flow record with the quantity negated and
            ' adds the amount to the matching running total.
            For i1 = 0 To Me.DgvCardPack.Rows.Count - 1
                If Not DgvCardPack.Rows(i1).Cells("Colbcsysl").Value Is Nothing AndAlso (CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) > 0) Then
                    If (DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim = "工时券") Then
                        '更新工时券记录
                        If Not PIcCarMemberGSUSE = "T" Then
                            If (CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim)) Then
                                strsql = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                            Else
                                strsql = "update tb_card_itemdetail set fprice =1,fqty=fqty-" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & " where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                            End If
                        Else
                            strsql = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                        End If
                        subExcuteSQL(strsql)
                        '记录消费流水
                        strsql = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype," _
                                    & "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)" & vbCrLf
                        strsql = strsql & "values('" & DgvCardPack.Rows(i1).Cells("Colpackno").Value.ToString.Trim & "','" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("ColTcmc").Value.ToString.Trim) & "','"
                        strsql = strsql & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "','" & QuoteSqlLiteral(CardNum) & "','维修保养','" & DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("Colitemno").Value.ToString.Trim & "','"
                        ' The flow quantity mirrors the update above: the amount used this time,
                        ' or the whole voucher when it must be consumed at once.
                        If Not PIcCarMemberGSUSE = "T" Then
                            strsql = strsql & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colxmmc").Value.ToString.Trim) & "',1,(-1)*" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & ",'"
                        Else
                            strsql = strsql & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colxmmc").Value.ToString.Trim) & "',1,(-1)*" & DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim & ",'"
                        End If

                        strsql = strsql & gPara.gstrSSTCODE.Trim & "','兑换','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(i1).Cells("collimittype").Value.ToString.Trim & "','"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("colYxq").Value.ToString.Trim & "',"
                        ' The remark records the amount actually deducted and, when
                        ' Pstr_CarMemberYkdc is "T", the plate in brackets.
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvaliddays").Value.ToString.Trim & ",'单据结算,工时券消费,实抵扣金额:" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) & IIf(Pstr_CarMemberYkdc = "T", "【" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "】", "") & "',"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(i1).Cells("ColKjtc").Value.ToString.Trim & ")"
                        subExcuteSQL(strsql)

                        If Not PIcCarMemberGSUSE = "T" Then
                            dblBnskGsq = dblBnskGsq + CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim)
                        Else
                            dblBnskGsq = dblBnskGsq + CDbl(DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim)
                        End If
                    End If

                    If (DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim = "代金券") Then
                        '更新代金券记录
                        If Not PIcCarMemberDJUSE = "T" Then
                            If (CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim)) Then
                                strsql = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                            Else
                                strsql = "update tb_card_itemdetail set fprice =1,fqty=fqty-" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & " where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                            End If
                        Else
                            strsql = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                        End If

                        subExcuteSQL(strsql)
                        ' 记录消费流水
                        strsql = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype," _
                                    & "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)" & vbCrLf
                        strsql = strsql & "values('" & DgvCardPack.Rows(i1).Cells("Colpackno").Value.ToString.Trim & "','" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("ColTcmc").Value.ToString.Trim) & "','"
                        strsql = strsql & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "','" & QuoteSqlLiteral(CardNum) & "','维修保养','" & DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("Colitemno").Value.ToString.Trim & "','"
                        If Not PIcCarMemberDJUSE = "T" Then
                            strsql = strsql & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colxmmc").Value.ToString.Trim) & "',1,(-1)*" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & ",'"
                        Else
                            strsql = strsql & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colxmmc").Value.ToString.Trim) & "',1,(-1)*" & DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim & ",'"
                        End If

                        strsql = strsql & gPara.gstrSSTCODE.Trim & "','兑换','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(i1).Cells("collimittype").Value.ToString.Trim & "','"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("colYxq").Value.ToString.Trim & "',"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvaliddays").Value.ToString.Trim & ",'单据结算,代金券消费,实抵扣金额:" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) & IIf(Pstr_CarMemberYkdc = "T", "【" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "】", "") & "',"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(i1).Cells("ColKjtc").Value.ToString.Trim & ")"
                        subExcuteSQL(strsql)

                        If Not PIcCarMemberDJUSE = "T" Then
                            dblBnskDjq = dblBnskDjq + CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim)
                        Else
                            dblBnskDjq = dblBnskDjq + CDbl(DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim)
                        End If
                    End If

                    ' Stored cash has no consume-whole option. Only the entered amount is
                    ' deducted, and the flow uses type 消费 instead of 兑换.
                    If (DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim = "现金") Then
                        '更新储值余额
                        If (CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim)) Then
                            strsql = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                        Else
                            strsql = "update tb_card_itemdetail set fprice =1,fqty=fqty-" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & " where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                        End If
                        subExcuteSQL(strsql)
                        ''记录消费流水
                        strsql = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype," _
                                    & "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)"
                        strsql = strsql & "values('" & DgvCardPack.Rows(i1).Cells("Colpackno").Value.ToString.Trim & "','" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("ColTcmc").Value.ToString.Trim) & "','"
                        strsql = strsql & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "','" & QuoteSqlLiteral(CardNum) & "','维修保养','" & DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("Colitemno").Value.ToString.Trim & "','"
                        strsql = strsql & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colxmmc").Value.ToString.Trim) & "',1,(-1)*" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & ",'"
                        strsql = strsql & gPara.gstrSSTCODE.Trim & "','消费','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(i1).Cells("collimittype").Value.ToString.Trim & "','"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("colYxq").Value.ToString.Trim & "',"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvaliddays").Value.ToString.Trim & ",'单据结算,储值消费:" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) & IIf(Pstr_CarMemberYkdc = "T", "【" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "】", "") & "',"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(i1).Cells("ColKjtc").Value.ToString.Trim & ")"
                        subExcuteSQL(strsql)

                        dblBnskZxje = dblBnskZxje + CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim)
                    End If

                    ' Spent points reduce the points row. The count goes into dblBnskJfq, which
                    ' lowers the member's fpoint below lnNewPoint.
                    If (DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim = "积分") Then
                        '更新积分记录
                        If (CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim)) Then
                            strsql = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                        Else
                            strsql = "update tb_card_itemdetail set fprice =1,fqty=fqty-" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & " where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                        End If
                        subExcuteSQL(strsql)
                        ''记录消费流水
                        strsql = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype," _
                                        & "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)" & vbCrLf
                        strsql = strsql & "values('" & DgvCardPack.Rows(i1).Cells("Colpackno").Value.ToString.Trim & "','" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("ColTcmc").Value.ToString.Trim) & "','"
                        strsql = strsql & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "','" & QuoteSqlLiteral(CardNum) & "','维修保养','" & DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("Colitemno").Value.ToString.Trim & "','"
                        strsql = strsql & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colxmmc").Value.ToString.Trim) & "',1,(-1)*" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & ",'"
                        strsql = strsql & gPara.gstrSSTCODE.Trim & "','兑换','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(i1).Cells("collimittype").Value.ToString.Trim & "','"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("colYxq").Value.ToString.Trim & "',"
                        ' The remark shows the money value of the points: quantity times unit
                        ' price Colxmdj. Example: 200 points at 0.05 gives 10.
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvaliddays").Value.ToString.Trim & ",'单据结算,积分券消费,实抵扣金额:" & (CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) * CDbl(DgvCardPack.Rows(i1).Cells("Colxmdj").Value.ToString.Trim)).ToString.Trim & IIf(Pstr_CarMemberYkdc = "T", "【" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "】", "") & "',"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(i1).Cells("ColKjtc").Value.ToString.Trim & ")"
                        subExcuteSQL(strsql)

                        dblBnskJfq = dblBnskJfq + CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim)
                    End If

                    ' Gifts only reduce quantity and leave fprice untouched. Their flow row
                    ' carries price 0 and type 套餐项目领取.
                    If (DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim = "礼品") Then
                        '更新礼品记录
                        If (CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(i1).Cells("Colxmsl").Value.ToString.Trim)) Then
                            strsql = "update tb_card_itemdetail set fqty=0 where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                        Else
                            strsql = "update tb_card_itemdetail set fqty=fqty-" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & " where fno=" & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim
                        End If
                        subExcuteSQL(strsql)
                        ''记录消费流水
                        strsql = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype," _
                                    & "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)"
                        strsql = strsql & "values('" & DgvCardPack.Rows(i1).Cells("Colpackno").Value.ToString.Trim & "','" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("ColTcmc").Value.ToString.Trim) & "','"
                        strsql = strsql & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "','" & QuoteSqlLiteral(CardNum) & "','维修保养','" & DgvCardPack.Rows(i1).Cells("ColXmlb").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("Colitemno").Value.ToString.Trim & "','"
                        strsql = strsql & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colxmmc").Value.ToString.Trim) & "',0,(-1)*" & CDbl(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim).ToString & ",'"
                        strsql = strsql & gPara.gstrSSTCODE.Trim & "','套餐项目领取','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(i1).Cells("collimittype").Value.ToString.Trim & "','"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(i1).Cells("colYxq").Value.ToString.Trim & "',"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("Colvaliddays").Value.ToString.Trim & ",'单据结算,套餐项目领取:" & QuoteSqlLiteral(DgvCardPack.Rows(i1).Cells("Colbcsysl").Value.ToString.Trim) & IIf(Pstr_CarMemberYkdc = "T", "【" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "】", "") & "',"
                        strsql = strsql & DgvCardPack.Rows(i1).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(i1).Cells("ColKjtc").Value.ToString.Trim & ")"
                        subExcuteSQL(strsql)

                    End If
                End If
            Next

            ' Member balances in one statement. ftotalpoint grows by the points earned. fpoint is
            ' set to lnNewPoint minus the points spent from the grid (example: 540 - 200 = 340).
            ' fljfy is set to the cumulative spend. The labor voucher, cash voucher and stored
            ' money balances drop by the totals gathered above.
            strsql = "update tb_card_member set ftotalpoint=ftotalpoint+" & lnAddPoint.ToString.Trim & ",fpoint=" & (lnNewPoint - dblBnskJfq).ToString.Trim & ",fljfy=" & yls.ToString.Trim & ","
            strsql = strsql & "fgsmoney=fgsmoney-" & dblBnskGsq.ToString.Trim & ",fdjmoney=fdjmoney-" & dblBnskDjq.ToString.Trim & ",fmoney=fmoney-" & dblBnskZxje.ToString.Trim
            strsql = strsql & " where fmcardno='" & QuoteSqlLiteral(CardNum) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            subExcuteSQL(strsql)


            Dim strIsJsQk As String
            ' The settlement counts as fully collected ("T") only when the collected amount equals
            ' the amount receivable exactly.
            If dblSkje = dblYishou Then
                strIsJsQk = "T"
            Else
                strIsJsQk = "F"
            End If
            '写入结算档
            strsql = "Insert Into " & gPara.gstrSvwName.Trim() & ".dbo.Tb_JsWts(fjsdjh,fwtsh,fkhh,fkhmc,fpzh,fxsdjh,fywjd,fxlrq,flzrq,fxllx,fgls,fdph,fjgbz,fwxflje,fjqbz,fcllx,ffdjh,fjsrq,ficjsbz," & vbCrLf
            ' Settlement order record linking txtJsdjh to the work order. It holds the vehicle and
            ' repair details, the collected flag, the discount rates and the card amounts used.
            strsql = strsql & "fzje,fyszk,fgsyhl,fxlclyhl,fxsclyhl,fremark,fcardDjq,fcardGsq,fcardJE,fcardJf) " & vbCrLf
            strsql = strsql & "Values('" & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "','" & QuoteSqlLiteral(txtWtsh.Text.Trim) & "','" & khh.Trim & "','" & QuoteSqlLiteral(TxtXkkhmc.Text.Trim) & "','" & QuoteSqlLiteral(Me.txtXkpzh.Text.Trim) & "','','" & strMyYwjd & "','" & strMyxlrq & "','"
            strsql = strsql & QuoteSqlLiteral(TxtXklzrq.Text.Trim) & "','" & QuoteSqlLiteral(cmbxllx.Text.Trim) & "'," & strMyGls & ",'" & QuoteSqlLiteral(cmbDph.Text.Trim) & "','T'," & CDbl(tx_xlclhj.Text.ToString.Trim).ToString & ",'"
            strsql = strsql & strIsJsQk & "','" & QuoteSqlLiteral(txtXkcllx.Text.Trim) & "','',getdate(),'T',"
            strsql = strsql & dblYishou.ToString.Trim & "," & dblSkje.ToString.Trim & "," & CDbl(txtGsyhl.Text.ToString.Trim).ToString & "," & CDbl(txtPjyhl.Text.ToString.Trim).ToString & "," & CDbl(txtXsyhl.Text.ToString.Trim).ToString & ",'" & QuoteSqlLiteral(txtRemark.Text.Trim & "  " & strJssm_LP) & "',"
            strsql = strsql & pNumCardDJQ.ToString.Trim & "," & pNumCardGSQ.ToString.Trim & "," & pNumCardJE.ToString.Trim & "," & pNumCardJF_JE.ToString.Trim & ")"
            subExcuteSQL(strsql)

            '写入结算主表。
            strsql = "Insert into " & gPara.gstrSvwName.Trim() & ".dbo.Tb_Jszxx(fjsdjh,fwtsh,fxsdjh,fkhh,fkhmc,fpzh,fxllx,fjsyh,fjsrq,fzje,fgsf,fclf,fxse,fqtf,fse,fjsfs,fjsdm,fskje,fkpje,"
            ' Main settlement record. fjslx is 0 for repair settlements and 1 otherwise. The
            ' original and discounted labor and material amounts, plus the points actually spent,
            ' are stored alongside the card amounts.
            strsql = strsql & "fzxcost,fxlcost,fxscost,fzxxsje,fcardDjq,fcardGsq,fcardJe,fcardJf,fql,fjslx,fyhje," & vbCrLf
            strsql = strsql & "fyzxcost,fyxlcost,fcardjf_sjsy,fcyzk_gsf,fcyzk_clf)" & vbCrLf
            strsql = strsql & "Values('" & QuoteSqlLiteral(txtJsdjh.Text.Trim) & "','" & QuoteSqlLiteral(txtWtsh.Text.Trim) & "','','" & khh & "','" & QuoteSqlLiteral(TxtXkkhmc.Text.Trim) & "','" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "','','" & gPara.gstrUserName.Trim & "',getdate()," & dblYishou.ToString.Trim & "," & dblGsf.ToString.Trim & "," & dblClf.ToString.Trim & "," & dblXsf.ToString.Trim & "," & dblQtf.ToString.Trim & ",0.00,'','',"
            strsql = strsql & dblSkje.ToString.Trim & "," & "0.00," & CDbl(tx_gshj.Text.ToString.Trim).ToString & "," & CDbl(tx_xlclhj.Text.ToString.Trim).ToString & "," & CDbl(tx_xsclhj.Text.ToString.Trim).ToString & ",0.00,"
            strsql = strsql & pNumCardDJQ.ToString.Trim & "," & pNumCardGSQ.ToString.Trim & "," & pNumCardJE.ToString.Trim & "," & pNumCardJF_JE.ToString.Trim & "," & vbCrLf
            strsql = strsql & CDbl(txtql.Text.ToString.Trim).ToString & "," & IIf(strJslx = "维修保养", 0, 1) & "," & CDbl(ED_YHJE.Text.Trim).ToString & ","
            strsql = strsql & dblBnskGs.ToString.Trim & "," & dblBnskCl.ToString.Trim & "," & pNumCardJF.ToString.Trim & "," & Dms_Cy_Wxgsf.ToString.Trim & "," & Dms_Cy_Wxclf.ToString.Trim & ")"
            subExcuteSQL(strsql)

            ' Stamps the vehicle record with the current date as its latest visit.
            strsql = "update " & gPara.gstrSvwName.Trim() & ".dbo.tb_cl set fnewrq=getdate() where fpzh='" & QuoteSqlLiteral(txtXkpzh.Text.Trim) & "' "
            subExcuteSQL(strsql)

            ' Runs only when a DMS plate is present, differs from the member's plate ignoring
            ' case, and does not already exist in tb_cl. If the user agrees, the plate is
            ' rewritten in the vehicle table, the member card and the settlement orders, and shown
            ' on the form. The prompt appears while the transaction is still open.
            If Not txtXkpzh.Text.Trim.ToUpper() = txtDmsPZH.Text.Trim.ToUpper() And Not txtDmsPZH.Text.Trim() = "" Then
                strsql = "select count(*) as fsl from " & gPara.gstrSvwName.Trim() & ".dbo.tb_cl with(nolock) where fpzh='" & QuoteSqlLiteral(txtDmsPZH.Text.Trim()) & "' "
                Dim iScalar As Integer = GetScalar(strsql)
                If iScalar = 0 Then
                    If MsgBox("会员登记牌照号和新系统不一致,是否和新系统同步?", vbQuestion + vbDefaultButton2 + vbYesNo, "系统提示") = vbYes Then
                        strsql = "update " & gPara.gstrSvwName.Trim() & ".dbo.tb_cl set fpzh='" & QuoteSqlLiteral(txtDmsPZH.Text.Trim()) & "' where fpzh='" & QuoteSqlLiteral(txtXkpzh.Text.Trim()) & "' "
                        subExcuteSQL(strsql)

                        strsql = "update tb_card_member set fpzh='" & QuoteSqlLiteral(txtDmsPZH.Text.Trim()) & "' "
                        strsql = strsql & " where fmcardno='" & QuoteSqlLiteral(CardNum) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                        subExcuteSQL(strsql)

                        strsql = "update " & gPara.gstrSvwName.Trim() & ".dbo.tb_jswts set fpzh='" & QuoteSqlLiteral(txtDmsPZH.Text.Trim()) & "' where fpzh='" & QuoteSqlLiteral(txtXkpzh.Text.Trim()) & "' "
                        subExcuteSQL(strsql)

                        Me.txtXkpzh.Text = txtDmsPZH.Text.Trim()
                    End If
                End If
            End If

            ' Commits everything written since subBeginTransaction.
            subEndTransaction()

            ' Shows the points earned, which are 0 for 钣金油漆 settlements.
            lblMsg.Text = "本次积分:" & lnAddPoint.ToString.Trim

            MsgBox("当前会员结算成功!", vbInformation, "系统提示")
            Call Bind_Refresh()
            ' When SendMessage.SendMessage.sn is not empty, the send button is enabled and Dxfs is
            ' called straight after a successful settlement.
            If SendMessage.SendMessage.sn <> "" Then

                btnDxfs.Enabled = True
                Dxfs()
            End If
        Catch ex As Exception
            MsgBox("结算失败!", vbExclamation, "系统提示")
            WriteErrorTextNew("会员维修结算", ex.ToString.Trim())
            Exit Sub
        End Try

        ' The print prompt appears only when Pstr_Print_XP is "T", and its default answer is No.
        If Pstr_Print_XP = "T" Then
            If MsgBox("确定打印会员结算凭证吗?", vbQuestion + vbDefaultButton2 + vbYesNo, "系统提示") = vbYes Then
                btnPrint_dj_Click(Nothing, Nothing)
            End If
        End If

        ' Locks the inputs and the settle button after success so the same order cannot be settled
        ' again from this screen, and enables the print buttons.
        DgvCardPack.Enabled = False
        txtRemark.ReadOnly = True
        BtnJS.Enabled = False
        BtnPrint.Enabled = True
        btnPrint_dj.Enabled = True
        txtWtsh.ReadOnly = True
        btnWts.Enabled = False
        cmbxllx.Enabled = False
        CmbJslx.Enabled = False
        tx_gshj.ReadOnly = True
        tx_xlclhj.ReadOnly = True
        tx_xsclhj.ReadOnly = True
        tx_qthj.ReadOnly = True
        ED_SKJE.ReadOnly = True
        txtGsyh.ReadOnly = True
        txtclyh.ReadOnly = True
        cmbDph.Enabled = False
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal. Example: a'b
    ''' becomes a''b. Nothing gives an empty string.
    ''' </summary>
    Private Shared Function QuoteSqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

End Class
