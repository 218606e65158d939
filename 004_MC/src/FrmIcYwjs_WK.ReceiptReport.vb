' Prints a settlement receipt for the current form through a FastReport template. It loads the
' named template from the fastreport folder under the application start path and copies customer,
' vehicle, card and settlement values from the form's text boxes and fields into report
' parameters. It also queries the vehicle's previous settlement for comparison figures. Each
' parameter is set in its own Try block, so a failed read or conversion writes "" or "0.00" and
' printing goes on. The settlement type in strJslx decides which of two amount parameter sets gets
' real values; the other set is zeroed before the report is shown and disposed.
Imports System.IO

Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

    ''' <summary>
    ''' Takes the template file name, which is trimmed and appended to the fastreport folder path.
    ''' The Load call is not inside a Try, so a missing or unreadable template raises out of the
    ''' method before any parameter is set.
    ''' </summary>
    Public Sub Print_fastReport_xp(ByVal reportName As String)
        If Not Directory.Exists("c:\fastreport") Then
            Directory.CreateDirectory("c:\fastreport")
        End If

        Dim fastreport As New FastReport.Report

        fastreport.Load(Application.StartupPath + "\fastreport\" + reportName.Trim())
        Try
            ' Every text parameter follows the same pattern: the form value is written, or "" if
            ' reading it throws. The template therefore always receives an explicit value for each
            ' parameter this method handles.
            fastreport.SetParameterValue("strJsddh", txtJsdjh.Text.Trim)
        Catch ex As Exception
            fastreport.SetParameterValue("strJsddh", "")
        End Try
        Try
            fastreport.SetParameterValue("strhykh", TxtXkIckh.Text.Trim())
        Catch ex As Exception
            fastreport.SetParameterValue("strhykh", "")
        End Try

        Try
            fastreport.SetParameterValue("strhyjb", TxtXkClass.Text.Trim())
        Catch ex As Exception
            fastreport.SetParameterValue("strhyjb", "")
        End Try

        Try
            fastreport.SetParameterValue("str4s", gPara.gstrSSTNAME.Trim)
        Catch ex As Exception
            fastreport.SetParameterValue("str4s", "")
        End Try

        Try
            ' Shop address and phone numbers come from modPublic.GetParaValue, which is looked up
            ' by the literal key passed in, not from form controls.
            fastreport.SetParameterValue("strDz", modPublic.GetParaValue("地址"))
        Catch ex As Exception
            fastreport.SetParameterValue("strDz", "")
        End Try

        Try
            fastreport.SetParameterValue("str4Sxsdh", modPublic.GetParaValue("销售电话"))
        Catch ex As Exception
            fastreport.SetParameterValue("str4Sxsdh", "")
        End Try

        Try
            fastreport.SetParameterValue("str4Sfwdh", modPublic.GetParaValue("电话"))
        Catch ex As Exception
            fastreport.SetParameterValue("str4Sfwdh", "")
        End Try

        Try
            fastreport.SetParameterValue("strxm", TxtXkkhmc.Text.Trim())
        Catch ex As Exception
            fastreport.SetParameterValue("strxm", "")
        End Try

        Try
            fastreport.SetParameterValue("strVIN", (txtXkDph.Text.Trim))
        Catch ex As Exception
            fastreport.SetParameterValue("strVIN", "")
        End Try

        Try
            fastreport.SetParameterValue("strbxgsmc", (strFbxgsmc_dc))
        Catch ex As Exception
            fastreport.SetParameterValue("strbxgsmc", "")
        End Try

        Try
            fastreport.SetParameterValue("strkhdh", (txtxkmobile.Text.Trim))
        Catch ex As Exception
            fastreport.SetParameterValue("strkhdh", "")
        End Try

        Try
            fastreport.SetParameterValue("strcp", (txtXkpzh.Text.Trim))
        Catch ex As Exception
            fastreport.SetParameterValue("strcp", "")
        End Try

        Try
            fastreport.SetParameterValue("strcx", (txtXkcllx.Text.Trim))
        Catch ex As Exception
            fastreport.SetParameterValue("strcx", "")
        End Try

        Try
            fastreport.SetParameterValue("strfdjh", (strFfdjh_dc))
        Catch ex As Exception
            fastreport.SetParameterValue("strfdjh", "")
        End Try

        Try
            ' "1900-01-01" is treated as "no date" and printed blank; any other text passes
            ' through trimmed.
            fastreport.SetParameterValue("strgcrq", IIf(TxtXklzrq.Text.Trim() = "1900-01-01", "", TxtXklzrq.Text.Trim()))
        Catch ex As Exception
            fastreport.SetParameterValue("strgcrq", "")
        End Try

        Try
            ' strBxdqsj is compared without trimming, so the value matches the sentinel only if it
            ' has no surrounding spaces.
            fastreport.SetParameterValue("strbxdqrq", IIf(strBxdqsj = "1900-01-01", "", strBxdqsj))
        Catch ex As Exception
            fastreport.SetParameterValue("strbxdqrq", "")
        End Try

        Try
            fastreport.SetParameterValue("strkhdz", (strFlxdz_dc))
        Catch ex As Exception
            fastreport.SetParameterValue("strkhdz", "")
        End Try

        Dim strsql As String
        ' Reads the previous settlement for the same plate. It keeps only settlement numbers lower
        ' than the current one, rows with an empty fyjsdjh, and rows whose ffjsbz is not found
        ' inside 'TtyY1'. Sorting descending with top 1 returns the nearest earlier number. Style
        ' 120 cut to char(10) gives the date as yyyy-mm-dd text.
        strsql = "select top 1 fgsf,fclf,fzje,convert(char(10),fjsrq,120) as fjsrq,fjslx from " + gPara.gstrSvwName.Trim() + ".dbo.tb_jszxx with(nolock) " + vbCrLf
        ' Single quotes in the settlement number and plate are doubled so they stay inside the SQL
        ' string literals.
        strsql = strsql + "where fjsdjh<'" + txtJsdjh.Text.Trim.Replace("'", "''") + "' and fpzh='" + txtXkpzh.Text.Trim().Replace("'", "''") + "'" + vbCrLf
        strsql = strsql + " and len(fyjsdjh)=0 and charindex(ffjsbz,'TtyY1')=0 order by fjsdjh desc "
        ' When there is no earlier settlement, Rows(0) throws inside each of the following Try
        ' blocks. All _sc parameters then fall back to "" for text and "0.00" for amounts.
        Dim tmpTable As DataSet = GetDataset(strsql)
        ''给报表赋值
        Try
            fastreport.SetParameterValue("strWxsj_sc", IIf(tmpTable.Tables(0).Rows(0).Item("fjsrq").ToString().Trim() = "1900-01-01", "", tmpTable.Tables(0).Rows(0).Item("fjsrq").ToString().Trim()))
        Catch ex As Exception
            fastreport.SetParameterValue("strWxsj_sc", "")
        End Try

        Try
            ' Amounts are formatted as "###0.00": two decimals, no thousands separator. For
            ' example, 1234.5 becomes "1234.50" and 0.456 becomes "0.46".
            fastreport.SetParameterValue("strWxzje_sc", Format(CDbl(tmpTable.Tables(0).Rows(0).Item("fzje").ToString().Trim()), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strWxzje_sc", "0.00")
        End Try

        Try
            fastreport.SetParameterValue("strGsf_sc", Format(CDbl(tmpTable.Tables(0).Rows(0).Item("fgsf").ToString().Trim()), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strGsf_sc", "0.00")
        End Try

        Try
            fastreport.SetParameterValue("strClf_sc", Format(CDbl(tmpTable.Tables(0).Rows(0).Item("fclf").ToString().Trim()), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strClf_sc", "0.00")
        End Try

        ''工单类型
        Try
            ' An fjslx of "0" maps to the first label. Any other value, including empty, maps to
            ' the second label.
            fastreport.SetParameterValue("strWxlb_sc", IIf(tmpTable.Tables(0).Rows(0).Item("fjslx").ToString().Trim() = "0", "维修保养", "钣金油漆"))
        Catch ex As Exception
            fastreport.SetParameterValue("strWxlb_sc", "")
        End Try

        ' strJslx chooses the parameter set. The first label fills the unsuffixed parameters and
        ' zeroes the "1"-suffixed ones, and the second label does the opposite. If strJslx matches
        ' neither label, none of these amount parameters are set here.
        If strJslx = "维修保养" Then
            Try
                fastreport.SetParameterValue("strGsfy", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strGsfy", "0.00")
            End Try

            Try
                ' Labour actually charged is the labour amount minus the labour voucher. For
                ' example, ED_GSF 300 and txt_cardGsq 50 give "250.00".
                fastreport.SetParameterValue("strgsfy_ss", Format(CDbl(ED_GSF.Text.Trim) - CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strgsfy_ss", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strclfy", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strclfy", "0.00")
            End Try

            Try
                ' Material actually charged subtracts pNumCardDJQ, the numeric field, rather than
                ' the txt_cardDjq text box, which feeds strdjq_dk below.
                fastreport.SetParameterValue("strclfy_ss", Format(CDbl(ED_XLPJJE.Text.Trim) - pNumCardDJQ, "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strclfy_ss", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strqtfy", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strqtfy", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strqtfy_ss", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strqtfy_ss", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strzj", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strzj", "0.00")
            End Try

            Try
                ' Amount actually paid is Ed_bcyszk minus txtql plus pNumCardJE. For example, 500
                ' - 0.5 + 100 gives "599.50". If any of the values fails CDbl, the whole figure
                ' prints as "0.00".
                fastreport.SetParameterValue("strzj_ss", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strzj_ss", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strgsq_dk", Format(CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strgsq_dk", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strdjq_dk", Format(CDbl(txt_cardDjq.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strdjq_dk", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strcz_dk", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strcz_dk", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strgsf_rl", Format(CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strgsf_rl", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strclf_rl", Format(CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strclf_rl", "0.00")
            End Try

            Try
                ' Labour discount is the list total minus the charged labour minus the labour
                ' concession. For example, 400 - 300 - 20 gives "80.00".
                fastreport.SetParameterValue("strgs_zk", Format(CDbl(tx_gshj.Text.Trim) - CDbl(ED_GSF.Text.Trim) - CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strgs_zk", "0.00")
            End Try

            Try
                ' Material discount follows the same rule: tx_xlclhj - ED_XLPJJE - txtclyh.
                fastreport.SetParameterValue("strcl_zk", Format(CDbl(tx_xlclhj.Text.Trim) - CDbl(ED_XLPJJE.Text.Trim) - CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strcl_zk", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strQl", Format(CDbl(txtql.Text.Trim), "###0.00").ToString.Trim)
            Catch ex As Exception
                fastreport.SetParameterValue("strQl", "0.00")
            End Try
            ' The suffixed set is zeroed so template fields meant for the other settlement type
            ' print 0.00 instead of template defaults.
            fastreport.SetParameterValue("strGsfy1", "0.00")
            fastreport.SetParameterValue("strgsfy_ss1", "0.00")
            fastreport.SetParameterValue("strclfy1", "0.00")
            fastreport.SetParameterValue("strclfy_ss1", "0.00")
            fastreport.SetParameterValue("strqtfy1", "0.00")
            fastreport.SetParameterValue("strqtfy_ss1", "0.00")
            fastreport.SetParameterValue("strzj1", "0.00")
            fastreport.SetParameterValue("strzj_ss1", "0.00")
            fastreport.SetParameterValue("strcz_dk1", "0.00")
            fastreport.SetParameterValue("strQl1", "0.00")
        ElseIf strJslx = "钣金油漆" Then
            Try
                fastreport.SetParameterValue("strGsfy1", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strGsfy1", "0.00")
            End Try

            Try
                ' In this branch, labour and material are printed directly from ED_GSF and
                ' ED_XLPJJE, with no voucher deducted. No voucher, concession or discount
                ' parameters exist in the suffixed set.
                fastreport.SetParameterValue("strgsfy_ss1", Format(CDbl(ED_GSF.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strgsfy_ss1", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strclfy1", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strclfy1", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strclfy_ss1", Format(CDbl(ED_XLPJJE.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strclfy_ss1", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strqtfy1", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strqtfy1", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strqtfy_ss1", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strqtfy_ss1", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strzj1", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strzj1", "0.00")
            End Try

            Try
                ' This uses the same paid-amount formula as the unsuffixed strzj_ss.
                fastreport.SetParameterValue("strzj_ss1", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strzj_ss1", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strcz_dk1", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                fastreport.SetParameterValue("strcz_dk1", "0.00")
            End Try

            Try
                fastreport.SetParameterValue("strQl1", Format(CDbl(txtql.Text.Trim), "###0.00").ToString.Trim)
            Catch ex As Exception
                fastreport.SetParameterValue("strQl1", "0.00")
            End Try

            ' The zeroed list here also covers the voucher, concession and discount parameters,
            ' which this branch does not fill.
            fastreport.SetParameterValue("strGsfy", "0.00")
            fastreport.SetParameterValue("strgsfy_ss", "0.00")
            fastreport.SetParameterValue("strclfy", "0.00")
            fastreport.SetParameterValue("strclfy_ss", "0.00")
            fastreport.SetParameterValue("strqtfy", "0.00")
            fastreport.SetParameterValue("strqtfy_ss", "0.00")
            fastreport.SetParameterValue("strzj", "0.00")
            fastreport.SetParameterValue("strzj_ss", "0.00")
            fastreport.SetParameterValue("strcz_dk", "0.00")
            fastreport.SetParameterValue("strdjq_dk", "0.00")
            fastreport.SetParameterValue("strgsq_dk", "0.00")
            fastreport.SetParameterValue("strgsf_rl", "0.00")
            fastreport.SetParameterValue("strclf_rl", "0.00")
            fastreport.SetParameterValue("strgs_zk", "0.00")
            fastreport.SetParameterValue("strcl_zk", "0.00")
            fastreport.SetParameterValue("strQl", "0.00")
        End If

        Try
            fastreport.SetParameterValue("strbczjjf", Format(CDbl(lnAddPoint), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strbczjjf", "0.00")
        End Try
        Try
            ' Card balances are read through modIC.GetICMoney. The full card number is PIcStart
            ' followed by the card text box, and the second argument selects the balance kind.
            fastreport.SetParameterValue("strkdhjfye", Format(modIC.GetICMoney(PIcStart.Trim() + TxtXkIckh.Text.Trim(), "积分"), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strkdhjfye", "0.00")
        End Try

        Try
            fastreport.SetParameterValue("strczje", Format(CDbl(pNumCardJE), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strczje", "0.00")
        End Try
        Try
            ' pNumCardJF and pNumCardJF_JE are formatted without CDbl, so they must already be
            ' numeric or convertible by Format.
            fastreport.SetParameterValue("strJF_dk", Format(pNumCardJF, "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strJF_dk", "0.00")
        End Try
        Try
            fastreport.SetParameterValue("strJF_dkje", Format(pNumCardJF_JE, "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strJF_dkje", "0.00")
        End Try

        Try
            fastreport.SetParameterValue("strsydkgsje", Format(modIC.GetICMoney(PIcStart.Trim() + TxtXkIckh.Text.Trim(), "工时券"), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strsydkgsje", "0.00")
        End Try

        Try
            ' strczje is assigned again in both the Try and Catch of this block, so the value
            ' shown is the one from this block. Money1 is the sum of fsl over the rows matching
            ' Fitemtype. When no row matches, Compute returns DBNull, and the conversion to Double
            ' throws, which leads to "0.00".
            Dim Money1 As Double = dtCardNew.Compute("sum(fsl)", "Fitemtype='现金'")
            ' Money2 sums only positive fzfje values. An empty ToString means the result was
            ' DBNull, which is taken as 0. For example, Money1 1000 and Money2 200 print "800.00".
            Dim Money2 As Double = IIf(String.IsNullOrEmpty(dtCardNew.Compute("sum(fzfje)", "fzfje>0 and Fitemtype='现金'").ToString()), 0.0R, dtCardNew.Compute("sum(fzfje)", "fzfje>0 and Fitemtype='现金'"))
            fastreport.SetParameterValue("strczje", Format(Money1 - Money2, "###0.00").ToString())
        Catch ex As Exception
            fastreport.SetParameterValue("strczje", "0.00")
        End Try

        Try
            fastreport.SetParameterValue("strsydkdjq", Format(modIC.GetICMoney(PIcStart.Trim() + TxtXkIckh.Text.Trim(), "代金券"), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strsydkdjq", "0.00")
        End Try

        Try
            ' The remark and strJssm_LP are joined with one space, so two empty values still give
            ' a single space.
            fastreport.SetParameterValue("strJssm", (txtRemark.Text.Trim + " " + strJssm_LP))
        Catch ex As Exception
            fastreport.SetParameterValue("strJssm", "")
        End Try

        Try
            fastreport.SetParameterValue("strjsy", gPara.gstrUserName.Trim)
        Catch ex As Exception
            fastreport.SetParameterValue("strjsy", "")
        End Try

        Try
            ' Rates are stored as multipliers and shown as a percentage off. For example, gsyhl
            ' 0.9 gives (1 - 0.9) * 100, which prints as "10.00%" after rounding.
            Dim strzkl As String = "工时费折扣率:" + Format(((1 - gsyhl) * 100), "###0.00") + "%; 材料费折扣率:" + Format(((1 - xlclyhl) * 100), "###0.00") + "%;"
            fastreport.SetParameterValue("strzkl", strzkl)
        Catch ex As Exception
            fastreport.SetParameterValue("strzkl", "")
        End Try

        Try
            fastreport.SetParameterValue("stryhfy", Format(CDbl(ED_YHJE.Text.Trim), "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("stryhfy", "0.00")
        End Try

        Try
            Dim zf_gsq As Double = CDbl(txt_cardGsq.Text.Trim) '工时券
            Dim zf_djq As Double = CDbl(txt_cardDjq.Text.Trim) '代金券
            Dim zf_yfhj As Double = CDbl(ED_YHJE.Text.Trim) '优惠金额
            Dim zf_ql As Double = CDbl(txtql.Text.Trim) '抹零金额
            Dim zf_jf As Double = CDbl(txt_CardJf.Text.Trim) '积分
            ' The concession total adds the discount, the two voucher amounts and the points
            ' amount. For example, 20 + 50 + 30 + 10 gives "110.00". All five text boxes, txtql
            ' included, are converted first, so any non-numeric one sends the total to "0.00".
            Dim zf_money As Double = zf_yfhj + zf_gsq + zf_djq + zf_jf
            fastreport.SetParameterValue("strbcyhhj", Format(zf_money, "###0.00"))
        Catch ex As Exception
            fastreport.SetParameterValue("strbcyhhj", "0.00")
        End Try


        Try
            ' GetDateTime is called separately for the two stamps, so they can differ. strjssj
            ' keeps minutes and strDysj keeps seconds.
            fastreport.SetParameterValue("strjssj", GetDateTime().ToString("yyyy-MM-dd HH:mm"))
        Catch ex As Exception
            fastreport.SetParameterValue("strjssj", "")
        End Try

        Try
            fastreport.SetParameterValue("strDysj", GetDateTime().ToString("yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            fastreport.SetParameterValue("strDysj", "")
        End Try
        ' Show(True) displays the report with the modal flag set, and Dispose runs after that call
        ' returns.
        fastreport.Show(True)
        fastreport.Dispose()
    End Sub

End Class
