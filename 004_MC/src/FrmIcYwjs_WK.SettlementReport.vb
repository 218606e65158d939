' Fills a FastReport settlement printout for the current settlement document from form fields,
' class-level variables, system parameters and a database lookup, then shows the report.
' Print_fastReport loads the template, sets each report parameter in its own Try/Catch so a
' missing or non-numeric source falls back to a blank or "0.00" instead of stopping the print, and
' branches on strJslx to decide which of two parameter sets carries the amounts. It also queries
' tb_jszxx for the customer's previous settlement of the same plate and reads live card balances
' through modIC.GetICMoney. Form fields and the card-related variables must already hold the
' settled values before it is called.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports DBUtility
Imports System.Data.Sql
Imports BRADETO.BaseFun
Imports System.IO

Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

#Region "   按钮方法 "
    ''' <summary>
    ''' Builds and displays the settlement report; it only reads form and class state and writes
    ''' nothing back, apart from making sure the c:\fastreport folder exists.
    ''' </summary>
    Public Sub Print_fastReport()
        Dim ifolderExists As Boolean
        ' The folder is created only when missing, so repeated prints do not fail on an existing
        ' directory.
        ifolderExists = Directory.Exists("c:\fastreport")
        If Not ifolderExists Then
            Directory.CreateDirectory("c:\fastreport")
        End If
        Dim reportFrx As New FastReport.Report()
        ' The template is loaded from the application's own fastreport subfolder, not from
        ' c:\fastreport, so the .frx file must ship beside the executable.
        reportFrx.Load(Application.StartupPath & "\fastreport\fst_ywjs.frx")
        ''打印主信息
        Try
            ' Every parameter follows the same pattern: try the real value, and if reading or
            ' converting it throws, set an empty string for text fields or "0.00" for amounts.
            reportFrx.SetParameterValue("strJsddh", txtJsdjh.Text.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strJsddh", "")
        End Try
        Try
            reportFrx.SetParameterValue("strhykh", TxtXkIckh.Text.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strhykh", "")
        End Try
        Try
            reportFrx.SetParameterValue("strhyjb", TxtXkClass.Text.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strhyjb", "")
        End Try
        Try
            reportFrx.SetParameterValue("str4s", gPara.gstrSSTNAME.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("str4s", "")
        End Try
        Try
            reportFrx.SetParameterValue("strDz", GetParaValue("地址"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strDz", "")
        End Try
        Try
            reportFrx.SetParameterValue("str4Sxsdh", GetParaValue("销售电话"))
        Catch ex As Exception
            reportFrx.SetParameterValue("str4Sxsdh", "")
        End Try
        Try
            reportFrx.SetParameterValue("str4Sfwdh", GetParaValue("电话"))
        Catch ex As Exception
            reportFrx.SetParameterValue("str4Sfwdh", "")
        End Try
        Try
            reportFrx.SetParameterValue("strxm", TxtXkkhmc.Text.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strxm", "")
        End Try
        Try
            reportFrx.SetParameterValue("strVIN", txtXkDph.Text.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strVIN", "")
        End Try

        Try
            reportFrx.SetParameterValue("strbxgsmc", strFbxgsmc_dc)
        Catch ex As Exception
            reportFrx.SetParameterValue("strbxgsmc", "")
        End Try
        Try
            reportFrx.SetParameterValue("strkhdh", txtxkmobile.Text.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strkhdh", "")
        End Try
        Try
            reportFrx.SetParameterValue("strcp", txtXkpzh.Text.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strcp", "")
        End Try
        Try
            reportFrx.SetParameterValue("strcx", txtXkcllx.Text.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strcx", "")
        End Try
        Try
            reportFrx.SetParameterValue("strfdjh", strFfdjh_dc)
        Catch ex As Exception
            reportFrx.SetParameterValue("strfdjh", "")
        End Try
        Try
            ' "1900-01-01" is treated as an empty-date placeholder and printed as blank; any other
            ' text is passed through unchanged.
            reportFrx.SetParameterValue("strgcrq", IIf(Me.TxtXklzrq.Text.Trim = "1900-01-01", "", Me.TxtXklzrq.Text.Trim))
        Catch ex As Exception
            reportFrx.SetParameterValue("strgcrq", "")
        End Try
        Try
            ' strBxdqsj gets the same placeholder check as the date above.
            reportFrx.SetParameterValue("strbxdqrq", IIf(strBxdqsj = "1900-01-01", "", strBxdqsj))
        Catch ex As Exception
            reportFrx.SetParameterValue("strbxdqrq", "")
        End Try
        Try
            reportFrx.SetParameterValue("strkhdz", strFlxdz_dc)
        Catch ex As Exception
            reportFrx.SetParameterValue("strkhdz", "")
        End Try
        '上次维修时间 
        Dim dbQt As System.Data.DataSet
        Dim strSqlQt As String

        ' Looks up the latest earlier settlement for the same plate: the document number must sort
        ' below the current one, ordered descending with top 1. Dates are converted with style 120
        ' into 10 characters, giving yyyy-mm-dd text that can be compared with the placeholder.
        strSqlQt = "select top 1 fgsf,fclf,fzje,convert(char(10),fjsrq,120) as fjsrq,fjslx from " & gPara.gstrSvwName.Trim() & ".dbo.tb_jszxx with(nolock) " & ControlChars.NewLine
        ' Single quotes are doubled so names or plates containing an apostrophe do not break the
        ' SQL literal.
        strSqlQt = strSqlQt & "where fjsdjh<'" & txtJsdjh.Text.Trim.Replace("'", "''") & "' and fpzh='" & txtXkpzh.Text.Trim.Replace("'", "''") & "'" & ControlChars.NewLine
        ' Keeps only rows with an empty fyjsdjh whose ffjsbz is not found as a substring of
        ' 'TtyY1'.
        strSqlQt = strSqlQt & " and len(fyjsdjh)=0 and charindex(ffjsbz,'TtyY1')=0 order by fjsdjh desc "
        dbQt = GetDataset(strSqlQt)
        Try
            ' When the query returns no rows, Rows(0) throws and every previous-visit parameter
            ' falls back to blank or "0.00"; IIf evaluates both branches, so the throw happens
            ' before the comparison matters.
            reportFrx.SetParameterValue("strWxsj_sc", IIf(dbQt.Tables(0).Rows(0)("fjsrq").ToString.Trim = "1900-01-01", "", dbQt.Tables(0).Rows(0)("fjsrq").ToString.Trim))
        Catch ex As Exception
            reportFrx.SetParameterValue("strWxsj_sc", "")
        End Try
        Try
            ' Amounts use "###0.00": two decimals and no thousands separator, e.g. 1234.5 prints
            ' as 1234.50 and 0.5 as 0.50.
            reportFrx.SetParameterValue("strWxzje_sc", Format(CDbl(dbQt.Tables(0).Rows(0)("fzje").ToString.Trim), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strWxzje_sc", "0.00")
        End Try
        Try
            reportFrx.SetParameterValue("strGsf_sc", Format(CDbl(dbQt.Tables(0).Rows(0)("fgsf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strGsf_sc", "0.00")
        End Try
        Try
            reportFrx.SetParameterValue("strClf_sc", Format(CDbl(dbQt.Tables(0).Rows(0)("fclf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strClf_sc", "0.00")
        End Try
        Try
            ' fjslx "0" maps to "维修保养"; any other non-empty value, including an unexpected one,
            ' maps to "钣金油漆".
            reportFrx.SetParameterValue("strWxlb_sc", IIf(dbQt.Tables(0).Rows(0)("fjslx").ToString.Trim = "0", "维修保养", "钣金油漆"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strWxlb_sc", "")
        End Try

        ' The template has two amount sets: plain names for "维修保养" and names ending in "1" for
        ' "钣金油漆". The active branch fills its own set and zeroes the other. If strJslx matches
        ' neither value, none of these parameters are set here and the template's own values
        ' remain.
        If strJslx = "维修保养" Then
            Try
                reportFrx.SetParameterValue("strGsfy", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strGsfy", "0.00")
            End Try
            Try
                ' Labour actually charged equals discounted labour minus the labour-voucher
                ' deduction, e.g. ED_GSF 300 and txt_cardGsq 50 give 250.00.
                reportFrx.SetParameterValue("strgsfy_ss", Format(CDbl(ED_GSF.Text.Trim) - CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strgsfy_ss", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strclfy", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strclfy", "0.00")
            End Try
            Try
                ' Material deduction comes from the pNumCardDJQ variable, not from the txt_cardDjq
                ' text box used for strdjq_dk below.
                reportFrx.SetParameterValue("strclfy_ss", Format(CDbl(ED_XLPJJE.Text.Trim) - pNumCardDJQ, "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strclfy_ss", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strqtfy", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strqtfy", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strqtfy_ss", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strqtfy_ss", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strzj", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strzj", "0.00")
            End Try
            Try
                ' Total actually paid equals the receivable minus txtql plus the card-paid amount
                ' pNumCardJE, e.g. 500 − 0.30 + 100 = 599.70.
                reportFrx.SetParameterValue("strzj_ss", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strzj_ss", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strgsq_dk", Format(CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strgsq_dk", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strdjq_dk", Format(CDbl(txt_cardDjq.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strdjq_dk", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strcz_dk", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strcz_dk", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strgsf_rl", Format(CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strgsf_rl", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strclf_rl", Format(CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strclf_rl", "0.00")
            End Try

            Try
                ' Labour discount is the gross labour total minus the discounted labour minus the
                ' extra labour reduction, e.g. 400 − 300 − 20 = 80.00. A non-numeric value in any
                ' of the three boxes makes the whole figure 0.00.
                reportFrx.SetParameterValue("strgs_zk", Format(CDbl(tx_gshj.Text.Trim) - CDbl(ED_GSF.Text.Trim) - CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strgs_zk", "0.00")
            End Try
            Try
                ' Material discount is derived the same way from tx_xlclhj, ED_XLPJJE and txtclyh.
                reportFrx.SetParameterValue("strcl_zk", Format(CDbl(tx_xlclhj.Text.Trim) - CDbl(ED_XLPJJE.Text.Trim) - CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strcl_zk", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strQl", Format(CDbl(txtql.Text.Trim), "###0.00").ToString.Trim)
            Catch ex As Exception
                reportFrx.SetParameterValue("strQl", "0.00")
            End Try

            ' Zeroes the "钣金油漆" set so the template does not show stale or default figures for the
            ' inactive type.
            reportFrx.SetParameterValue("strGsfy1", "0.00")
            reportFrx.SetParameterValue("strgsfy_ss1", "0.00")
            reportFrx.SetParameterValue("strclfy1", "0.00")
            reportFrx.SetParameterValue("strclfy_ss1", "0.00")
            reportFrx.SetParameterValue("strqtfy1", "0.00")
            reportFrx.SetParameterValue("strqtfy_ss1", "0.00")
            reportFrx.SetParameterValue("strzj1", "0.00")
            reportFrx.SetParameterValue("strzj_ss1", "0.00")
            reportFrx.SetParameterValue("strcz_dk1", "0.00")
            reportFrx.SetParameterValue("strQl1", "0.00")

        ElseIf strJslx = "钣金油漆" Then
            Try
                reportFrx.SetParameterValue("strGsfy1", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strGsfy1", "0.00")
            End Try
            Try
                ' Unlike the "维修保养" branch, labour and material actually charged here are printed
                ' without subtracting voucher deductions.
                reportFrx.SetParameterValue("strgsfy_ss1", Format(CDbl(ED_GSF.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strgsfy_ss1", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strclfy1", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strclfy1", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strclfy_ss1", Format(CDbl(ED_XLPJJE.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strclfy_ss1", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strqtfy1", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strqtfy1", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strqtfy_ss1", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strqtfy_ss1", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strzj1", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strzj1", "0.00")
            End Try
            Try
                ' Same paid-total formula as strzj_ss, written into the suffixed parameter.
                reportFrx.SetParameterValue("strzj_ss1", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strzj_ss1", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strcz_dk1", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                reportFrx.SetParameterValue("strcz_dk1", "0.00")
            End Try
            Try
                reportFrx.SetParameterValue("strQl1", Format(CDbl(txtql.Text.Trim), "###0.00").ToString.Trim)
            Catch ex As Exception
                reportFrx.SetParameterValue("strQl1", "0.00")
            End Try


            ' Zeroes every plain-named amount, including the voucher, discount and reduction
            ' fields that only the "维修保养" layout fills.
            reportFrx.SetParameterValue("strGsfy", "0.00")
            reportFrx.SetParameterValue("strgsfy_ss", "0.00")
            reportFrx.SetParameterValue("strclfy", "0.00")
            reportFrx.SetParameterValue("strclfy_ss", "0.00")
            reportFrx.SetParameterValue("strqtfy", "0.00")
            reportFrx.SetParameterValue("strqtfy_ss", "0.00")
            reportFrx.SetParameterValue("strzj", "0.00")
            reportFrx.SetParameterValue("strzj_ss", "0.00")
            reportFrx.SetParameterValue("strcz_dk", "0.00")
            reportFrx.SetParameterValue("strdjq_dk", "0.00")
            reportFrx.SetParameterValue("strgsq_dk", "0.00")
            reportFrx.SetParameterValue("strgsf_rl", "0.00")
            reportFrx.SetParameterValue("strclf_rl", "0.00")
            reportFrx.SetParameterValue("strgs_zk", "0.00")
            reportFrx.SetParameterValue("strcl_zk", "0.00")
            reportFrx.SetParameterValue("strQl", "0.00")


        End If
        Try
            reportFrx.SetParameterValue("strbczjjf", Format(CDbl(lnAddPoint), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strbczjjf", "0.00")
        End Try
        Try ''可兑换积分余额
            ' Balances are read live from the card store at print time, keyed by PIcStart
            ' concatenated with the card number, so they reflect whatever has already been posted.
            reportFrx.SetParameterValue("strkdhjfye", Format(modIC.GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "积分"), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strkdhjfye", "0.00")
        End Try
        Try '本次储值金额
            ' This value is provisional; the later strczje block overwrites it with the cash total
            ' from dtCardNew.
            reportFrx.SetParameterValue("strczje", Format(CDbl(pNumCardJE), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strczje", "0.00")
        End Try
        Try ''里程积分 
            ' pNumCardJF and pNumCardJF_JE are formatted directly without CDbl, so they rely on
            ' already being numeric.
            reportFrx.SetParameterValue("strJF_dk", Format(pNumCardJF, "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strJF_dk", "0.00")
        End Try
        Try ''里程积分金额
            reportFrx.SetParameterValue("strJF_dkje", Format(pNumCardJF_JE, "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strJF_dkje", "0.00")
        End Try
        Try ''剩余工时券金额
            reportFrx.SetParameterValue("strsydkgsje", Format(modIC.GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "工时券"), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strsydkgsje", "0.00")
        End Try
        Try ''本次储值金额
            Dim decCzje, decCzyhdk As Double
            ' Sums fsl over cash rows of dtCardNew. With no matching rows Compute returns DBNull,
            ' CDbl throws, and strczje becomes 0.00 rather than keeping the earlier pNumCardJE
            ' value.
            decCzje = CDbl(dtCardNew.Compute("sum(fsl)", "Fitemtype='现金'"))
            ' An empty-string result from the fzfje sum, meaning no positive cash payments, is
            ' treated as 0.0. The printed amount is fsl total minus fzfje total, e.g. 1000 − 200 =
            ' 800.00.
            decCzyhdk = IIf(String.IsNullOrEmpty(dtCardNew.Compute("sum(fzfje)", "fzfje>0 and Fitemtype='现金'").ToString), 0.0, dtCardNew.Compute("sum(fzfje)", "fzfje>0 and Fitemtype='现金'"))
            reportFrx.SetParameterValue("strczje", Format(decCzje - decCzyhdk, "###0.00").ToString)
        Catch ex As Exception
            reportFrx.SetParameterValue("strczje", "0.00")
        End Try
        Try ''剩余代金券金额
            reportFrx.SetParameterValue("strsydkdjq", Format(modIC.GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "代金券"), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strsydkdjq", "0.00")
        End Try
        Try ''结算说明
            ' Appends strJssm_LP after the free-text remark, separated by a single space.
            reportFrx.SetParameterValue("strJssm", txtRemark.Text.Trim & " " & strJssm_LP)
        Catch ex As Exception
            reportFrx.SetParameterValue("strJssm", "")
        End Try
        Try ''结算员
            reportFrx.SetParameterValue("strjsy", gPara.gstrUserName.Trim)
        Catch ex As Exception
            reportFrx.SetParameterValue("strjsy", "")
        End Try
        Try
            Dim strZkl As String

            ' Converts reduction rates into printed discount percentages as (1 − rate) × 100, e.g.
            ' gsyhl 0.1 gives "工时费折扣率:90.00%".
            strZkl = "工时费折扣率:" & Format((1 - gsyhl) * 100, "###0.00") & "%; 材料费折扣率:" & Format((1 - xlclyhl) * 100, "###0.00") & "%;"
            reportFrx.SetParameterValue("strzkl", strZkl)
        Catch ex As Exception
            reportFrx.SetParameterValue("strzkl", "")
        End Try
        Try
            reportFrx.SetParameterValue("stryhfy", Format(CDbl(ED_YHJE.Text.Trim), "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("stryhfy", "0.00")
        End Try
        Try
            ' All five text boxes are parsed inside one Try, so any non-numeric box makes the
            ' whole reduction total 0.00.
            Dim decCardJf, decCardXjdj, decCardXjgs, decCardYhje, decCardXjql, decCardszje As Double
            decCardXjgs = CDbl(txt_cardGsq.Text.Trim)
            decCardXjdj = CDbl(txt_cardDjq.Text.Trim)
            decCardYhje = CDbl(ED_YHJE.Text.Trim)
            decCardXjql = CDbl(txtql.Text.Trim)
            decCardJf = CDbl(Me.txt_CardJf.Text.Trim)
            ' Total reductions equal the discount amount plus labour voucher plus cash voucher
            ' plus points, e.g. 50 + 30 + 20 + 10 = 110.00.
            decCardszje = decCardYhje + decCardXjgs + decCardXjdj + decCardJf
            reportFrx.SetParameterValue("strbcyhhj", Format(decCardszje, "###0.00"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strbcyhhj", "0.00")
        End Try
        Try
            ' GetDateTime is called separately for each timestamp: minute precision here and
            ' second precision for strDysj below, so the two can differ by the time between the
            ' calls.
            reportFrx.SetParameterValue("strjssj", GetDateTime().ToString("yyyy-MM-dd HH:mm"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strjssj", "")
        End Try
        Try
            reportFrx.SetParameterValue("strDysj", GetDateTime().ToString("yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            reportFrx.SetParameterValue("strDysj", "")
        End Try
        ' Every parameter has been set by this point; the report is shown and its resources are
        ' then released by Dispose.
        reportFrx.Show()
        reportFrx.Dispose()
    End Sub
#End Region
End Class
