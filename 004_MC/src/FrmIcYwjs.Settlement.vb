Partial Public Class FrmIcYwjs
    Inherits FormBasePage
    ''' <summary>
    ''' Settles the current repair order for a card member. It checks the form and asks the operator
    ''' to confirm, then reads the physical card and matches it to the vehicle. When cash is drawn
    ''' it checks the stored-value password. It then picks the first matching point rule and writes
    ''' the settlement, card-operation, point, package-usage, member-balance and order rows between
    ''' subBeginTransaction and subEndTransaction. Last, it writes the new point balance back to the
    ''' card and locks the form. None of the settlement rows are written until all checks and the
    ''' card match pass.
    ''' </summary>
    Private Sub BtnJS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJS.Click
        ED_SKJE.Focus()
        ' strJssm_LP is cleared on every click because the gift loop below appends to it. Without
        ' this, a second attempt would repeat the gift text in the remarks.
        strJssm_LP = ""
        Dim SQLStr As String = ""
        Dim CardNum As String = ""
        Dim Ed_bc_Zje As Double = 0
        Dim Ed_bc_Gsf As Double = 0
        Dim Ed_bc_Clf As Double = 0
        Dim Ed_bc_Xsf As Double = 0
        Dim Ed_bc_XsfxhHqsHy As Double = 0
        Dim Ed_bc_ZjexhHqsHy As Double = 0
        Dim Ed_bc_GsfxhHqsHy As Double = 0
        Dim Ed_bc_GsClfxhHqsHy As Double = 0
        Dim Ed_bc_XsfXhqs As Double = 0
        Dim Ed_bc_ZjeJf As Double = 0
        Dim fjsgs As String = ""
        Dim fjfsl As Double = 0
        Dim fyhtj As String = ""
        Dim fminmoney As Double = 0
        Dim fmaxmoney As Double = 0
        Dim fcalcmoney As Double = 0
        Dim fcalcmoneyhigh As Double = 0
        Dim fcalcmoneylow As Double = 0
        Dim NeedJF As Double = 0
        Dim fyxts As Integer = 0
        ' strAddQyType stays "F" unless a point rule matches. On each match it is set to "T"
        ' together with lnAddPoint and NeedJF.
        Dim strAddQyType As String = "F"
        Dim Ed_bc_Gsfxhqs As Double = 0
        Dim Ed_bc_Clfxhqs As Double = 0
        ' Checks run in this order: plate, work-order number, repair type, non-negative
        ' receivable, then each charged amount against its total. Each failure focuses the control
        ' concerned and aborts before any card or database work.
        If txtXkpzh.Text.Trim = "" Then
            MsgBox("该车在系统中不存在!", MsgBoxStyle.Exclamation, "系统提示")
            txtXkpzh.Focus()
            Exit Sub
        End If
        If txtWtsh.Text.Trim = "" Then
            MsgBox("请输入本次结算委托工单号!", MsgBoxStyle.Exclamation, "系统提示")
            txtWtsh.Focus()
            Exit Sub
        End If
        If cmbxllx.Text.Trim = "" Then
            MsgBox("请选择修理类型!", MsgBoxStyle.Exclamation, "系统提示")
            cmbxllx.Enabled = True
            cmbxllx.Focus()
            Exit Sub
        End If
        ' The receivable text is compared with 0 by numeric conversion, so a negative receivable
        ' stops the settlement here.
        If Ed_bcyszk.Text.Trim() < 0 Then
            MsgBox("本次应收款小于0，请核对!", MsgBoxStyle.Exclamation, "系统提示")
            Ed_bcyszk.Focus()
            Exit Sub
        End If
        ' Charged labor ED_GSF may not exceed the labor total tx_gshj; for example, 320 against a
        ' total of 300 is rejected. The next two checks apply the same rule to repair materials
        ' and sales materials.
        If CDbl(ED_GSF.Text.ToString.Trim()) > CDbl(tx_gshj.Text.ToString.Trim()) Then
            MsgBox("工时费不合法，请核查!", MsgBoxStyle.Exclamation, "系统提示")
            tx_gshj.Focus()
            Exit Sub
        End If
        If CDbl(ED_XLPJJE.Text.ToString.Trim()) > CDbl(tx_xlclhj.Text.ToString.Trim()) Then
            MsgBox("材料费不合法，请核查!", MsgBoxStyle.Exclamation, "系统提示")
            tx_xlclhj.Focus()
            Exit Sub
        End If
        If CDbl(ED_XSPJJE.Text.ToString.Trim()) > CDbl(tx_xsclhj.Text.ToString.Trim()) Then
            MsgBox("销售费不合法，请核查!", MsgBoxStyle.Exclamation, "系统提示")
            tx_xsclhj.Focus()
            Exit Sub
        End If
        ' For the one station whose code equals this literal, any point use must be exactly 200
        ' points. Using 0 or 200 passes; 150 or 400 is rejected.
        If gPara.gstrSSTCODE = "74308440" And pNumCardJF > 0 And pNumCardJF <> 200 Then
            MsgBox("本次使用积分为【" + pNumCardJF.ToString.Trim + "】，使用积分总数必须为 200,请核对!", MsgBoxStyle.Exclamation, "系统提示")

            Exit Sub
        End If

        ' When either the labor or the material discount is above zero, a settlement remark is
        ' required, so the discount is explained in the records written later.
        If ((txtGsyh.Text.ToString.Trim > 0) Or (txtclyh.Text.ToString.Trim > 0)) And txtRemark.Text.Trim = "" Then
            MsgBox("结算说明不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtRemark.Focus()
            Exit Sub
        End If

        ''********************工时券上限判定1*
        If pNumCardGSQ_Max > 0 Then
            Dim dblGsqMax As Double
            ' The labor-coupon cap is a percentage of the order total. With Ed_Zje = 500 and
            ' pNumCardGSQ_Max = 20 the cap is 500 × 20 / 100 = 100, so using 120 in labor coupons
            ' is rejected while 100 passes. A cap setting of 0 skips the check.
            dblGsqMax = CDbl(Ed_Zje.Text.Trim) * pNumCardGSQ_Max / 100
            If dblGsqMax < pNumCardGSQ Then
                MsgBox("本次使用抵扣工时券额度【" + pNumCardGSQ.ToString.Trim + "】不能超过额度【" + dblGsqMax.ToString.Trim + "】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If

        End If

        If pNumCardDJQ_Max > 0 Then
            Dim dblDjqMax As Double
            ' The same percentage cap applies to voucher use: pNumCardDJQ is checked against
            ' Ed_Zje × pNumCardDJQ_Max / 100.
            dblDjqMax = CDbl(Ed_Zje.Text.Trim) * pNumCardDJQ_Max / 100
            If dblDjqMax < pNumCardDJQ Then
                MsgBox("本次使用抵扣代金券额度【" + pNumCardDJQ.ToString.Trim + "】不能超过额度【" + dblDjqMax.ToString.Trim + "】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If

        End If

        If pNumCardJF_Max > 0 Then
            Dim dblJfMax As Double
            ' The same cap applies to points, measured by their money value pNumCardJF_JE rather
            ' than by the point count pNumCardJF.
            dblJfMax = CDbl(Ed_Zje.Text.Trim) * pNumCardJF_Max / 100
            If dblJfMax < pNumCardJF_JE Then
                MsgBox("本次使用抵扣积分额度【" + pNumCardJF_JE.ToString.Trim + "】不能超过额度【" + dblJfMax.ToString.Trim + "】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If

        End If


        ' The default button is No, so pressing Enter cancels the settlement.
        If MsgBox("确认本次结算?", MsgBoxStyle.Question + vbYesNo + vbDefaultButton2, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The card-placement prompt appears only when some card-backed deduction is non-zero
        ' (labor coupon, voucher, stored value or point money) and the card type is not "C".
        If ((pNumCardGSQ <> 0 Or pNumCardDJQ <> 0 Or pNumCardJE <> 0 Or pNumCardJF_JE <> 0)) And PIcType <> "C" Then
            If MsgBox("确认放好了IC卡了吗?", MsgBoxStyle.Question + vbYesNo + vbDefaultButton2, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' Builds one text entry for every gift row (ColXmlb "礼品") with a positive quantity used
        ' this time. Two rows give "领取礼品【A】,数量为：1；领取礼品【B】,数量为：2；". This text is appended to the
        ' remarks in the card-operation and order records.
        For intRow As Integer = 0 To DgvCardPack.Rows.Count - 1
            If Not DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value Is Nothing Then
                If Convert.ToDouble(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim) > 0 And DgvCardPack.Rows(intRow).Cells("ColXmlb").Value.ToString.Trim = "礼品" Then
                    strJssm_LP = strJssm_LP + "领取礼品【" + DgvCardPack.Rows(intRow).Cells("Colxmmc").Value.ToString.Trim + "】,数量为：" + DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim() + "；"
                End If
            End If
        Next

        ' Gets CardNum according to the card type. "T" and "M" use the two contact readers and "F"
        ' uses the contactless reader. Any other type builds the number from PIcStart plus the
        ' member's card field without using a device.
        If PIcType = "T" Then
            If Not IcDevice_Prepare() Then Exit Sub
            rd_beep(10)

            ' The buffer is pre-filled with 11 spaces to match the requested length. A Nothing
            ' result means the read failed.
            CardNum = Space(11)
            CardNum = rd_GetDataRd4428(27, 11, CardNum, "IC卡号")
            If CardNum = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            If Not dev_init() Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            ' m1_getCarNo returns "-1" when no card is read. rf_closeDevice is called before
            ' leaving this branch.
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            CardNum = rf_ReadText(36)

            ' The text read must hold at least 11 characters, and only the first 11, trimmed, are
            ' kept as the card number. For example, "12345678901xyz" becomes "12345678901".
            If CardNum = "-1" Or CardNum.ToString.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            Else
                CardNum = CardNum.Substring(0, 11).Trim
            End If


        ElseIf PIcType = "M" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            rd_beep(10)

            CardNum = Space(11)
            CardNum = rd_GetDataRd4442(33, 11, CardNum, "IC卡号")
            If CardNum = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        Else
            ' For card types without a reader, the number is assembled so that the comparison
            ' below strips PIcStart again and always matches the member's card field.
            CardNum = PIcStart + TxtXkIckh.Text.Trim()
        End If
        ' PIcStart is cut off the front of the read number before it is compared with the card
        ' number recorded for this vehicle. A card that belongs to another vehicle is refused
        ' before any password check or database write.
        If TxtXkIckh.Text.Trim().Trim() <> CardNum.Trim().Substring(PIcStart.Trim.Length) Then
            MsgBox("该车对应的卡号是:【" & TxtXkIckh.Text.Trim().Trim() & "】,而此卡号是【" & CardNum.Trim().Substring(PIcStart.Trim.Length) & "】,请查看!", MsgBoxStyle.Exclamation, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If

        ' Scans the package grid for a cash row (ColXmlb "现金") with positive use. The password
        ' dialog is shown at most once, because the loop leaves with Exit For after the first such
        ' row passes the check.
        Dim bolExitXj As Integer
        bolExitXj = 0
        For intRow As Integer = 0 To DgvCardPack.Rows.Count - 1
            bolExitXj = 0
            If Not DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value Is Nothing Then
                If Convert.ToDouble(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim) > 0 And DgvCardPack.Rows(intRow).Cells("ColXmlb").Value.ToString.Trim = "现金" Then
                    bolExitXj = 1
                End If
            End If
            If bolExitXj = 1 Then
                Dim frm As New frmInputPWD
                frm.ShowDialog()
                frm.Dispose()
                ' The entered password is read from PWTSH after frmInputPWD closes. An empty value
                ' aborts the settlement and closes the device.
                If PWTSH = "" Then
                    MsgBox("本次套餐发放中,涉及到现金领取,储值消费密码未输入!", MsgBoxStyle.Critical, "系统提示")
                    rf_closeDevice()
                    Exit Sub
                End If
                Dim ReturnValue As String
                ' The entered password is compared as plain text with fpassword of the member row
                ' keyed by card number and station code. A mismatch aborts and closes the device.
                SQLStr = "select fpassword from Tb_card_member where fmcardno='" & CardNum.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
                ReturnValue = GetScalar(SQLStr).ToString()
                If ReturnValue <> PWTSH Then
                    MsgBox("储值消费密码输入错误,请重新确定输入!", MsgBoxStyle.Critical, "系统提示")
                    rf_closeDevice()
                    Exit Sub
                End If
                Exit For
            End If
        Next
        ' The temporary rule table is named from the station code plus the user ID, so users with
        ' different IDs do not share it. Dropping it first lets SELECT INTO succeed even if an
        ' earlier run left the table behind.
        DropTable("tempJf" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim)

        ' Copies this station's discount and point rules into the temporary table. A zero
        ' fmaxmoney becomes 999999999.00, so zero means no upper limit. Empty repair-type,
        ' vehicle-class and card-class columns are filled with the form's full sets, so an
        ' unrestricted rule matches any value.
        SQLStr = "select fruleno,fopername,fstoredtype,(case when fmaxmoney=0.00 then 999999999.00 else fmaxmoney end) as fmaxmoney,fminmoney,fcanusemon,fremark,fcmpno,fjfsl,fyhtj,fjsgs," & vbCrLf
        SQLStr = SQLStr & "(case when fxllx='' then '" & strMyXllxSet & "' else fxllx end) as fxllx ," & vbCrLf
        SQLStr = SQLStr & "(case when fcllx='' then '" & strMyCxdlSet & "' else fcllx end) as fcllx, " & vbCrLf
        SQLStr = SQLStr & "(case when fclsno='' then '" & strClassSet & "' else fclsno end) as fclsno,fcalcmoney,fcalcmoneyhigh,fcalcmoneylow,fyxts " & vbCrLf
        SQLStr = SQLStr + "into tempJf" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim & " from tb_card_discrule with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
        If ExecuteSQLCommand(SQLStr) = False Then
            MsgBox("生成积分规则临时表失败!", MsgBoxStyle.Exclamation, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If
        Dim Dst11 As DataSet

        ' Only point rules for "维修保养" are read. The membership tests wrap both sides in pipes:
        ' card class "A" against fclsno "A|B" searches for "|A|" in "|A|B|" and matches, while "A"
        ' against "AB" does not, so partial codes never match.
        SQLStr = "select * from tempJf" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim & " with(nolock) " & vbCrLf
        SQLStr = SQLStr & "where fstoredtype='积分' and fopername='维修保养' "
        SQLStr = SQLStr + "and charindex('|" + strClass + "|','|'+fclsno+'|')>0 "
        ' The repair-type and vehicle-class filters are added only when the form has a value. The
        ' or-clause also admits rows whose list is empty.
        If cmbxllx.Text.Trim <> "" Then
            SQLStr = SQLStr & " and (charindex('|" + cmbxllx.Text.Trim.Replace("'", "''") + "|','|'+fxllx+'|')>0 or fxllx='') "
        End If
        If strMyCxdl.Trim <> "" Then
            SQLStr = SQLStr & " and (charindex('|" + strMyCxdl.Trim + "|','|'+fcllx+'|')>0 or fcllx='') "
        End If
        Dst11 = GetDatasetNoSchema(SQLStr)
        ' Rules are tried in the order the query returns them, and the first one whose amount and
        ' condition fit wins by jumping out with GoTo. This method assigns lnAddPoint, NeedJF and
        ' strAddQyType only on a match.
        For intRow As Integer = 0 To Dst11.Tables(0).Rows.Count - 1
            fjsgs = Dst11.Tables(0).Rows(intRow).Item("fjsgs").ToString.Trim
            fyhtj = Dst11.Tables(0).Rows(intRow).Item("fyhtj").ToString.Trim
            ' The rule columns are assigned straight to numeric locals, so each must hold a
            ' convertible value for the loop to proceed.
            fjfsl = Dst11.Tables(0).Rows(intRow).Item("fjfsl")
            fminmoney = Dst11.Tables(0).Rows(intRow).Item("fminmoney")
            fmaxmoney = Dst11.Tables(0).Rows(intRow).Item("fmaxmoney")
            fcalcmoney = Dst11.Tables(0).Rows(intRow).Item("fcalcmoney")
            fcalcmoneyhigh = Dst11.Tables(0).Rows(intRow).Item("fcalcmoneyhigh")
            fcalcmoneylow = Dst11.Tables(0).Rows(intRow).Item("fcalcmoneylow")
            fyxts = Dst11.Tables(0).Rows(intRow).Item("fyxts")
            ' The point bases differ in how much of the bill counts. A coupon amount is subtracted
            ' from the base unless the member flag for that coupon type is "T". With ED_GSF 200
            ' and pNumCardGSQ 30, the labor base is 170 when PIcCarMemberGSJF is not "T" and 200
            ' when it is.
            Ed_bc_GsfxhHqsHy = CDbl(ED_GSF.Text) - IIf(PIcCarMemberGSJF = "T", 0.0, pNumCardGSQ)
            ' The labor-plus-material base adds ED_XLPJJE and removes voucher use under the same
            ' flag rule, here PIcCarMemberDJJF. The next line also adds sales materials ED_XSPJJE.
            Ed_bc_GsClfxhHqsHy = CDbl(ED_GSF.Text) - IIf(PIcCarMemberGSJF = "T", 0.0, pNumCardGSQ) + CDbl(ED_XLPJJE.Text) - IIf(PIcCarMemberDJJF = "T", 0.0, pNumCardDJQ)
            Ed_bc_XsfXhqs = CDbl(ED_GSF.Text) - IIf(PIcCarMemberGSJF = "T", 0.0, pNumCardGSQ) + CDbl(ED_XLPJJE.Text) - IIf(PIcCarMemberDJJF = "T", 0.0, pNumCardDJQ) + CDbl(ED_XSPJJE.Text)

            ' The total base starts from the receivable Ed_bcyszk and adds back coupon, voucher
            ' and stored-value use only when the matching flag is "T". For example, a receivable
            ' of 300 with labor coupons of 50 and PIcCarMemberGSJF "T", and nothing else, gives
            ' 350.
            Ed_bc_ZjeJf = CDbl(Ed_bcyszk.Text) + IIf(PIcCarMemberGSJF = "T", pNumCardGSQ, 0.0) + IIf(PIcCarMemberDJJF = "T", pNumCardDJQ, 0.0) + IIf(PIcCarMemberCZJF = "T", pNumCardJE, 0.0)
            ' fjsgs chooses the base (labor, labor+materials, labor+materials+sales, or total) and
            ' fyhtj chooses the formula. Every branch first requires fminmoney ≤ base ≤ fmaxmoney.
            Select Case fjsgs
                Case "工时费"
                    Select Case fyhtj
                        ' Rate formula: the points are fjfsl percent of the base, truncated. fjfsl
                        ' 5 and base 380.5 give Fix(19.025) = 19.
                        Case "按比率"
                            If Ed_bc_GsfxhHqsHy >= fminmoney And Ed_bc_GsfxhHqsHy <= fmaxmoney Then
                                lnAddPoint = CLng(Fix(fjfsl / 100 * Ed_bc_GsfxhHqsHy))
                                strAddQyType = "T"
                                NeedJF = Ed_bc_GsfxhHqsHy
                                GoTo gotoSave1111
                            End If
                        ' Range formula: a flat fjfsl points are given when the base also lies
                        ' within fcalcmoneylow to fcalcmoneyhigh. Base 350 with range 200 to 500
                        ' and fjfsl 30 earns 30.
                        Case "按范围"
                            If Ed_bc_GsfxhHqsHy >= fminmoney And Ed_bc_GsfxhHqsHy <= fmaxmoney Then
                                If Ed_bc_GsfxhHqsHy >= fcalcmoneylow And Ed_bc_GsfxhHqsHy <= fcalcmoneyhigh Then
                                    lnAddPoint = fjfsl
                                    strAddQyType = "T"
                                    NeedJF = Ed_bc_GsfxhHqsHy
                                    GoTo gotoSave1111
                                End If
                            End If
                        ' Amount formula: fjfsl points per full fcalcmoney of base, truncated.
                        ' Base 350, fcalcmoney 100 and fjfsl 2 give Fix(7.0) = 7, while a base
                        ' below 100 does not match this rule.
                        Case "按金额"
                            If Ed_bc_GsfxhHqsHy >= fminmoney And Ed_bc_GsfxhHqsHy <= fmaxmoney Then
                                If Ed_bc_GsfxhHqsHy >= fcalcmoney Then
                                    lnAddPoint = CLng(Fix(Ed_bc_GsfxhHqsHy / fcalcmoney * fjfsl))
                                    strAddQyType = "T"
                                    NeedJF = Ed_bc_GsfxhHqsHy
                                    GoTo gotoSave1111
                                End If
                            End If
                    End Select
                ' The same three formulas as for labor, applied to the labor-plus-material base
                ' Ed_bc_GsClfxhHqsHy.
                Case "工时费+材料费"
                    Select Case fyhtj
                        Case "按比率"
                            If Ed_bc_GsClfxhHqsHy >= fminmoney And Ed_bc_GsClfxhHqsHy <= fmaxmoney Then
                                lnAddPoint = CLng(Fix(fjfsl / 100 * Ed_bc_GsClfxhHqsHy))
                                strAddQyType = "T"
                                NeedJF = Ed_bc_GsClfxhHqsHy
                                GoTo gotoSave1111
                            End If
                        Case "按范围"
                            If Ed_bc_GsClfxhHqsHy >= fminmoney And Ed_bc_GsClfxhHqsHy <= fmaxmoney Then
                                If Ed_bc_GsClfxhHqsHy >= fcalcmoneylow And Ed_bc_GsClfxhHqsHy <= fcalcmoneyhigh Then

                                    lnAddPoint = fjfsl
                                    strAddQyType = "T"
                                    NeedJF = Ed_bc_GsClfxhHqsHy
                                    GoTo gotoSave1111
                                End If
                            End If
                        Case "按金额"
                            If Ed_bc_GsClfxhHqsHy >= fminmoney And Ed_bc_GsClfxhHqsHy <= fmaxmoney Then
                                If Ed_bc_GsClfxhHqsHy >= fcalcmoney Then
                                    lnAddPoint = CLng(Fix(Ed_bc_GsClfxhHqsHy / fcalcmoney * fjfsl))
                                    strAddQyType = "T"
                                    NeedJF = Ed_bc_GsClfxhHqsHy
                                    GoTo gotoSave1111
                                End If
                            End If
                    End Select
                ' The same three formulas, applied to the base that also includes sales materials,
                ' Ed_bc_XsfXhqs.
                Case "工时费+材料费+销售金额"
                    Select Case fyhtj
                        Case "按比率"
                            If Ed_bc_XsfXhqs >= fminmoney And Ed_bc_XsfXhqs <= fmaxmoney Then
                                lnAddPoint = CLng(Fix(fjfsl / 100 * Ed_bc_XsfXhqs))
                                strAddQyType = "T"
                                NeedJF = Ed_bc_XsfXhqs
                                GoTo gotoSave1111
                            End If
                        Case "按范围"
                            If Ed_bc_XsfXhqs >= fminmoney And Ed_bc_XsfXhqs <= fmaxmoney Then
                                If Ed_bc_XsfXhqs >= fcalcmoneylow And Ed_bc_XsfXhqs <= fcalcmoneyhigh Then

                                    lnAddPoint = fjfsl
                                    strAddQyType = "T"
                                    NeedJF = Ed_bc_XsfXhqs
                                    GoTo gotoSave1111
                                End If
                            End If
                        Case "按金额"
                            If Ed_bc_XsfXhqs >= fminmoney And Ed_bc_XsfXhqs <= fmaxmoney Then
                                If Ed_bc_XsfXhqs >= fcalcmoney Then
                                    lnAddPoint = CLng(Fix(Ed_bc_XsfXhqs / fcalcmoney * fjfsl))
                                    strAddQyType = "T"
                                    NeedJF = Ed_bc_XsfXhqs
                                    GoTo gotoSave1111
                                End If
                            End If
                    End Select
                ' The same three formulas, applied to the total base Ed_bc_ZjeJf, which starts
                ' from the receivable.
                Case "总金额"
                    Select Case fyhtj
                        Case "按比率"
                            If Ed_bc_ZjeJf >= fminmoney And Ed_bc_ZjeJf <= fmaxmoney Then
                                lnAddPoint = CLng(Fix(fjfsl / 100 * Ed_bc_ZjeJf))
                                strAddQyType = "T"
                                NeedJF = Ed_bc_ZjeJf
                                GoTo gotoSave1111
                            End If
                        Case "按范围"
                            If Ed_bc_ZjeJf >= fminmoney And Ed_bc_ZjeJf <= fmaxmoney Then
                                If Ed_bc_ZjeJf >= fcalcmoneylow And Ed_bc_ZjeJf <= fcalcmoneyhigh Then

                                    lnAddPoint = fjfsl
                                    strAddQyType = "T"
                                    NeedJF = Ed_bc_ZjeJf
                                    GoTo gotoSave1111
                                End If
                            End If
                        Case "按金额"
                            If Ed_bc_ZjeJf >= fminmoney And Ed_bc_ZjeJf <= fmaxmoney Then
                                If Ed_bc_ZjeJf >= fcalcmoney Then
                                    lnAddPoint = CLng(Fix(Ed_bc_ZjeJf / fcalcmoney * fjfsl))
                                    strAddQyType = "T"
                                    NeedJF = Ed_bc_ZjeJf
                                    GoTo gotoSave1111
                                End If
                            End If
                    End Select
            End Select
        Next
' This label is the jump target for a matched rule and also where the loop ends when no rule
' matches. The temporary table is dropped on both paths.
gotoSave1111:
        DropTable("tempJf" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim)
        ' A "钣金油漆" settlement earns no points, whatever rule matched.
        If strJslx = "钣金油漆" Then
            lnAddPoint = 0
            strAddQyType = "F"
            NeedJF = 0
        End If
        ' lnNewPoint is the balance after earning but before the points spent this time. The spent
        ' amount sglcallji is subtracted later, when the member row and the card are written.
        lnNewPoint = lnOldPoint + lnAddPoint
        lnTotalPoint = lnTotalPoint + lnAddPoint
        Dim Ed_bc_Ljfy As Double
        ' Cumulative spend is lnljfy plus this receivable. The text operand is converted to a
        ' number by the addition, so 1200 + "300" gives 1500.
        Ed_bc_Ljfy = lnljfy + Ed_bcyszk.Text.ToString.Trim()

        ' The form texts are converted to Doubles here, and the inserts below use these values.
        Ed_bc_Zje = Ed_bcyszk.Text
        Ed_bc_Gsf = ED_GSF.Text
        Ed_bc_Clf = ED_XLPJJE.Text
        Ed_bc_Xsf = ED_XSPJJE.Text
        Ed_bc_XsfxhHqsHy = tx_ssqthj.Text
        Ed_bc_ZjexhHqsHy = ED_SKJE.Text
        Ed_bc_Gsfxhqs = txtGsyh.Text
        Ed_bc_Clfxhqs = txtclyh.Text
        ' Two document numbers are taken before the transaction starts. strHyCzDjh tags the
        ' card-operation, earned-point and discount rows; txtJsdjh tags the settlement,
        ' package-usage and order rows.
        strHyCzDjh = F_CreatMaxDjh("储值登记")
        txtJsdjh.Text = F_CreatMaxDjh("结算单号")

        Try
            subBeginTransaction()

            ' tb_icjsxx records the card settlement in the database named by gstrSvwName. icdqjf
            ' stores lnNewPoint minus the points used (pNumCardJF), icsjjf the points earned, and
            ' the last value is strClass, inserted without quotes.
            SQLStr = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_icjsxx(ickh,ickhh,icwts,icwxz,icjssj,icljfy,icsjfy,icdqjf,icsjjf,icfjsbz,"
            SQLStr = SQLStr + "icczy,fzje,fgsf,fclf,fxse,fqtf,fjsrq,fyszk,fjsdjh,fxsdjh,fkhh,fwtsh,fwxjs,fclsno)" + vbCrLf
            SQLStr = SQLStr + "values('" & CardNum.Replace("'", "''") & "','" & khh & "','" & txtWtsh.Text.Trim().Replace("'", "''") & "','" + gPara.gstrSSTCODE.Trim + "',"
            SQLStr = SQLStr + "getdate()," & Ed_bc_Ljfy.ToString.Trim() & "," & Ed_bc_Zje.ToString.Trim & "," + (lnNewPoint - pNumCardJF).ToString.Trim() & "," & lnAddPoint.ToString.Trim() & ",'F','"
            SQLStr = SQLStr + gPara.gstrUserName.Trim + "'," & Ed_bc_Zje.ToString.Trim & "," & Ed_bc_Gsf.ToString.Trim & "," & Ed_bc_Clf.ToString.Trim & "," & Ed_bc_Xsf.ToString.Trim & "," & Ed_bc_XsfxhHqsHy.ToString.Trim & ","
            SQLStr = SQLStr + "getdate()," & Ed_bc_ZjexhHqsHy.ToString.Trim & ",'" & txtJsdjh.Text.Trim + "','','" & khh & "','" & txtWtsh.Text.Trim().Replace("'", "''") & "','T'," & strClass & ")"
            subExcuteSQL(SQLStr)
            ' The card-operation row stores the pre-spend balance lnNewPoint in fpoint, the card
            ' balances lnMoney, lnGsmoney and lnDjmoney, the remark plus gift text, and in
            ' fconsumemoney the base NeedJF that produced the points.
            SQLStr = "insert into Tb_card_operate(fmcardno,Foperno,Fopertype,Fdate,Fuser,fcmpno,"
            SQLStr = SQLStr & "fvaliddate,fclsno,fdjh,fpoint,fknmoney,fgsmoney,fdjmoney,fxllx,fgsf,fclf,fxse,fzje,fremark,fdpstType,ftjcs,fconsumemoney)" & vbCrLf
            SQLStr = SQLStr & "values('" & CardNum.Replace("'", "''") & "','" & strHyCzDjh & "','维修保养',getdate(),'" & gPara.gstrUserName.Trim & "','" & gPara.gstrSSTCODE.Trim & "','" & ldValiddate.Trim & "','" & strClass.Trim & "','" & txtJsdjh.Text.Trim & "',"
            SQLStr = SQLStr & lnNewPoint.ToString.Trim & "," & lnMoney.ToString.Trim & "," & lnGsmoney.ToString.Trim & "," & lnDjmoney.ToString.Trim & ","
            SQLStr = SQLStr & "'',"
            SQLStr = SQLStr & Ed_bc_Gsf.ToString.Trim & "," & Ed_bc_Clf.ToString.Trim & "," & Ed_bc_Xsf.ToString.Trim & "," & Ed_bc_Zje.ToString.Trim & ",'" & txtRemark.Text.Trim.Replace("'", "''") & "  " + strJssm_LP.Replace("'", "''") + "','储值',1, " & NeedJF.ToString.Trim & ")"
            subExcuteSQL(SQLStr)

            Dim bolPointQuanExit As Integer = 0
            bolPointQuanExit = 0
            If strAddQyType = "F" Then
                bolPointQuanExit = 0
            Else
                bolPointQuanExit = 1
            End If

            ' Earned points become item "JF000001" in both the flow table and the holdings table,
            ' expiring fyxts days from now. fyxts comes from the matched rule, or from the last
            ' rule read when none matched. Only "维修保养" settlements write these rows.
            If strJslx = "维修保养" Then


                SQLStr = "insert into tb_card_itemdetail_flow(fitemno,fitemname,fdjh,fitemtype,Fmcardno,fczy,fconsumeType,fconsumetime,Fqty,fprice,Fcmpno,flimittype,Fvalidlimit,fopername,flimitdate,fremark)" & vbCrLf
                ' When Pstr_CarMemberYkdc is "T" the plate number is appended to the remark, as in
                ' the package-usage remarks below.
                SQLStr = SQLStr & "values('JF000001','积分','" & strHyCzDjh & "','积分','" & CardNum.Replace("'", "''") & "','" & gPara.gstrUserName.Trim & "','储值',getdate()," & lnAddPoint.ToString.Trim & ",1,'" & gPara.gstrSSTCODE.Trim & "','指定日期','T','维修保养',dateadd(day," & fyxts.ToString.Trim & ",getdate()),'" & IIf(Pstr_CarMemberYkdc = "T", "维修结算积分【" & txtXkpzh.Text.Trim.Replace("'", "''") & "】", "维修结算积分") & "')"
                subExcuteSQL(SQLStr)
                SQLStr = "insert into tb_card_itemdetail(fitemno,fitemname,fdjh,fitemtype,Fmcardno,Fqty,fprice,Fcmpno,flimittype,Fvalidlimit,flimitdate,fremark)" & vbCrLf
                SQLStr = SQLStr & "values('JF000001','积分','" & strHyCzDjh & "','积分','" & CardNum.Replace("'", "''") & "'," & lnAddPoint.ToString.Trim & ",1 ,'" & gPara.gstrSSTCODE.Trim & "','指定日期','T',"
                SQLStr = SQLStr & "dateadd(day," & fyxts.ToString.Trim & ",getdate()),'" & IIf(Pstr_CarMemberYkdc = "T", "维修结算积分【" & txtXkpzh.Text.Trim.Replace("'", "''") & "】", "维修结算积分") & "')"
                subExcuteSQL(SQLStr)

            End If


            '插入打折明细
            SQLStr = "insert into tb_card_discountMx(fmcardno,Fclsno,fcmpno,fpzh,fkhmc,fuser,fdiscountDate,fdiscountDjh,fDjh,fGsMoney,fWxclMoney,fXsclMoney,fDisGsMoney," & vbCrLf
            SQLStr = SQLStr & "fDisWxclMoney,fDisXsclMoney,fdiscountType)" & vbCrLf
            ' The discount detail pairs the original totals tx_gshj, tx_xlclhj and tx_xsclhj with
            ' the charged amounts for labor, repair materials and sales materials.
            SQLStr = SQLStr & "values('" & CardNum.Replace("'", "''") & "','" & strClass & "','" & gPara.gstrSSTCODE.Trim() & "','" & txtXkpzh.Text.Trim.Replace("'", "''") & "','" & TxtXkkhmc.Text.Trim.Replace("'", "''") & "','"
            SQLStr = SQLStr & gPara.gstrUserName.Trim & "',getdate(),'" & strHyCzDjh & "','" & txtJsdjh.Text.Trim & "'," & tx_gshj.Text.ToString.Trim & "," & tx_xlclhj.Text.ToString.Trim & ","
            SQLStr = SQLStr & tx_xsclhj.Text.ToString.Trim & "," & Ed_bc_Gsf.ToString.Trim & "," & Ed_bc_Clf.ToString.Trim & "," & Ed_bc_Xsf.ToString.Trim & ",'维修保养')"
            subExcuteSQL(SQLStr)
            ' Running totals of what the package rows consume. After the loop they lower the
            ' member's labor-coupon, voucher, stored-value and point balances in one update.
            Dim sglcallqys As Double = 0
            Dim sglcalldjqys As Double = 0
            Dim sglcallxssr As Double = 0
            Dim sglcallji As Double = 0
            For intRow As Integer = 0 To DgvCardPack.Rows.Count - 1
                ' Each row with a positive quantity this time reduces its holding row, matched by
                ' ColNo against fno, and adds a flow row with a negative quantity under the
                ' settlement number.
                If Not DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value Is Nothing AndAlso DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim > 0 Then

                    Select Case DgvCardPack.Rows(intRow).Cells("ColXmlb").Value.ToString.Trim
                        Case "工时券"
                            ' Unless PIcCarMemberGSUSE is "T", a labor coupon is reduced by the
                            ' amount used: using all of it sets fqty to 0, and using 40 of 100
                            ' subtracts 40. With the flag "T" the whole coupon is consumed, and
                            ' the full Colxmsl is recorded and deducted.
                            If PIcCarMemberGSUSE <> "T" Then
                                If CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim) Then
                                    ' Each consumed coupon holding row also has its fprice set to
                                    ' 1.
                                    SQLStr = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                                Else
                                    SQLStr = "update tb_card_itemdetail set fprice =1,fqty=fqty-" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & " where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                                End If

                            Else

                                SQLStr = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                            End If
                            subExcuteSQL(SQLStr)
                            SQLStr = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype,"
                            SQLStr = SQLStr + "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)" & vbCrLf
                            SQLStr = SQLStr & "values('" & DgvCardPack.Rows(intRow).Cells("Colpackno").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("ColTcmc").Value.ToString.Trim.Replace("'", "''") & "','"
                            SQLStr = SQLStr & txtJsdjh.Text.Trim & "','" & CardNum.Replace("'", "''") & "','维修保养','" & DgvCardPack.Rows(intRow).Cells("ColXmlb").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("Colitemno").Value.ToString.Trim & "','"
                            If PIcCarMemberGSUSE <> "T" Then
                                SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colxmmc").Value.ToString.Trim.Replace("'", "''") & "',1,(-1)*" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & ",'"
                            Else
                                SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colxmmc").Value.ToString.Trim.Replace("'", "''") & "',1,(-1)*" & DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim & ",'"
                            End If
                            SQLStr = SQLStr & gPara.gstrSSTCODE.Trim & "','兑换','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(intRow).Cells("collimittype").Value.ToString.Trim & "','"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("colYxq").Value.ToString.Trim & "',"
                            ' The flow remark records the amount used this time, plus the plate
                            ' when Pstr_CarMemberYkdc is "T".
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvaliddays").Value.ToString.Trim & ",'" & "单据结算,工时券消费,实抵扣金额:" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & IIf(Pstr_CarMemberYkdc = "T", "【" & txtXkpzh.Text.Trim.Replace("'", "''") & "】", "") & "'," & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(intRow).Cells("ColKjtc").Value.ToString.Trim & ")"
                            subExcuteSQL(SQLStr)
                            If PIcCarMemberGSUSE <> "T" Then
                                ' Adds the same quantity that the flow row recorded, so the
                                ' member's labor-coupon balance falls by exactly what the flow
                                ' shows.
                                sglcallqys = sglcallqys + CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim)
                            Else
                                sglcallqys = sglcallqys + CDbl(DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim)
                            End If
                        Case "代金券"
                            ' Vouchers follow the labor-coupon rules, switched by
                            ' PIcCarMemberDJUSE instead.
                            If PIcCarMemberDJUSE <> "T" Then
                                If CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim) Then
                                    SQLStr = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                                Else
                                    SQLStr = "update tb_card_itemdetail set fprice =1,fqty=fqty-" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & " where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                                End If
                            Else

                                SQLStr = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                            End If
                            subExcuteSQL(SQLStr)
                            SQLStr = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype,"
                            SQLStr = SQLStr + "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)" & vbCrLf
                            SQLStr = SQLStr & "values('" & DgvCardPack.Rows(intRow).Cells("Colpackno").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("ColTcmc").Value.ToString.Trim.Replace("'", "''") & "','"
                            SQLStr = SQLStr & txtJsdjh.Text.Trim & "','" & CardNum.Replace("'", "''") & "','维修保养','" & DgvCardPack.Rows(intRow).Cells("ColXmlb").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("Colitemno").Value.ToString.Trim & "','"
                            If PIcCarMemberDJUSE <> "T" Then
                                SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colxmmc").Value.ToString.Trim.Replace("'", "''") & "',1,(-1)*" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & ",'"
                            Else
                                SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colxmmc").Value.ToString.Trim.Replace("'", "''") & "',1,(-1)*" & DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim & ",'"
                            End If
                            SQLStr = SQLStr & gPara.gstrSSTCODE.Trim & "','兑换','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(intRow).Cells("collimittype").Value.ToString.Trim & "','"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("colYxq").Value.ToString.Trim & "',"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvaliddays").Value.ToString.Trim & ",'" & "单据结算,代金券消费,实抵扣金额:" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & IIf(Pstr_CarMemberYkdc = "T", "【" & txtXkpzh.Text.Trim.Replace("'", "''") & "】", "") & "'," & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(intRow).Cells("ColKjtc").Value.ToString.Trim & ")"
                            subExcuteSQL(SQLStr)
                            If PIcCarMemberDJUSE <> "T" Then
                                sglcalldjqys = sglcalldjqys + CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim)
                            Else
                                sglcalldjqys = sglcalldjqys + CDbl(DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim)
                            End If
                        ' Cash has no whole-item flag and is reduced only by the quantity used. It
                        ' is logged as "消费" and added to sglcallxssr for the stored-value balance.
                        Case "现金"
                            If CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim) Then
                                SQLStr = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                            Else
                                SQLStr = "update tb_card_itemdetail set fprice =1,fqty=fqty-" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & " where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                            End If
                            subExcuteSQL(SQLStr)
                            SQLStr = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype,"
                            SQLStr = SQLStr + "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)"
                            SQLStr = SQLStr & "values('" & DgvCardPack.Rows(intRow).Cells("Colpackno").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("ColTcmc").Value.ToString.Trim.Replace("'", "''") & "','"
                            SQLStr = SQLStr & txtJsdjh.Text.Trim & "','" & CardNum.Replace("'", "''") & "','维修保养','" & DgvCardPack.Rows(intRow).Cells("ColXmlb").Value.ToString.Trim & "','"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colitemno").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("Colxmmc").Value.ToString.Trim.Replace("'", "''") & "',1,(-1)*"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & ",'" & gPara.gstrSSTCODE.Trim & "','消费','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(intRow).Cells("collimittype").Value.ToString.Trim & "','"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("colYxq").Value.ToString.Trim & "',"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvaliddays").Value.ToString.Trim & ",'" & "单据结算,储值消费:" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & IIf(Pstr_CarMemberYkdc = "T", "【" & txtXkpzh.Text.Trim.Replace("'", "''") & "】", "") & "'," & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(intRow).Cells("ColKjtc").Value.ToString.Trim & ")"
                            subExcuteSQL(SQLStr)
                            sglcallxssr = sglcallxssr + CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim)
                        ' Point rows are reduced by the quantity used. The remark shows their
                        ' money value, the quantity times the unit price Colxmdj; for example, 200
                        ' × 0.05 = 10.
                        Case "积分"
                            If CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim) Then
                                SQLStr = "update tb_card_itemdetail set fprice =1,fqty=0 where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                            Else
                                SQLStr = "update tb_card_itemdetail set fprice =1,fqty=fqty-" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & " where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                            End If
                            subExcuteSQL(SQLStr)
                            SQLStr = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype,"
                            SQLStr = SQLStr + "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)" & vbCrLf
                            SQLStr = SQLStr & "values('" & DgvCardPack.Rows(intRow).Cells("Colpackno").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("ColTcmc").Value.ToString.Trim.Replace("'", "''") & "','"
                            SQLStr = SQLStr & txtJsdjh.Text.Trim & "','" & CardNum.Replace("'", "''") & "','维修保养','" & DgvCardPack.Rows(intRow).Cells("ColXmlb").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("Colitemno").Value.ToString.Trim & "','"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colxmmc").Value.ToString.Trim.Replace("'", "''") & "',1,(-1)*" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & ",'"
                            SQLStr = SQLStr & gPara.gstrSSTCODE.Trim & "','兑换','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(intRow).Cells("collimittype").Value.ToString.Trim & "','"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("colYxq").Value.ToString.Trim & "',"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvaliddays").Value.ToString.Trim & ",'" & "单据结算,积分券消费,实抵扣金额:" & (CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim) * CDbl(DgvCardPack.Rows(intRow).Cells("Colxmdj").Value.ToString.Trim)).ToString.Trim & IIf(Pstr_CarMemberYkdc = "T", "【" & txtXkpzh.Text.Trim.Replace("'", "''") & "】", "") & "'," & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(intRow).Cells("ColKjtc").Value.ToString.Trim & ")"
                            subExcuteSQL(SQLStr)
                            sglcallji = sglcallji + CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim)
                        ' Gifts only lower fqty and leave fprice untouched. They are logged with
                        ' price 0 as "套餐项目领取" and add to no balance total.
                        Case "礼品"
                            If CDbl(DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim) = CDbl(DgvCardPack.Rows(intRow).Cells("Colxmsl").Value.ToString.Trim) Then
                                SQLStr = "update tb_card_itemdetail set fqty=0 where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                            Else
                                SQLStr = "update tb_card_itemdetail set fqty=fqty-" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & " where fno=" & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim
                            End If
                            subExcuteSQL(SQLStr)
                            SQLStr = "  insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fopername,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,fczy,flimittype,"
                            SQLStr = SQLStr + "Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc)"
                            SQLStr = SQLStr & "values('" & DgvCardPack.Rows(intRow).Cells("Colpackno").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("ColTcmc").Value.ToString.Trim.Replace("'", "''") & "','"
                            SQLStr = SQLStr & txtJsdjh.Text.Trim & "','" & CardNum.Replace("'", "''") & "','维修保养','" & DgvCardPack.Rows(intRow).Cells("ColXmlb").Value.ToString.Trim & "','"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colitemno").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("Colxmmc").Value.ToString.Trim.Replace("'", "''") & "',0,(-1)*"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & ",'" & gPara.gstrSSTCODE.Trim & "','套餐项目领取','" & gPara.gstrUserName.Trim & "','" & DgvCardPack.Rows(intRow).Cells("collimittype").Value.ToString.Trim & "','"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvalidlimit").Value.ToString.Trim & "','" & DgvCardPack.Rows(intRow).Cells("colYxq").Value.ToString.Trim & "',"
                            SQLStr = SQLStr & DgvCardPack.Rows(intRow).Cells("Colvaliddays").Value.ToString.Trim & ",'" & "单据结算,套餐项目领取:" & DgvCardPack.Rows(intRow).Cells("Colbcsysl").Value.ToString.Trim & IIf(Pstr_CarMemberYkdc = "T", "【" & txtXkpzh.Text.Trim.Replace("'", "''") & "】", "") & "'," & DgvCardPack.Rows(intRow).Cells("ColNo").Value.ToString.Trim & "," & DgvCardPack.Rows(intRow).Cells("ColKjtc").Value.ToString.Trim & ")"
                            subExcuteSQL(SQLStr)
                    End Select
                End If
            Next
            '***************************
            SQLStr = "update tb_card_member set ftotalpoint=ftotalpoint+" & lnAddPoint.ToString.Trim & ",fpoint=" & (lnNewPoint - sglcallji).ToString.Trim & ",fljfy=" & Ed_bc_Ljfy.ToString.Trim & ","
            SQLStr = SQLStr + "fgsmoney=fgsmoney-" & sglcallqys.ToString.Trim & ",fdjmoney=fdjmoney-" & sglcalldjqys.ToString.Trim & ",fmoney=fmoney-" & sglcallxssr.ToString.Trim
            SQLStr = SQLStr + " where fmcardno='" + CardNum.Replace("'", "''") + "' and fcmpno='" + gPara.gstrSSTCODE.Trim + "' "
            ' The member row's cumulative points rise by the earned amount, and fpoint is set to
            ' lnNewPoint minus the points spent. Cumulative spend is replaced, and the three money
            ' balances are lowered by the package totals. For example, an old balance of 100, 20
            ' earned and 50 spent gives fpoint 70.
            subExcuteSQL(SQLStr)
            Dim strMyXkJqz As String
            ' The order's settled flag is "T" only when the collected amount equals the
            ' receivable.
            If Ed_bc_ZjexhHqsHy = Ed_bc_Zje Then
                strMyXkJqz = "T"
            Else
                strMyXkJqz = "F"
            End If
            SQLStr = "Insert Into " & gPara.gstrSvwName.Trim & ".dbo.Tb_JsWts(fjsdjh,fwtsh,fkhh,fkhmc,fpzh,fxsdjh,fywjd,fxlrq,flzrq,fxllx,fgls,fdph,fjgbz,fwxflje,fjqbz,fcllx,ffdjh,fjsrq,ficjsbz," & vbCrLf _
                    & "fzje,fyszk,fgsyhl,fxlclyhl,fxsclyhl,fremark,fcardDjq,fcardGsq,fcardJE,fcardJf) " & vbCrLf _
                    & "Values('" & txtJsdjh.Text.Trim & "','" & txtWtsh.Text.Trim.Replace("'", "''") & "','" & khh.Trim & "','" & TxtXkkhmc.Text.Trim.Replace("'", "''") & "','" & txtXkpzh.Text.Trim.Replace("'", "''") & "','','" & strMyYwjd & "','" & strMyxlrq & "','" _
                    & TxtXklzrq.Text.Trim.Replace("'", "''") & "','" & cmbxllx.Text.Trim.Replace("'", "''") & "'," & strMyGls & ",'" & cmbDph.Text.Trim.Replace("'", "''") & "','" _
                    & "T'," & tx_xlclhj.Text.ToString.Trim & ",'" _
                    & strMyXkJqz & "','" & txtXkcllx.Text.Trim.Replace("'", "''") & "','',getdate(),'T'," _
                    & Ed_bc_Zje.ToString.Trim & "," & Ed_bc_ZjexhHqsHy.ToString.Trim & "," & txtGsyhl.Text.ToString.Trim & "," & txtPjyhl.Text.ToString.Trim & "," & txtXsyhl.Text.ToString.Trim & ",'" & txtRemark.Text.Trim.Replace("'", "''") & "  " + strJssm_LP.Replace("'", "''") + "'," _
                    & pNumCardDJQ.ToString.Trim & "," & pNumCardGSQ.ToString.Trim & "," & pNumCardJE.ToString.Trim & "," & pNumCardJF_JE.ToString.Trim & ")"
            ' Tb_JsWts stores the order header with the charged total, the collected amount, the
            ' discount rates, the remark with gift text, and the four card deduction amounts.
            subExcuteSQL(SQLStr)
            '插入工时券项目内容

            SQLStr = "Insert into " & gPara.gstrSvwName.Trim & ".dbo.Tb_Jszxx(fjsdjh,fwtsh,fxsdjh,fkhh,fkhmc,fpzh,fxllx,fjsyh,fjsrq,fzje,fgsf,fclf,fxse,fqtf,fse,fjsfs,fjsdm,fskje,fkpje," _
                       & "fzxcost,fxlcost,fxscost,fzxxsje,fcardDjq,fcardGsq,fcardJe,fcardJf,fql,fjslx,fyhje," & vbCrLf _
                       & "fyzxcost,fyxlcost,fcardjf_sjsy,fcyzk_gsf,fcyzk_clf)" & vbCrLf _
                       & "Values('" & txtJsdjh.Text.Trim & "','" & txtWtsh.Text.Trim.Replace("'", "''") & "','" & "" & "','" & khh & "','" & TxtXkkhmc.Text.Trim.Replace("'", "''") & "','" & txtXkpzh.Text.Trim.Replace("'", "''") & "','" & "" & "','" _
                       & gPara.gstrUserName.Trim & "',getdate()," _
                       & Ed_bc_Zje.ToString.Trim & "," & Ed_bc_Gsf.ToString.Trim & "," & Ed_bc_Clf.ToString.Trim & "," & Ed_bc_Xsf.ToString.Trim & "," & Ed_bc_XsfxhHqsHy.ToString.Trim & ",0.00,'',''," _
                       & Ed_bc_ZjexhHqsHy.ToString.Trim & "," & "0.00," & tx_gshj.Text.ToString.Trim & "," & tx_xlclhj.Text.ToString.Trim & "," & tx_xsclhj.Text.ToString.Trim & ",0.00," _
                       & pNumCardDJQ.ToString.Trim & "," & pNumCardGSQ.ToString.Trim & "," & pNumCardJE.ToString.Trim & "," & pNumCardJF_JE.ToString.Trim & "," & vbCrLf _
                       & txtql.Text.ToString.Trim & "," & IIf(strJslx = "维修保养", 0, 1) & "," & ED_YHJE.Text.Trim & "," & Ed_bc_Gsfxhqs.ToString.Trim & "," & Ed_bc_Clfxhqs.ToString.Trim & "," & pNumCardJF.ToString.Trim & "," _
                       & Dms_Cy_Wxgsf.ToString.Trim & "," & Dms_Cy_Wxclf.ToString.Trim & ")"

            ' Tb_Jszxx holds the settlement totals. fjslx is 0 for "维修保养" and 1 otherwise. The
            ' actual points used, pNumCardJF, go into fcardjf_sjsy beside their money value
            ' pNumCardJF_JE.
            subExcuteSQL(SQLStr)
            ' Sets the vehicle record's fnewrq to the current server time.
            SQLStr = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_cl set fnewrq=getdate() where fpzh='" + txtXkpzh.Text.Trim.Replace("'", "''") + "' "
            subExcuteSQL(SQLStr)

            ' Runs when the DMS plate is non-empty and differs from the member's plate, ignoring
            ' case, and no vehicle already uses the DMS plate. The operator may then rename the
            ' plate in the vehicle, member and order tables. The text box is updated so that later
            ' printing shows the new plate.
            If txtXkpzh.Text.Trim.ToUpper <> txtDmsPZH.Text.Trim.ToUpper _
            And txtDmsPZH.Text.Trim() <> "" Then
                '检查新旧系统的牌照号是否同步,不同步的话,以新系统为准,更新会员档案
                If CInt(GetScalar("select count(*) as fsl from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh='" + txtDmsPZH.Text.Trim.Replace("'", "''") + "' ")) = 0 Then
                    If MsgBox("会员登记牌照号和新系统不一致,是否和新系统同步?", MsgBoxStyle.Question + vbYesNo + vbDefaultButton2, "系统提示") = vbYes Then

                        SQLStr = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_cl set fpzh='" + txtDmsPZH.Text.Trim.Replace("'", "''") + "' where fpzh='" + txtXkpzh.Text.Trim.Replace("'", "''") + "' "
                        subExcuteSQL(SQLStr)

                        SQLStr = "update tb_card_member set fpzh='" + txtDmsPZH.Text.Trim.Replace("'", "''") + "' " & " where fmcardno='" + CardNum.Replace("'", "''") + "' and fcmpno='" + gPara.gstrSSTCODE.Trim + "' "
                        subExcuteSQL(SQLStr)
                        SQLStr = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_jswts set fpzh='" + txtDmsPZH.Text.Trim.Replace("'", "''") + "' where fpzh='" + txtXkpzh.Text.Trim.Replace("'", "''") + "' "
                        subExcuteSQL(SQLStr)
                        txtXkpzh.Text = txtDmsPZH.Text.Trim

                    End If
                End If
            End If

            ' The card is written only after subEndTransaction. A failed card write only shows a
            ' warning; the database rows written above are not undone.
            subEndTransaction()
            If PIcType = "T" Then
                ' The card stores the balance after points spent, multiplied by 100 and written as
                ' text, so 70 points are written as "7000". Each card type uses its own writer.
                If Not rd_swr4428("PP", 120, 8, ((lnNewPoint - sglcallji) * 100).ToString.Trim, "积分") Then
                    MsgBox("IC卡积分写入失败!", MsgBoxStyle.Exclamation, "系统提示")
                End If
            ElseIf PIcType = "M" Then

                If Not rd_swr4442("PP", 126, 8, ((lnNewPoint - sglcallji) * 100).ToString.Trim, "积分") Then
                    MsgBox("IC卡积分写入失败!", MsgBoxStyle.Exclamation, "系统提示")

                End If

            ElseIf PIcType = "F" Then
                If rf_WriteText(45, ((lnNewPoint - sglcallji) * 100).ToString.Trim) = False Then
                    MsgBox("IC卡积分写入失败!", MsgBoxStyle.Exclamation, "系统提示")
                End If
            End If

            ' The success path shows the points earned, calls Bind_Refresh, and enables the
            ' message button and runs Dxfs only when SendMessage.SendMessage.sn is non-empty.
            lblMsg.Text = "本次积分:" + lnAddPoint.ToString.Trim
            MsgBox("当前会员结算成功!", MsgBoxStyle.Information, "系统提示")

            Bind_Refresh()
            If SendMessage.SendMessage.sn <> "" Then
                btnDxfs.Enabled = True
                Dxfs()
            End If

        Catch ex As Exception

            ' Any exception shows a failure message and logs the exception together with the last
            ' SQL text built, so the statement being assembled or run is recorded. Exit Sub skips
            ' printing and form locking, so the inputs remain editable.
            MsgBox("结算失败!", MsgBoxStyle.Exclamation, "系统提示")

            Call WriteErrorTextNew("会员维修结算", ex.ToString.Trim + SQLStr)

            Exit Sub
        End Try


        ' Printing is offered only when Pstr_Print_XP is "T", and it calls the document-print
        ' handler directly.
        If Pstr_Print_XP = "T" Then
            If MsgBox("确定打印会员结算凭证吗?", MsgBoxStyle.Question + vbYesNo + vbDefaultButton2, "系统提示") = vbYes Then
                Call btnPrint_dj_Click(Nothing, Nothing)
            End If
        End If

        ' Only card types other than "C" close the device here.
        If PIcType <> "C" Then
            rf_closeDevice()
        End If

        ' After a successful settlement the inputs and BtnJS are locked and the print buttons
        ' enabled, so the same order cannot be settled twice from this form.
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
End Class
