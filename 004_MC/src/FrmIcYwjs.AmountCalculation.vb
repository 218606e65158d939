' Caculate_Je checks the edited row of DgvCardPack, re-sums the amounts used (Colbcsysl) by
' category (ColXmlb) into the form fields pNumCardGSQ, pNumCardDJQ, pNumCardJE, pNumCardJF and
' pNumCardJF_JE, and then calls Caculate_Je1. Caculate_Je1 combines those totals with the rates
' and fixed discounts in the text boxes to rebuild net labour, repair parts, sales parts, total
' discount and the amount receivable, then applies the rounding mode in Pstr_Jsjd. Caculate_Je1
' reads the pNumCard* fields as they stand, so it gives current figures only after Caculate_Je has
' re-summed the grid. Both methods write their results straight into the form's text boxes.
Imports System.Data.SqlClient
Imports DBUtility
Imports VALRABEX
Partial Public Class FrmIcYwjs
    Inherits FormBasePage

    ''' <summary>
    ''' Validates the edited row, re-totals the card deductions over all rows, then recomputes the
    ''' bill. A failed check resets that row's amount and stops. Any conversion error ends the
    ''' method with a message.
    ''' </summary>
    Public Sub Caculate_Je(ByVal row As Integer)
        ' Caculate_Je1 has no handler of its own, so a conversion error inside it is also caught
        ' and shown by this Catch when it is called from here.
        Try
            Dim i, js As Integer
            ' A blank amount becomes "0.00" so that the CDbl calls that follow, and the totalling
            ' loop, can convert it.
            If Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value.ToString.Trim = "" Then
                Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
            Else

                If CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colbcsysl").Value.ToString.Trim) < 0 Then
                    MsgBox("本次使用金额必须大于0,请校正!!", 48, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                    Exit Sub
                End If
            End If
            ' For "现金" and "代金券" rows, the cap is quantity × unit price. For example, 2 × 50 =
            ' 100, so entering 120 resets the row to 0.00 and stops.
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim = "现金" Then
                If CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colxmsl").Value.ToString.Trim) * CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colxmdj").Value.ToString.Trim) < CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colbcsysl").Value.ToString.Trim) Then
                    MsgBox("本次使用金额不可以大于卡内的金额!", 48, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                    Exit Sub
                End If
            End If
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim = "代金券" Then
                If CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colxmsl").Value.ToString.Trim) * CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colxmdj").Value.ToString.Trim) < CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colbcsysl").Value.ToString.Trim) Then
                    MsgBox("本次使用金额不可以大于卡内的金额!", 48, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                    Exit Sub
                End If
            End If
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim = "工时券" Then
                ' A "工时券" amount is cleared when the net labour in ED_GSF is 0. The method then
                ' goes on without a message, and the cap check below compares against 0.00.
                If CDbl(Me.ED_GSF.Text) = 0 And (CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colbcsysl").Value) = 0) = False Then
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                End If
                If CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colxmsl").Value.ToString.Trim) * CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colxmdj").Value.ToString.Trim) < CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colbcsysl").Value.ToString.Trim) Then
                    MsgBox("本次使用金额不可以大于卡内的金额!", 48, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                    Exit Sub
                End If
            End If
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim = "积分" Then
                ' A "积分" amount is also cleared when labour is 0 and strCardJF_GSQ is "T". The cap
                ' below compares against the raw points in Colxmsl, not against quantity × price.
                If CDbl(Me.ED_GSF.Text) = 0 And Me.strCardJF_GSQ = "T" And ((CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value) = 0) = False) Then
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                End If
                If CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colxmsl").Value.ToString.Trim) < CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colbcsysl").Value.ToString.Trim) Then
                    MsgBox("本次使用积分不可以大于卡内的积分!", 48, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                    Exit Sub
                End If
            End If
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim = "礼品" Then
                If CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colxmsl").Value.ToString.Trim) < CDbl(Me.DgvCardPack.Rows.Item(row).Cells("Colbcsysl").Value.ToString.Trim) Then
                    MsgBox("本次使用礼品不能大于卡内的礼品数!", 48, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                    Exit Sub
                End If
            End If
            ' The boxes and totals are cleared before every row is summed again. An edit to one
            ' row therefore replaces its old contribution instead of being added on top of it.
            Me.txt_cardGsq.Text = "0.00"
            Me.txt_cardGsqDk.Text = "0.00"
            Me.txt_cardDjq.Text = "0.00"
            Me.txt_CardXj.Text = "0.00"
            Me.txt_CardJf.Text = "0.00"
            pNumCardGSQ = 0
            pNumCardDJQ = 0
            pNumCardJE = 0
            pNumCardJF_JE = 0
            pNumCardJF = 0
            js = Me.DgvCardPack.Rows.Count - 1
            With Me.DgvCardPack
                For i = 0 To js

                    If .Rows(i).Cells("ColXmlb").Value().ToString().Trim = "工时券" Then
                        pNumCardGSQ = pNumCardGSQ + CDbl(.Rows(i).Cells("Colbcsysl").Value.ToString().Trim())
                    End If
                    If .Rows(i).Cells("ColXmlb").Value().ToString().Trim = "代金券" Then
                        pNumCardDJQ = pNumCardDJQ + CDbl(.Rows(i).Cells("Colbcsysl").Value.ToString().Trim())
                    End If
                    If .Rows(i).Cells("ColXmlb").Value().ToString().Trim = "现金" Then
                        pNumCardJE = pNumCardJE + CDbl(.Rows(i).Cells("Colbcsysl").Value.ToString().Trim())
                    End If
                    If .Rows(i).Cells("ColXmlb").Value().ToString().Trim = "积分" Then
                        ' The money value of points is points × Colxmdj. For example, 150 points
                        ' at 0.1 adds 15 to pNumCardJF_JE, while pNumCardJF counts the 150 points.
                        pNumCardJF_JE = pNumCardJF_JE + CDbl(.Rows(i).Cells("Colbcsysl").Value.ToString().Trim()) * CDbl(.Rows(i).Cells("Colxmdj").Value.ToString().Trim)
                        pNumCardJF = pNumCardJF + CDbl(.Rows(i).Cells("Colbcsysl").Value.ToString().Trim())
                    End If
                Next
            End With
            ' Integer division by 1 turns the Double into a whole number with VB's Long
            ' conversion, which rounds. For example, 13.6 becomes 14.
            pNumCardJF_JE = pNumCardJF_JE \ 1
            ' When gPara.gstrSSTCODE equals this code, any nonzero points total must be exactly
            ' 200. The method stops here without resetting the row, and the boxes keep the "0.00"
            ' values set above.
            If (gPara.gstrSSTCODE = "74308440" And pNumCardJF > 0 And pNumCardJF <> 200) = True Then
                '--特定站点的特殊要求
                MsgBox("本次使用积分为【" + pNumCardJF.ToString.Trim + "】，使用积分总数必须为 200,请核对!", 48, "系统提示")
                Exit Sub
            End If
            ' With PIcCarMemberGSZK "T", the labour vouchers may not exceed the net labour in
            ' ED_GSF. Otherwise the limit is gross labour minus the fixed labour discount. For
            ' example, tx_gshj 300 and txtGsyh 50 give a limit of 250, so 260 in vouchers is
            ' rejected.
            If (pNumCardGSQ > CDbl(Me.ED_GSF.Text.ToString.Trim) And PIcCarMemberGSZK = "T") = True Then
                MsgBox("使用工时券金额大于本次工时实际金额,请核对!", 48, "系统提示")
                Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                Exit Sub
            ElseIf (pNumCardGSQ > (CDbl(Me.tx_gshj.Text.ToString.Trim) - CDbl(Me.txtGsyh.Text.ToString.Trim)) And PIcCarMemberGSZK = "F" And pNumCardGSQ > 0) = True Then
                MsgBox("使用工时券金额大于本次工时金额,请核对!", 48, "系统提示")
                Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                Exit Sub
            End If
            ' With strCardJF_GSQ "T", the money value of points is added to the vouchers, and the
            ' sum must fit the same labour limit as above.
            If Me.strCardJF_GSQ = "T" Then
                If ((pNumCardGSQ + pNumCardJF_JE) > CDbl(Me.ED_GSF.Text.ToString.Trim) And PIcCarMemberGSZK = "T") = True Then
                    MsgBox("使用工时券金额加积分抵扣金额大于本次工时实际金额,请核对!", 48, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                    Exit Sub
                ElseIf (pNumCardGSQ + pNumCardJF_JE) > (CDbl(tx_gshj.Text.ToString.Trim) - CDbl(Me.txtGsyh.Text.ToString.Trim)) And PIcCarMemberGSZK = "F" And (pNumCardGSQ > 0 Or pNumCardJF_JE > 0) = True Then
                    MsgBox("使用工时券金额加积分抵扣金额大于本次工时实际金额,请核对!", 48, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(0.0, "###0.00")
                    Exit Sub
                End If
            End If
            ' These Double values go into the boxes by implicit conversion, without the "###0.00"
            ' formatting used for txtDkhj.
            Me.txt_cardGsq.Text = pNumCardGSQ
            Me.txt_cardGsqDk.Text = pNumCardGSQ
            Me.txt_cardDjq.Text = pNumCardDJQ '"使用代金券金额
            Me.txt_CardXj.Text = pNumCardJE '"使用现金金额
            Me.txt_CardJf.Text = pNumCardJF_JE

            Me.txtDkhj.Text = Format(pNumCardGSQ + pNumCardDJQ + pNumCardJE + pNumCardJF_JE, "###0.00")
            Caculate_Je1()

        Catch ex As Exception
            MsgBox(ex.Message, 48, "系统提示")
        End Try
    End Sub

    Public Sub Caculate_Je1()
        Dim mCardGsqyh, mCardPjyhl, mCardXsyhl, mCardGsyh, mCardClyh As Double
        ' Each box is formatted to two decimals and then converted back to Double, so every rate
        ' and discount below is already rounded. The rates are used as fractions, for example 0.1
        ' for a tenth.
        mCardGsqyh = Format(CDbl(Me.txtGsyhl.Text.ToString.Trim), "###0.00")
        mCardPjyhl = Format(CDbl(Me.txtPjyhl.Text.ToString.Trim), "###0.00")
        mCardXsyhl = Format(CDbl(Me.txtXsyhl.Text.ToString.Trim), "###0.00")
        mCardGsyh = Format(CDbl(Me.txtGsyh.Text.ToString.Trim), "###0.00")
        mCardClyh = Format(CDbl(Me.txtclyh.Text.ToString.Trim), "###0.00")
        If PIcCarMemberGSZK = "T" Then
            If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
                ' In this mode the rate applies only to the Dms_Cy_Wxgsf part of labour. For
                ' example, 300 − 200 × 0.1 − 20 = 260.
                ED_GSF.Text = Format(CDbl(Me.tx_gshj.Text.ToString.Trim) - Dms_Cy_Wxgsf * mCardGsqyh - mCardGsyh, "###0.00")
            Else
                ' For example, 300 × (1 − 0.1) − 20 = 250.
                ED_GSF.Text = Format((CDbl(Me.tx_gshj.Text.ToString.Trim) * (1 - mCardGsqyh) - mCardGsyh), "###0.00")
            End If
        Else
            If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
                ' Here vouchers and the fixed discount leave the discounted base first, and a base
                ' of zero or less gives no rate discount. For example, with 200 − 100 − 20 = 80,
                ' the result is 300 − 8 − 20 = 272.
                ED_GSF.Text = Format(CDbl(CDbl(Me.tx_gshj.Text.ToString.Trim) - (IIf(Dms_Cy_Wxgsf - pNumCardGSQ - mCardGsyh <= 0, 0, (Dms_Cy_Wxgsf - pNumCardGSQ - mCardGsyh) * mCardGsqyh)) - mCardGsyh), "###0.00")
            Else
                ' For example, with tx_gshj 300, vouchers 100, fixed discount 20 and rate 0.1, the
                ' result is 300 − 18 − 20 = 262.
                ED_GSF.Text = Format(CDbl(Me.tx_gshj.Text.ToString.Trim) - (CDbl(Me.tx_gshj.Text.ToUpper.Trim) - pNumCardGSQ - mCardGsyh) * mCardGsqyh - mCardGsyh, "###0.00")
            End If
        End If
        If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
            ' Repair parts follow the same pattern as labour: the fixed parts discount leaves the
            ' base first, and a base of zero or less gets no rate discount.
            ED_XLPJJE.Text = Format(CDbl(CDbl(Me.tx_xlclhj.Text.ToString.Trim) - (IIf(Dms_Cy_Wxclf - mCardClyh <= 0, 0, (Dms_Cy_Wxclf - mCardClyh) * mCardPjyhl)) - mCardClyh), "###0.00")
        Else
            ED_XLPJJE.Text = Format(CDbl(Me.tx_xlclhj.Text.ToString.Trim) - (CDbl(Me.tx_xlclhj.Text.ToString.Trim) - mCardClyh) * mCardPjyhl - mCardClyh, "###0.00")
        End If
        ED_XSPJJE.Text = Format(CDbl(Me.tx_xsclhj.Text.ToString.Trim) * (1 - mCardXsyhl), "###0.00")
        tx_ssqthj.Text = tx_qthj.Text
        ' Ed_Zje is the gross total of the four amounts before any discount or card use.
        Ed_Zje.Text = Format(CDbl(Me.tx_gshj.Text.ToString.Trim) + CDbl(Me.tx_xlclhj.Text.ToString.Trim) + CDbl(Me.tx_xsclhj.Text.ToString.Trim) + CDbl(Me.tx_qthj.Text.ToString.Trim), "###0.00").ToString.Trim
        ' The receivable is the net of each part minus every card deduction. Vouchers are
        ' subtracted here in full, even where they have already shrunk the labour discount base.
        Ed_bcyszk.Text = Format((CDbl(ED_GSF.Text.ToString.Trim) + CDbl(ED_XLPJJE.Text.ToString.Trim) + CDbl(ED_XSPJJE.Text.ToString.Trim) + CDbl(tx_ssqthj.Text.ToString.Trim) - pNumCardGSQ - pNumCardDJQ - pNumCardJE - pNumCardJF_JE), "###0.00").ToString.Trim
        If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
            ' The total discount must use the same bases as ED_GSF and ED_XLPJJE above. Vouchers
            ' and the fixed labour discount leave the labour base only when PIcCarMemberGSZK is not "T".
            ED_YHJE.Text = Format((mCardGsyh + mCardClyh) + (IIf((Dms_Cy_Wxgsf - IIf(PIcCarMemberGSZK = "T", 0.0, pNumCardGSQ + mCardGsyh)) <= 0, 0, (Dms_Cy_Wxgsf - IIf(PIcCarMemberGSZK = "T", 0.0, pNumCardGSQ + mCardGsyh)) * mCardGsqyh)) + (IIf(Dms_Cy_Wxclf - mCardClyh <= 0, 0, (Dms_Cy_Wxclf - mCardClyh) * mCardPjyhl)) + (CDbl(Me.tx_xsclhj.Text.ToString.Trim) * mCardXsyhl), "###0.00")
        Else
            ED_YHJE.Text = Format((mCardGsyh + mCardClyh) + (CDbl(Me.tx_gshj.Text.ToUpper.Trim) - IIf(PIcCarMemberGSZK = "T", 0.0, pNumCardGSQ + mCardGsyh)) * mCardGsqyh + (CDbl(Me.tx_xlclhj.Text.ToString.Trim) - mCardClyh) * mCardPjyhl + (CDbl(Me.tx_xsclhj.Text.ToString.Trim) * mCardXsyhl), "###0.00")
        End If
        If Pstr_Jsjd = "元" Then
            ' txtql is the part removed by rounding. Format rounds, so it can be negative. For
            ' example, 123.46 with "元" gives 0.46, but 123.56 gives −0.44, and with "角" 123.46
            ' gives −0.04.
            txtql.Text = Format(CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0.00")) - CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0")), "###0.00")
        End If
        If Pstr_Jsjd = "角" Then
            txtql.Text = Format(CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0.00")) - CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0.0")), "###0.00")
        End If
        If Pstr_Jsjd = "分" Then
            ' When Pstr_Jsjd is none of the three values, txtql keeps whatever it already held,
            ' and that value is still subtracted below.
            txtql.Text = "0.00"
        End If
        ' ED_SKJE must be computed before Ed_bcyszk is overwritten on the next line. Otherwise
        ' txtql would be taken off twice.
        ED_SKJE.Text = Format(CDbl(Me.Ed_bcyszk.Text) - CDbl(Me.txtql.Text), "###0.00")
        Me.Ed_bcyszk.Text = Format((CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0.00")) - CDbl(Format(CDbl(txtql.Text), "###0.00"))), "###0.00")
        ' txtDkhj is set again so that callers who use Caculate_Je1 directly also get the current
        ' deduction total. GetKyed runs last, after every amount has been written.
        Me.txtDkhj.Text = Format(pNumCardGSQ + pNumCardDJQ + pNumCardJE + pNumCardJF_JE, "###0.00")
        GetKyed()
    End Sub

End Class
