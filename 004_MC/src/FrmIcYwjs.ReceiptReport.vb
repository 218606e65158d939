' Builds and previews a FastReport settlement receipt from the current form. Print_fastReport_xp
' loads a report template by file name and fills its named parameters. The values come from the
' form's text boxes, from shop settings read through GetParaValue, from the latest earlier
' settlement for the same plate in the database, and from card balances. The amount fields go into
' one of two parameter sets, chosen by strJslx. Each parameter is set in its own Try, so an
' unreadable value becomes "" for text or "0.00" for amounts and never stops the printout.
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports DBUtility
Imports Icream.ICStaff
Imports Icream.Voucher
Imports FastReport

Partial Public Class FrmIcYwjs
    Inherits FormBasePage

#Region "  "
    ''' <summary>
    ''' reportName is a file name relative to the fastreport folder under the application's startup
    ''' path; it is trimmed, so surrounding spaces are ignored.
    ''' </summary>
    Public Sub Print_fastReport_xp(ByVal reportName As String)
        ' The folder is created only when it is missing; the template below is still read from the
        ' startup path, not from this folder.
        If Not System.IO.Directory.Exists("c:\fastreport") Then
            System.IO.Directory.CreateDirectory("c:\fastreport")
        End If

        ' The report object is created per call and released at the end, so no report state
        ' carries over between printouts.
        Dim report As Report = New Report
        report.Load(Application.StartupPath & "\fastreport\" & reportName.Trim)

        Try
            ' Each parameter follows the same pattern: read and format the value, and if anything
            ' throws, set a neutral fallback so the template always gets a value.
            report.SetParameterValue("strJsddh", txtJsdjh.Text.Trim) ''单号
        Catch ex As Exception
            report.SetParameterValue("strJsddh", "")
        End Try

        Try
            report.SetParameterValue("strhykh", TxtXkIckh.Text.Trim) ''会员卡号
        Catch ex As Exception
            report.SetParameterValue("strhykh", "")
        End Try

        Try
            report.SetParameterValue("strhyjb", TxtXkClass.Text.Trim)
        Catch ex As Exception
            report.SetParameterValue("strhyjb", "")
        End Try

        Try
            report.SetParameterValue("str4s", gPara.gstrSSTNAME.Trim)
        Catch ex As Exception
            report.SetParameterValue("str4s", "")
        End Try

        Try
            ' Shop address and phone numbers come from stored parameters looked up by their
            ' Chinese key names, not from the form.
            report.SetParameterValue("strDz", GetParaValue("地址"))
        Catch ex As Exception
            report.SetParameterValue("strDz", "")
        End Try

        Try
            report.SetParameterValue("str4Sxsdh", GetParaValue("销售电话"))
        Catch ex As Exception
            report.SetParameterValue("str4Sxsdh", "")
        End Try

        Try
            report.SetParameterValue("str4Sfwdh", GetParaValue("电话"))
        Catch ex As Exception
            report.SetParameterValue("str4Sfwdh", "")
        End Try

        Try
            report.SetParameterValue("strxm", TxtXkkhmc.Text.Trim)
        Catch ex As Exception
            report.SetParameterValue("strxm", "")
        End Try

        Try
            report.SetParameterValue("strVIN", txtXkDph.Text.Trim)
        Catch ex As Exception
            report.SetParameterValue("strVIN", "")
        End Try

        Try
            report.SetParameterValue("strbxgsmc", strFbxgsmc_dc)
        Catch ex As Exception
            report.SetParameterValue("strbxgsmc", "")
        End Try

        Try
            report.SetParameterValue("strkhdh", txtxkmobile.Text.Trim)
        Catch ex As Exception
            report.SetParameterValue("strkhdh", "")
        End Try

        Try
            report.SetParameterValue("strcp", txtXkpzh.Text.Trim)
        Catch ex As Exception
            report.SetParameterValue("strcp", "")
        End Try

        Try
            report.SetParameterValue("strcx", txtXkcllx.Text.Trim)
        Catch ex As Exception
            report.SetParameterValue("strcx", "")
        End Try

        Try
            report.SetParameterValue("strfdjh", strFfdjh_dc)
        Catch ex As Exception
            report.SetParameterValue("strfdjh", "")
        End Try

        Try
            '报修对话框
            report.SetParameterValue("strgcrq", IIf(TxtXklzrq.Text.Trim = "1900-01-01", "", TxtXklzrq.Text.Trim))
        Catch ex As Exception
            report.SetParameterValue("strgcrq", "")
        End Try

        Try
            '报修对话框
            report.SetParameterValue("strbxdqrq", IIf(strBxdqsj = "1900-01-01", "", strBxdqsj))
        Catch ex As Exception
            report.SetParameterValue("strbxdqrq", "")
        End Try

        Try
            report.SetParameterValue("strkhdz", strFlxdz_dc)
        Catch ex As Exception
            report.SetParameterValue("strkhdz", "")
        End Try

        ' Finds the latest earlier settlement of the same plate. The settlement number must be
        ' lower than the current one, and rows are sorted by number descending, so top 1 is the
        ' nearest earlier one.
        Dim strSql As String = "select top 1 fgsf,fclf,fzje,convert(char(10),fjsrq,120) as fjsrq,fjslx from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx with(nolock) " & vbCrLf
        ' Single quotes in the typed values are doubled, so a quote in a plate or settlement
        ' number stays inside the SQL string literal.
        strSql += "where fjsdjh<'" & txtJsdjh.Text.Trim.Replace("'", "''") & "' and fpzh='" & txtXkpzh.Text.Trim.Replace("'", "''") & "'" & vbCrLf
        ' Keeps only rows whose fyjsdjh is empty (a NULL fails len()=0) and whose ffjsbz does not
        ' occur in the string 'TtyY1'.
        strSql += " and len(fyjsdjh)=0 and charindex(ffjsbz,'TtyY1')=0 order by fjsdjh desc "
        Dim dtMcY As DataSet = GetDataset(strSql)

        Try
            ' If the query found no earlier settlement, Rows(0) throws and every "_sc" parameter
            ' falls back to blank or "0.00". IIf evaluates both branches, so the row is read
            ' twice.
            report.SetParameterValue("strWxsj_sc", IIf(dtMcY.Tables(0).Rows(0).Item("fjsrq").ToString.Trim = "1900-01-01", "", dtMcY.Tables(0).Rows(0).Item("fjsrq").ToString.Trim))
        Catch ex As Exception
            report.SetParameterValue("strWxsj_sc", "")
        End Try

        Try
            ' "###0.00" gives two decimals and no thousands separator: 1234.5 becomes "1234.50",
            ' and a negative result keeps its minus sign.
            report.SetParameterValue("strWxzje_sc", Format(CDbl(dtMcY.Tables(0).Rows(0).Item("fzje").ToString.Trim), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strWxzje_sc", "0.00")
        End Try

        Try
            report.SetParameterValue("strGsf_sc", Format(CDbl(dtMcY.Tables(0).Rows(0).Item("fgsf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strGsf_sc", "0.00")
        End Try

        Try
            report.SetParameterValue("strClf_sc", Format(CDbl(dtMcY.Tables(0).Rows(0).Item("fclf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strClf_sc", "0.00")
        End Try

        Try
            ' A fjslx of "0" prints as maintenance; any other value, empty included, prints as the
            ' panel-and-paint label.
            report.SetParameterValue("strWxlb_sc", IIf(dtMcY.Tables(0).Rows(0).Item("fjslx").ToString.Trim = "0", "维修保养", "钣金油漆"))
        Catch ex As Exception
            report.SetParameterValue("strWxlb_sc", "")
        End Try

        ' Two parallel parameter sets exist: unsuffixed names for 维修保养 and names ending in "1" for
        ' 钣金油漆. The chosen branch fills its own set and zeroes the other. If strJslx matches
        ' neither, neither set is touched and the template's own defaults remain.
        If strJslx = "维修保养" Then
            Try
                report.SetParameterValue("strGsfy", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strGsfy", "0.00")
            End Try

            Try
                ' Net labour after the labour voucher: ED_GSF 150 minus txt_cardGsq 30 gives
                ' "120.00".
                report.SetParameterValue("strgsfy_ss", Format(CDbl(ED_GSF.Text.Trim) - CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strgsfy_ss", "0.00")
            End Try

            Try
                report.SetParameterValue("strclfy", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strclfy", "0.00")
            End Try

            Try
                ' Material amount minus the cash-voucher deduction held in pNumCardDJQ.
                report.SetParameterValue("strclfy_ss", Format(CDbl(ED_XLPJJE.Text.Trim) - pNumCardDJQ, "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strclfy_ss", "0.00")
            End Try

            Try
                report.SetParameterValue("strqtfy", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strqtfy", "0.00")
            End Try

            Try
                report.SetParameterValue("strqtfy_ss", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strqtfy_ss", "0.00")
            End Try

            Try
                report.SetParameterValue("strzj", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strzj", "0.00")
            End Try

            Try
                ' Amount actually paid: Ed_bcyszk minus txtql plus the card cash used. For
                ' example, 300 - 0.5 + 100 gives "399.50".
                report.SetParameterValue("strzj_ss", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strzj_ss", "0.00")
            End Try

            Try
                report.SetParameterValue("strgsq_dk", Format(CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strgsq_dk", "0.00")
            End Try

            Try
                report.SetParameterValue("strdjq_dk", Format(CDbl(txt_cardDjq.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strdjq_dk", "0.00")
            End Try

            Try
                report.SetParameterValue("strcz_dk", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strcz_dk", "0.00")
            End Try

            Try
                report.SetParameterValue("strgsf_rl", Format(CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strgsf_rl", "0.00")
            End Try

            Try
                report.SetParameterValue("strclf_rl", Format(CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strclf_rl", "0.00")
            End Try

            Try
                ' Labour discount is gross minus net minus labour concession. For example, 200 -
                ' 150 - 20 gives "30.00".
                report.SetParameterValue("strgs_zk", Format(CDbl(tx_gshj.Text.Trim) - CDbl(ED_GSF.Text.Trim) - CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strgs_zk", "0.00")
            End Try

            Try
                report.SetParameterValue("strcl_zk", Format(CDbl(tx_xlclhj.Text.Trim) - CDbl(ED_XLPJJE.Text.Trim) - CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strcl_zk", "0.00")
            End Try

            Try
                ' Format already returns a String, so the extra ToString.Trim changes nothing in
                ' the result.
                report.SetParameterValue("strQl", Format(CDbl(txtql.Text.Trim), "###0.00").ToString.Trim)
            Catch ex As Exception
                report.SetParameterValue("strQl", "0.00")
            End Try

            ' These fixed zeros clear the panel-and-paint set, so a template showing both sets
            ' prints zeros for the unused one.
            report.SetParameterValue("strGsfy1", "0.00")
            report.SetParameterValue("strgsfy_ss1", "0.00")
            report.SetParameterValue("strclfy1", "0.00")
            report.SetParameterValue("strclfy_ss1", "0.00")
            report.SetParameterValue("strqtfy1", "0.00")
            report.SetParameterValue("strqtfy_ss1", "0.00")
            report.SetParameterValue("strzj1", "0.00")
            report.SetParameterValue("strzj_ss1", "0.00")
            report.SetParameterValue("strcz_dk1", "0.00")

            ' strQl1 is cleared together with the other "1" fields.
            report.SetParameterValue("strQl1", "0.00")
        ElseIf strJslx = "钣金油漆" Then
            Try
                report.SetParameterValue("strGsfy1", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strGsfy1", "0.00")
            End Try

            Try
                report.SetParameterValue("strgsfy_ss1", Format(CDbl(ED_GSF.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strgsfy_ss1", "0.00")
            End Try

            Try
                report.SetParameterValue("strclfy1", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strclfy1", "0.00")
            End Try

            Try
                report.SetParameterValue("strclfy_ss1", Format(CDbl(ED_XLPJJE.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strclfy_ss1", "0.00")
            End Try

            Try
                report.SetParameterValue("strqtfy1", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strqtfy1", "0.00")
            End Try

            Try
                report.SetParameterValue("strqtfy_ss1", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strqtfy_ss1", "0.00")
            End Try

            Try
                report.SetParameterValue("strzj1", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strzj1", "0.00")
            End Try

            Try
                ' Same paid-amount formula as the maintenance branch, written to the "1"
                ' parameter.
                report.SetParameterValue("strzj_ss1", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strzj_ss1", "0.00")
            End Try

            Try
                report.SetParameterValue("strcz_dk1", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                report.SetParameterValue("strcz_dk1", "0.00")
            End Try

            Try
                report.SetParameterValue("strQl1", Format(CDbl(txtql.Text.Trim), "###0.00").ToString.Trim)
            Catch ex As Exception
                report.SetParameterValue("strQl1", "0.00")
            End Try

            ' Besides the mirrored fields, this branch also zeroes voucher, concession and
            ' discount parameters that have no "1" counterpart.
            report.SetParameterValue("strGsfy", "0.00")
            report.SetParameterValue("strgsfy_ss", "0.00")
            report.SetParameterValue("strclfy", "0.00")
            report.SetParameterValue("strclfy_ss", "0.00")
            report.SetParameterValue("strqtfy", "0.00")
            report.SetParameterValue("strqtfy_ss", "0.00")
            report.SetParameterValue("strzj", "0.00")
            report.SetParameterValue("strzj_ss", "0.00")
            report.SetParameterValue("strcz_dk", "0.00")
            report.SetParameterValue("strdjq_dk", "0.00")
            report.SetParameterValue("strgsq_dk", "0.00")
            report.SetParameterValue("strgsf_rl", "0.00")
            report.SetParameterValue("strclf_rl", "0.00")
            report.SetParameterValue("strgs_zk", "0.00")
            report.SetParameterValue("strcl_zk", "0.00")
            report.SetParameterValue("strQl", "0.00")
        End If

        Try
            ' Points added by this settlement, taken from lnAddPoint.
            report.SetParameterValue("strbczjjf", Format(CDbl(lnAddPoint), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strbczjjf", "0.00")
        End Try

        Try
            ' The card key passed to GetICMoney is PIcStart followed by the typed card number; the
            ' second argument names the balance kind.
            report.SetParameterValue("strkdhjfye", Format(GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "积分"), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strkdhjfye", "0.00")
        End Try

        Try
            ' strczje is set again below from dtCardNew, so this first value only shows if that
            ' second block also ends up in its fallback.
            report.SetParameterValue("strczje", Format(CDbl(pNumCardJE), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strczje", "0.00")
        End Try

        Try
            report.SetParameterValue("strJF_dk", Format(pNumCardJF, "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strJF_dk", "0.00")
        End Try

        Try
            report.SetParameterValue("strJF_dkje", Format(pNumCardJF_JE, "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strJF_dkje", "0.00")
        End Try

        Try
            report.SetParameterValue("strsydkgsje", Format(GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "工时券"), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strsydkgsje", "0.00")
        End Try

        Try
            ' Card cash shown is sum(fsl) minus the sum of positive fzfje, counting only rows
            ' whose Fitemtype is 现金. When no row matches, Compute returns DBNull: the IIf turns an
            ' empty subtraction into 0.0, while an empty fsl sum throws and gives "0.00". Example:
            ' 500 - 120 gives "380.00".
            report.SetParameterValue("strczje", Format(CDbl(dtCardNew.Compute("sum(fsl)", "Fitemtype='现金'")) - CDbl(IIf(String.IsNullOrEmpty(dtCardNew.Compute("sum(fzfje)", "fzfje>0 and Fitemtype='现金'").ToString), 0.0, dtCardNew.Compute("sum(fzfje)", "fzfje>0 and Fitemtype='现金'"))), "###0.00").ToString)
        Catch ex As Exception
            report.SetParameterValue("strczje", "0.00")
        End Try

        Try
            report.SetParameterValue("strsydkdjq", Format(GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "代金券"), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strsydkdjq", "0.00")
        End Try

        Try
            ' The remark box and strJssm_LP are joined with a space, so the line still has a
            ' trailing space when strJssm_LP is empty.
            report.SetParameterValue("strJssm", txtRemark.Text.Trim & " " & strJssm_LP)
        Catch ex As Exception
            report.SetParameterValue("strJssm", "")
        End Try

        Try
            report.SetParameterValue("strjsy", gPara.gstrUserName.Trim)
        Catch ex As Exception
            report.SetParameterValue("strjsy", "")
        End Try

        Try
            Dim str As String
            ' gsyhl and xlclyhl are turned into percentages as (1 - rate) * 100. For example,
            ' gsyhl 0.15 prints "工时费折扣率:85.00%".
            str = "工时费折扣率:" & Format((1 - gsyhl) * 100, "###0.00") & "%; 材料费折扣率:" & Format((1 - xlclyhl) * 100, "###0.00") & "%;"
            report.SetParameterValue("strzkl", str)
        Catch ex As Exception
            report.SetParameterValue("strzkl", "")
        End Try

        Try
            report.SetParameterValue("stryhfy", Format(CDbl(ED_YHJE.Text.Trim), "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("stryhfy", "0.00")
        End Try

        'Biref:本次优惠金额相同
        Dim dCardJF As Double, dCardDJQ As Double, dCardGSQ As Double, dYhje As Double, dCardQL As Double, dYHHJ As Double
        ' The total concession is the general discount plus the labour voucher, the cash voucher
        ' and the points deduction. txtql is parsed too but not added, yet if it fails to parse,
        ' the whole total falls back to "0.00".
        Try
            dCardGSQ = CDbl(txt_cardGsq.Text.Trim)
            dCardDJQ = CDbl(txt_cardDjq.Text.Trim)
            dYhje = CDbl(ED_YHJE.Text.Trim)
            dCardQL = CDbl(txtql.Text.Trim)
            dCardJF = CDbl(txt_CardJf.Text.Trim)

            ' Example: 20 + 30 + 50 + 10 gives "110.00".
            dYHHJ = dYhje + dCardGSQ + dCardDJQ + dCardJF

            report.SetParameterValue("strbcyhhj", Format(dYHHJ, "###0.00"))
        Catch ex As Exception
            report.SetParameterValue("strbcyhhj", "0.00")
        End Try

        Try
            ' Both times come from GetDateTime: settlement time to the minute, and print time to
            ' the second.
            report.SetParameterValue("strjssj", GetDateTime.ToString("yyyy-MM-dd HH:mm"))
        Catch ex As Exception
            report.SetParameterValue("strjssj", "")
        End Try

        Try
            report.SetParameterValue("strDysj", GetDateTime.ToString("yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            report.SetParameterValue("strDysj", "")
        End Try

        ' Show(True) opens the preview modally, so Dispose runs only after the preview window
        ' closes.
        report.Show(True)
        report.Dispose()
    End Sub

#End Region

End Class
