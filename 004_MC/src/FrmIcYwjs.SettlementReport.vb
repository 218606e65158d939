' Builds and previews the settlement slip for the current settlement from a FastReport template.
' It fills report parameters from the form's text boxes, global settings, the same plate's
' previous settlement, and IC card balances. It then shows the report and disposes it. Each
' parameter is set in its own Try, so a bad conversion or missing value blanks only that field.
' The method relies on form fields such as strJslx, pNumCardJE, pNumCardJF and dtCardNew being
' filled before it is called.
Imports DBUtility

Partial Public Class FrmIcYwjs
    Inherits FormBasePage
#Region "程序主程序"

    Public Sub Print_fastReport()
        If Not System.IO.Directory.Exists("c:\fastreport") Then
            System.IO.Directory.CreateDirectory("c:\fastreport")
        End If

        ' The template is read from the fastreport folder under the application's startup path.
        ' Every parameter name set below must exist in that .frx file.
        Dim rptDoc As New FastReport.Report
        rptDoc.Load(Application.StartupPath & "\fastreport\fst_ywjs.frx")

        ' Text fields fall back to an empty string and money fields to 0.00 when reading or
        ' converting fails. The slip still prints with the remaining values.
        Try
            rptDoc.SetParameterValue("strJsddh", txtJsdjh.Text.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("strJsddh", "")
        End Try
        Try

            rptDoc.SetParameterValue("strhykh", TxtXkIckh.Text.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("strhykh", "")
        End Try
        Try

            rptDoc.SetParameterValue("strhyjb", TxtXkClass.Text.Trim)

        Catch ex As Exception
            rptDoc.SetParameterValue("strhyjb", "")
        End Try
        Try
            rptDoc.SetParameterValue("str4s", gPara.gstrSSTNAME.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("str4s", "")
        End Try
        Try
            rptDoc.SetParameterValue("strDz", GetParaValue("地址"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strDz", "")
        End Try
        Try
            rptDoc.SetParameterValue("str4Sxsdh", GetParaValue("销售电话"))
        Catch ex As Exception
            rptDoc.SetParameterValue("str4Sxsdh", "")
        End Try
        Try
            rptDoc.SetParameterValue("str4Sfwdh", GetParaValue("电话"))
        Catch ex As Exception
            rptDoc.SetParameterValue("str4Sfwdh", "")
        End Try
        Try
            rptDoc.SetParameterValue("strxm", TxtXkkhmc.Text.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("strxm", "")
        End Try
        Try
            rptDoc.SetParameterValue("strVIN", txtXkDph.Text.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("strVIN", "")
        End Try

        Try
            rptDoc.SetParameterValue("strbxgsmc", strFbxgsmc_dc)
        Catch ex As Exception
            rptDoc.SetParameterValue("strbxgsmc", "")
        End Try
        Try
            rptDoc.SetParameterValue("strkhdh", txtxkmobile.Text.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("strkhdh", "")
        End Try
        Try
            rptDoc.SetParameterValue("strcp", txtXkpzh.Text.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("strcp", "")
        End Try
        Try
            rptDoc.SetParameterValue("strcx", txtXkcllx.Text.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("strcx", "")
        End Try
        Try
            rptDoc.SetParameterValue("strfdjh", strFfdjh_dc)
        Catch ex As Exception
            rptDoc.SetParameterValue("strfdjh", "")
        End Try
        Try
            ' 1900-01-01 is treated as "no date" and prints as an empty field rather than a real
            ' date.
            rptDoc.SetParameterValue("strgcrq", IIf(TxtXklzrq.Text.Trim = "1900-01-01", "", TxtXklzrq.Text.Trim))
        Catch ex As Exception
            rptDoc.SetParameterValue("strgcrq", "")
        End Try
        Try
            ' strBxdqsj uses the same 1900-01-01 no-date rule as the licence date above.
            rptDoc.SetParameterValue("strbxdqrq", IIf(strBxdqsj = "1900-01-01", "", strBxdqsj))
        Catch ex As Exception
            rptDoc.SetParameterValue("strbxdqrq", "")
        End Try

        Try
            rptDoc.SetParameterValue("strkhdz", strFlxdz_dc)
        Catch ex As Exception
            rptDoc.SetParameterValue("strkhdz", "")
        End Try
        Dim strSql As String
        ' The query finds the previous settlement for this plate. fjsdjh must be below the current
        ' number, and ordering descending with top 1 keeps the nearest earlier one. Style 120 with
        ' char(10) gives yyyy-mm-dd, which matches the 1900-01-01 check below.
        strSql = "select top 1 fgsf,fclf,fzje,convert(char(10),fjsrq,120) as fjsrq,fjslx from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx with(nolock) " & vbCrLf
        ' Quotes are doubled so the box values stay inside the SQL literals. The less-than test
        ' compares the settlement numbers as strings.
        strSql = strSql & "where fjsdjh<'" & txtJsdjh.Text.Trim.Replace("'", "''") & "' and fpzh='" & txtXkpzh.Text.Trim.Replace("'", "''") & "'" & vbCrLf
        ' Only rows with an empty fyjsdjh are kept. charindex looks for ffjsbz inside 'TtyY1', so
        ' a single-character flag of T, t, y, Y or 1 excludes the row.
        strSql = strSql & " and len(fyjsdjh)=0 and charindex(ffjsbz,'TtyY1')=0 order by fjsdjh desc "
        ' With no earlier settlement the table has no rows. Rows(0) then throws in each of the
        ' following Try blocks, so the previous-visit fields print as empty or 0.00.
        Dim dtP As DataSet = GetDataset(strSql)
        Try
            rptDoc.SetParameterValue("strWxsj_sc", IIf(dtP.Tables(0).Rows(0)("fjsrq").ToString.Trim = "1900-01-01", "", dtP.Tables(0).Rows(0)("fjsrq").ToString.Trim))
        Catch ex As Exception
            rptDoc.SetParameterValue("strWxsj_sc", "")
        End Try

        Try
            ' "###0.00" gives two decimals and no thousands separator, for example 1234.5 becomes
            ' 1234.50 and 0.456 becomes 0.46.
            rptDoc.SetParameterValue("strWxzje_sc", Format(CDbl(dtP.Tables(0).Rows(0)("fzje").ToString.Trim), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strWxzje_sc", "0.00")
        End Try
        Try
            rptDoc.SetParameterValue("strGsf_sc", Format(CDbl(dtP.Tables(0).Rows(0)("fgsf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strGsf_sc", "0.00")
        End Try
        Try
            rptDoc.SetParameterValue("strClf_sc", Format(CDbl(dtP.Tables(0).Rows(0)("fclf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strClf_sc", "0.00")
        End Try

        Try
            ' An fjslx of "0" maps to 维修保养; any other value maps to 钣金油漆.
            rptDoc.SetParameterValue("strWxlb_sc", IIf(dtP.Tables(0).Rows(0)("fjslx").ToString.Trim = "0", "维修保养", "钣金油漆"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strWxlb_sc", "")
        End Try
        ' strJslx picks which of the two parameter sets gets real amounts. The other set is forced
        ' to 0.00. If strJslx matches neither value, neither set is written and those parameters
        ' keep whatever the template holds.
        If strJslx = "维修保养" Then
            Try
                rptDoc.SetParameterValue("strGsfy", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strGsfy", "0.00")
            End Try
            Try
                ' Amount actually charged for labour is the charged labour minus the labour coupon
                ' used, for example 300 - 50 prints 250.00.
                rptDoc.SetParameterValue("strgsfy_ss", Format(CDbl(ED_GSF.Text.Trim) - CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strgsfy_ss", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strclfy", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strclfy", "0.00")
            End Try
            Try
                ' The material deduction here is the field pNumCardDJQ, not the txt_cardDjq box
                ' printed as strdjq_dk below.
                rptDoc.SetParameterValue("strclfy_ss", Format(CDbl(ED_XLPJJE.Text.Trim) - pNumCardDJQ, "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strclfy_ss", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strqtfy", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strqtfy", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strqtfy_ss", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strqtfy_ss", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strzj", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strzj", "0.00")
            End Try
            Try
                ' Amount actually received adds card payment pNumCardJE back after removing txtql,
                ' for example 500 - 0.30 + 100 prints 599.70.
                rptDoc.SetParameterValue("strzj_ss", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strzj_ss", "0.00")
            End Try

            Try
                rptDoc.SetParameterValue("strgsq_dk", Format(CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strgsq_dk", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strdjq_dk", Format(CDbl(txt_cardDjq.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strdjq_dk", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strcz_dk", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strcz_dk", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strgsf_rl", Format(CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strgsf_rl", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strclf_rl", Format(CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strclf_rl", "0.00")
            End Try
            Try
                ' The discount is gross minus charged minus the separate concession, for example
                ' 400 - 300 - 20 prints 80.00. The material line below follows the same pattern.
                rptDoc.SetParameterValue("strgs_zk", Format(CDbl(tx_gshj.Text.Trim) - CDbl(ED_GSF.Text.Trim) - CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strgs_zk", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strcl_zk", Format(CDbl(tx_xlclhj.Text.Trim) - CDbl(ED_XLPJJE.Text.Trim) - CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strcl_zk", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strQl", Format(CDbl(txtql.Text.Trim), "###0.00").ToString.Trim)
            Catch ex As Exception
                rptDoc.SetParameterValue("strQl", "0.00")
            End Try

            ' The 钣金油漆 column set is zeroed so the template shows zeros rather than stale values.
            rptDoc.SetParameterValue("strGsfy1", "0.00")
            rptDoc.SetParameterValue("strgsfy_ss1", "0.00")
            rptDoc.SetParameterValue("strclfy1", "0.00")
            rptDoc.SetParameterValue("strclfy_ss1", "0.00")
            rptDoc.SetParameterValue("strqtfy1", "0.00")
            rptDoc.SetParameterValue("strqtfy_ss1", "0.00")
            rptDoc.SetParameterValue("strzj1", "0.00")
            rptDoc.SetParameterValue("strzj_ss1", "0.00")
            rptDoc.SetParameterValue("strcz_dk1", "0.00")
            rptDoc.SetParameterValue("strQl1", "0.00")
        ElseIf strJslx = "钣金油漆" Then
            Try
                rptDoc.SetParameterValue("strGsfy1", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strGsfy1", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strgsfy_ss1", Format(CDbl(ED_GSF.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strgsfy_ss1", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strclfy1", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strclfy1", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strclfy_ss1", Format(CDbl(ED_XLPJJE.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strclfy_ss1", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strqtfy1", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strqtfy1", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strqtfy_ss1", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strqtfy_ss1", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strzj1", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strzj1", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strzj_ss1", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strzj_ss1", "0.00")
            End Try
            Try
                rptDoc.SetParameterValue("strcz_dk1", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                rptDoc.SetParameterValue("strcz_dk1", "0.00")
            End Try

            Try
                rptDoc.SetParameterValue("strQl1", Format(CDbl(txtql.Text.Trim), "###0.00").ToString.Trim)
            Catch ex As Exception
                rptDoc.SetParameterValue("strQl1", "0.00")
            End Try

            ' The coupon, concession and discount fields have no 钣金油漆 counterpart, so they are
            ' printed as 0.00 for this type.
            rptDoc.SetParameterValue("strGsfy", "0.00")
            rptDoc.SetParameterValue("strgsfy_ss", "0.00")
            rptDoc.SetParameterValue("strclfy", "0.00")
            rptDoc.SetParameterValue("strclfy_ss", "0.00")
            rptDoc.SetParameterValue("strqtfy", "0.00")
            rptDoc.SetParameterValue("strqtfy_ss", "0.00")
            rptDoc.SetParameterValue("strzj", "0.00")
            rptDoc.SetParameterValue("strzj_ss", "0.00")
            rptDoc.SetParameterValue("strcz_dk", "0.00")
            rptDoc.SetParameterValue("strdjq_dk", "0.00")
            rptDoc.SetParameterValue("strgsq_dk", "0.00")
            rptDoc.SetParameterValue("strgsf_rl", "0.00")
            rptDoc.SetParameterValue("strclf_rl", "0.00")
            rptDoc.SetParameterValue("strgs_zk", "0.00")
            rptDoc.SetParameterValue("strcl_zk", "0.00")
            rptDoc.SetParameterValue("strQl", "0.00")
        End If

        Try
            ' lnAddPoint is printed as the points value for this settlement.
            rptDoc.SetParameterValue("strbczjjf", Format(CDbl(lnAddPoint), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strbczjjf", "0.00")
        End Try
        Try
            ' The card key is the PIcStart prefix plus the card number. The same key is used for
            ' the 工时券 and 代金券 balances further down, each queried by its own type name.
            rptDoc.SetParameterValue("strkdhjfye", Format(modIC.GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "积分"), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strkdhjfye", "0.00")
        End Try
        Try
            rptDoc.SetParameterValue("strczje", Format(CDbl(pNumCardJE), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strczje", "0.00")
        End Try

        Try
            rptDoc.SetParameterValue("strJF_dk", Format(pNumCardJF, "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strJF_dk", "0.00")
        End Try

        Try
            rptDoc.SetParameterValue("strJF_dkje", Format(pNumCardJF_JE, "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strJF_dkje", "0.00")
        End Try


        Try
            rptDoc.SetParameterValue("strsydkgsje", Format(modIC.GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "工时券"), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strsydkgsje", "0.00")
        End Try

        Try
            Dim fCashIN, fCashOUT As Double
            ' Printed card cash is the sum of fsl minus the sum of positive fzfje over 现金 rows,
            ' for example 1000 - 200 prints 800.00. Compute returns DBNull when nothing matches.
            ' For fzfje the empty ToString becomes 0, while a DBNull fsl fails the Double
            ' conversion and the catch prints 0.00.
            fCashIN = dtCardNew.Compute("sum(fsl)", "Fitemtype='现金'")
            ' IIf evaluates both branches, so the fzfje Compute runs twice whatever the result.
            fCashOUT = IIf(String.IsNullOrEmpty(dtCardNew.Compute("sum(fzfje)", "fzfje>0 and Fitemtype='现金'").ToString), 0, dtCardNew.Compute("sum(fzfje)", "fzfje>0 and Fitemtype='现金'"))
            rptDoc.SetParameterValue("strczje", Format(fCashIN - fCashOUT, "###0.00").ToString)
        Catch ex As Exception
            rptDoc.SetParameterValue("strczje", "0.00")
        End Try
        Try
            rptDoc.SetParameterValue("strsydkdjq", Format(modIC.GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "代金券"), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strsydkdjq", "0.00")
        End Try

        Try
            ' The remark and strJssm_LP are joined with a single space between them.
            rptDoc.SetParameterValue("strJssm", txtRemark.Text.Trim & " " & strJssm_LP)
        Catch ex As Exception
            rptDoc.SetParameterValue("strJssm", "")
        End Try

        Try
            rptDoc.SetParameterValue("strjsy", gPara.gstrUserName.Trim)
        Catch ex As Exception
            rptDoc.SetParameterValue("strjsy", "")
        End Try
        Try
            Dim strG As String
            ' The printed rate is one minus the concession ratio, for example gsyhl 0.2 gives
            ' 80.00%.
            strG = "工时费折扣率:" & Format((1 - gsyhl) * 100, "###0.00") & "%; " & "材料费折扣率:" & Format((1 - xlclyhl) * 100, "###0.00") & "%;"
            rptDoc.SetParameterValue("strzkl", strG)
        Catch ex As Exception
            rptDoc.SetParameterValue("strzkl", "")
        End Try

        Try
            rptDoc.SetParameterValue("stryhfy", Format(CDbl(ED_YHJE.Text.Trim), "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("stryhfy", "0.00")
        End Try

        Try
            Dim jf_dkje, cz_dkje, dj_dkje, gs_dkje, JFjf_dkje As Double
            ' A non-numeric value in any of these boxes makes CDbl throw, and the whole total
            ' prints as 0.00.
            gs_dkje = CDbl(txt_cardGsq.Text.Trim)
            dj_dkje = CDbl(txt_cardDjq.Text.Trim)
            cz_dkje = CDbl(ED_YHJE.Text.Trim)
            JFjf_dkje = CDbl(txtql.Text.Trim)
            jf_dkje = CDbl(txt_CardJf.Text.Trim)
            '不传实收+会员卡+ 抵用券(代金券)+会员积分(只是折算后积分 并不是抵用金额)
            Dim strG1 As Double = CDbl(cz_dkje) + CDbl(gs_dkje) + CDbl(dj_dkje) + CDbl(jf_dkje)
            ' Example total: 50 + 30 + 20 + 10 prints 110.00.
            rptDoc.SetParameterValue("strbcyhhj", Format(strG1, "###0.00"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strbcyhhj", "0.00")
        End Try
        Try
            ' Settlement time is formatted to minutes and print time to seconds. Both come from
            ' separate GetDateTime calls.
            rptDoc.SetParameterValue("strjssj", GetDateTime().ToString("yyyy-MM-dd HH:mm"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strjssj", "")
        End Try
        Try
            rptDoc.SetParameterValue("strDysj", GetDateTime().ToString("yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            rptDoc.SetParameterValue("strDysj", "")
        End Try

        ' Show with True opens the preview modally. Dispose runs only after the preview window is
        ' closed.
        rptDoc.Show(True)

        rptDoc.Dispose()
    End Sub

#End Region

End Class
