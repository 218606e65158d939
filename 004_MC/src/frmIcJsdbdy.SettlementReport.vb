' Builds and previews a settlement slip with FastReport for the settlement number typed in
' txtJsdjh. Print_fastReport loads a template, runs one query that joins the settlement header
' with member, vehicle, card-operation and voucher-flow data, and pushes named report parameters
' from that row, from the form's text boxes and from form-level numeric fields. The settlement's
' fjslx value decides which of two parameter sets gets real amounts, while the other set is
' zeroed. A second query then fetches the latest earlier settlement for the same plate for the
' "_sc" parameters, and the report is shown before being disposed.
Imports SDMO = SQLDMO
Imports System.Windows.Forms
Imports MC.modPublic
Imports System.Data.SqlClient
Imports FastReport

Partial Public Class frmIcJsdbdy
    Inherits FormBasePage
#Region "预约结算单"



    Public Sub Print_fastReport()
        If Not System.IO.Directory.Exists("c:\fastreport") Then
            System.IO.Directory.CreateDirectory("c:\fastreport")
        End If
        Dim Reprot As FastReport.Report = New FastReport.Report '创建报表对象 
        ' The template is resolved relative to the executable's folder, and Load runs before any
        ' query, so a missing template stops the method before the database is touched.
        Reprot.Load(Application.StartupPath + "\fastreport\fst_ywjs.frx") '指向设计好的模板文件

        Dim sqlCommand As String
        Dim ds As DataSet
        ' One row is built by string concatenation, and each user-supplied value has its single
        ' quotes doubled before it is embedded as a literal.
        sqlCommand = " select top 1 a.fjsdjh,b.fmcardno as fhykh,c.Fclsname as fhyjb, " & vbCrLf
        sqlCommand = sqlCommand & " a.fkhmc,e.fbxgsmc,b.Flxdh,a.fpzh,e.fdph,e.fcllx,e.ffdjh,convert(char(10),e.flzrq,120) as flzrq,e.flxdz,a.fgsf,a.fclf,a.fqtf, " & vbCrLf
        sqlCommand = sqlCommand & " (a.fgsf+a.fclf+a.fqtf) as fzje,f.fgsf as fgsf_ss,f.fclf as fclf_ss,a.fzje as fzje_ss,g.icsjjf as fsjjf, " & vbCrLf
        sqlCommand = sqlCommand & " g.icdqjf as fljjf,a.fcardje as fczje,a.fcardDjq as fdjq_dk,a.fcardGsq as fgsq_dk,a.fcardje as fcz_dk," & vbCrLf
        ' Remaining balances are computed in SQL: the balance in Tb_card_operate minus what this
        ' settlement used. No voucher flow rows count as zero used; with no Tb_card_operate row
        ' the result is NULL and prints as 0.00.
        sqlCommand = sqlCommand & "f.fgsmoney-isnull(k.fcardGsq,0) as fsyGsq,f.fdjmoney-isnull(m.fcardDjq,0) as fsyDjq,f.fknmoney-a.fcardje as fsyJe,a.fjslx, " & vbCrLf
        sqlCommand = sqlCommand & "convert(char(10),e.fbxdqsj,120) as fbxdqsj,f.fremark,a.fjsyh,convert(char(19),a.fjsrq,120) as fjsrq,a.fyhje " & vbCrLf
        sqlCommand = sqlCommand & " from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx a left join Tb_card_member b on a.fpzh=b.fpzh  " & vbCrLf
        sqlCommand = sqlCommand & " left join Tb_card_class c on b.Fclsno=c.Fclsno " & vbCrLf
        sqlCommand = sqlCommand & " left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl e on a.fpzh=e.fpzh " & vbCrLf
        sqlCommand = sqlCommand & " left join Tb_card_operate f on a.fjsdjh=f.fdjh " & vbCrLf
        sqlCommand = sqlCommand & " left join " & gPara.gstrSvwName.Trim & ".dbo.tb_icjsxx g on a.fjsdjh=g.fjsdjh " & vbCrLf
        ' Each derived table totals the negated fqty per settlement number for one item type on
        ' this card. For example, flow rows of -2 and -1 give 3 used, which the outer select
        ' subtracts from the balance on the Tb_card_operate row.
        sqlCommand = sqlCommand & " left join (select sum(fqty) *(-1)as fcardGsq,fdjh,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
        ' The card number is PIcStart followed by the text in TxtXkIckh, so both must match how
        ' flow rows were written or the join finds nothing.
        sqlCommand = sqlCommand & vbTab & " where fitemtype='工时券' and fmcardno='" & (PIcStart.Trim & TxtXkIckh.Text.Trim).Replace("'", "''") & "'" & vbCrLf
        sqlCommand = sqlCommand & vbTab & "group by fdjh,fcmpno" & vbCrLf
        sqlCommand = sqlCommand & ") AS k on a.fjsdjh=k.fdjh " & vbCrLf
        sqlCommand = sqlCommand & " left join (select sum(fqty) *(-1)as fcardDjq,fdjh,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
        sqlCommand = sqlCommand & vbTab & " where fitemtype='代金券' and fmcardno='" & (PIcStart.Trim & TxtXkIckh.Text.Trim).Replace("'", "''") & "'" & vbCrLf
        sqlCommand = sqlCommand & vbTab & "group by fdjh,fcmpno" & vbCrLf
        sqlCommand = sqlCommand & ") AS m on a.fjsdjh=m.fdjh " & vbCrLf
        ' The settlement number is the only filter. The left joins can multiply rows, for example
        ' several Tb_card_operate rows with the same fdjh, and top 1 without an order keeps just
        ' one of them.
        sqlCommand = sqlCommand & " where a.fjsdjh='" & txtJsdjh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        ds = GetDataset(sqlCommand)
        Try
            ' Each parameter sits in its own Try, so a missing row, empty table or bad value
            ' blanks only that field and the report is still shown.
            Reprot.SetParameterValue("strJsddh", ds.Tables(0).Rows(0).Item("fjsdjh").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strJsddh", "")
        End Try
        Try
            ' The card number printed comes from the text box as typed, not from the fhykh column,
            ' so it appears even when no member row joined.
            Reprot.SetParameterValue("strhykh", Me.TxtXkIckh.Text.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strhykh", "")
        End Try
        Try
            Reprot.SetParameterValue("strhyjb", ds.Tables(0).Rows(0).Item("fhyjb").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strhyjb", "")
        End Try
        Try
            Reprot.SetParameterValue("str4s", gPara.gstrSSTNAME.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("str4s", "")
        End Try

        Try
            ' Address and phone numbers come from program parameters through GetParaValue, and
            ' each falls back to blank independently.
            Reprot.SetParameterValue("strDz", modPublic.GetParaValue("地址"))
        Catch ex As Exception
            Reprot.SetParameterValue("strDz", "")
        End Try
        Try
            Reprot.SetParameterValue("str4Sxsdh", modPublic.GetParaValue("销售电话"))
        Catch ex As Exception
            Reprot.SetParameterValue("str4Sxsdh", "")
        End Try
        Try
            Reprot.SetParameterValue("str4Sfwdh", modPublic.GetParaValue("电话"))
        Catch ex As Exception
            Reprot.SetParameterValue("str4Sfwdh", "")
        End Try

        Try
            Reprot.SetParameterValue("strxm", ds.Tables(0).Rows(0).Item("fkhmc").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strxm", "")
        End Try
        Try
            Reprot.SetParameterValue("strVIN", ds.Tables(0).Rows(0).Item("fdph").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strVIN", "")
        End Try
        Try
            Reprot.SetParameterValue("strbxgsmc", ds.Tables(0).Rows(0).Item("fbxgsmc").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strbxgsmc", "")
        End Try
        Try
            Reprot.SetParameterValue("strkhdh", ds.Tables(0).Rows(0).Item("Flxdh").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strkhdh", "")
        End Try
        Try
            Reprot.SetParameterValue("strcp", ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strcp", "")
        End Try
        Try
            Reprot.SetParameterValue("strcx", ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strcx", "")
        End Try
        Try
            Reprot.SetParameterValue("strfdjh", ds.Tables(0).Rows(0).Item("ffdjh").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strfdjh", "")
        End Try
        Try
            ' convert(...,120) yields yyyy-mm-dd text, and 1900-01-01, the SQL Server value for a
            ' zero datetime, is treated as no date and printed blank.
            Reprot.SetParameterValue("strgcrq", IIf(ds.Tables(0).Rows(0).Item("flzrq").ToString.Trim = "1900-01-01", "", ds.Tables(0).Rows(0).Item("flzrq").ToString.Trim))
        Catch ex As Exception
            Reprot.SetParameterValue("strgcrq", "")
        End Try
        Try
            Reprot.SetParameterValue("strbxdqrq", IIf(ds.Tables(0).Rows(0).Item("fbxdqsj").ToString.Trim = "1900-01-01", "", ds.Tables(0).Rows(0).Item("fbxdqsj").ToString.Trim))
        Catch ex As Exception
            Reprot.SetParameterValue("strbxdqrq", "")
        End Try
        Try
            Reprot.SetParameterValue("strkhdz", ds.Tables(0).Rows(0).Item("flxdz").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strkhdz", "")
        End Try
        ' Unlike the fields above, this read has no Try, so an empty result raises out of the
        ' method here before the report is shown. The value "0" fills the unsuffixed amount
        ' parameters; any other value fills the "1"-suffixed ones.
        If ds.Tables(0).Rows(0).Item("fjslx").ToString.Trim = "0" Then
            Try
                ' CType on an empty or non-numeric text throws, which the Catch turns into 0.00.
                ' The format "###0.00" gives two decimals with no grouping, for example 1234.5
                ' prints as 1234.50.
                Reprot.SetParameterValue("strGsfy", Format(CType(tx_gshj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strGsfy", "0.00")
            End Try
            Try
                ' Actual labour is the labour amount less the labour voucher used, for example 300
                ' - 50 prints 250.00.
                Reprot.SetParameterValue("strgsfy_ss", Format(CType(ED_GSF.Text.Trim, Double) - CType(txt_cardGsq.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strgsfy_ss", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strclfy", Format(CType(tx_xlclhj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strclfy", "0.00")
            End Try
            Try
                ' Material actual subtracts the form field pNumCardDJQ, not the txt_cardDjq box
                ' printed as strdjq_dk, so the two can differ if they are not kept in step.
                Reprot.SetParameterValue("strclfy_ss", Format(CType(ED_XLPJJE.Text.Trim, Double) - pNumCardDJQ, "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strclfy_ss", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strqtfy", Format(CType(tx_qthj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strqtfy", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strqtfy_ss", Format(CType(tx_ssqthj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strqtfy_ss", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strzj", Format(CType(Ed_Zje.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strzj", "0.00")
            End Try
            Try
                ' Actual total is receivable minus txtql plus pNumCardJE, for example 500 - 0.4 +
                ' 100 prints 599.60.
                Reprot.SetParameterValue("strzj_ss", Format(CType(Ed_bcyszk.Text.Trim, Double) - CType(txtql.Text.Trim, Double) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strzj_ss", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strgsq_dk", Format(CType(txt_cardGsq.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strgsq_dk", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strdjq_dk", Format(CType(txt_cardDjq.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strdjq_dk", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strcz_dk", Format(CType(txt_CardXj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strcz_dk", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strgsf_rl", Format(CType(txtGsyh.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strgsf_rl", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strclf_rl", Format(CType(txtclyh.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strclf_rl", "0.00")
            End Try
            Try
                ' The discount is the labour total minus charged labour minus the labour
                ' concession, for example 400 - 300 - 20 prints 80.00. A failure in any of the
                ' three boxes prints 0.00.
                Reprot.SetParameterValue("strgs_zk", Format(CType(tx_gshj.Text.Trim, Double) - CType(ED_GSF.Text.Trim, Double) - CType(txtGsyh.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strgs_zk", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strcl_zk", Format(CType(tx_xlclhj.Text.Trim, Double) - CType(ED_XLPJJE.Text.Trim, Double) - CType(txtclyh.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strcl_zk", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strQl", Format(CType(txtql.Text.Trim, Double), "###0.00").ToString.Trim)
            Catch ex As Exception
                Reprot.SetParameterValue("strQl", "0.00")
            End Try
            ' The "1" set is forced to zero so the template shows amounts only in the column for
            ' this settlement type.
            Reprot.SetParameterValue("strGsfy1", "0.00")
            Reprot.SetParameterValue("strgsfy_ss1", "0.00")
            Reprot.SetParameterValue("strclfy1", "0.00")
            Reprot.SetParameterValue("strclfy_ss1", "0.00")
            Reprot.SetParameterValue("strqtfy1", "0.00")
            Reprot.SetParameterValue("strqtfy_ss1", "0.00")
            Reprot.SetParameterValue("strzj1", "0.00")
            Reprot.SetParameterValue("strzj_ss1", "0.00")

            Reprot.SetParameterValue("strcz_dk1", "0.00")
            Reprot.SetParameterValue("strQl1", "0.00")


        Else
            ' In this branch the actual labour and material amounts are printed as entered, with
            ' no voucher subtraction, unlike the "0" branch.
            Try
                Reprot.SetParameterValue("strGsfy1", Format(CType(tx_gshj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strGsfy1", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strgsfy_ss1", Format(CType(ED_GSF.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strgsfy_ss1", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strclfy1", Format(CType(tx_xlclhj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strclfy1", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strclfy_ss1", Format(CType(ED_XLPJJE.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strclfy_ss1", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strqtfy1", Format(CType(tx_qthj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strqtfy1", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strqtfy_ss1", Format(CType(tx_ssqthj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strqtfy_ss1", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strzj1", Format(CType(Ed_Zje.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strzj1", "0.00")
            End Try
            Try
                ' Uses the same formula as strzj_ss, so both layouts agree on the actual total for
                ' the same form values.
                Reprot.SetParameterValue("strzj_ss1", Format(CType(Ed_bcyszk.Text.Trim, Double) - CType(txtql.Text.Trim, Double) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strzj_ss1", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strcz_dk1", Format(CType(txt_CardXj.Text.Trim, Double), "###0.00"))
            Catch ex As Exception
                Reprot.SetParameterValue("strcz_dk1", "0.00")
            End Try
            Try
                Reprot.SetParameterValue("strQl1", Format(CType(txtql.Text.Trim, Double), "###0.00").ToString.Trim)
            Catch ex As Exception
                Reprot.SetParameterValue("strQl1", "0.00")
            End Try

            ' Every unsuffixed parameter the other branch sets is zeroed here, including the
            ' voucher, concession and discount fields, which have no "1" counterparts.
            Reprot.SetParameterValue("strGsfy", "0.00")
            Reprot.SetParameterValue("strgsfy_ss", "0.00")
            Reprot.SetParameterValue("strclfy", "0.00")
            Reprot.SetParameterValue("strclfy_ss", "0.00")
            Reprot.SetParameterValue("strqtfy", "0.00")
            Reprot.SetParameterValue("strqtfy_ss", "0.00")
            Reprot.SetParameterValue("strzj", "0.00")
            Reprot.SetParameterValue("strzj_ss", "0.00")

            Reprot.SetParameterValue("strcz_dk", "0.00")
            Reprot.SetParameterValue("strdjq_dk", "0.00")
            Reprot.SetParameterValue("strgsq_dk", "0.00")
            Reprot.SetParameterValue("strgsf_rl", "0.00")
            Reprot.SetParameterValue("strclf_rl", "0.00")
            Reprot.SetParameterValue("strgs_zk", "0.00")
            Reprot.SetParameterValue("strcl_zk", "0.00")

            Reprot.SetParameterValue("strQl", "0.00")

        End If
        Try
            ' These come from tb_icjsxx. A NULL column gives empty text through ToString, the
            ' conversion throws, and 0.00 is printed.
            Reprot.SetParameterValue("strbczjjf", Format(CType(ds.Tables(0).Rows(0).Item("fsjjf").ToString.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strbczjjf", "0.00")
        End Try
        Try
            Reprot.SetParameterValue("strkdhjfye", Format(CType(ds.Tables(0).Rows(0).Item("fljjf").ToString.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strkdhjfye", "0.00")
        End Try
        Try
            Reprot.SetParameterValue("strJF_dk", Format(pNumCardJF, "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strJF_dk", "0.00")
        End Try
        Try
            Reprot.SetParameterValue("strJF_dkje", Format(pNumCardJF_JE, "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strJF_dkje", "0.00")
        End Try
        Try
            ' Column lookup falls back to a case-insensitive match, so fsyJE finds the fsyJe
            ' alias. When no Tb_card_operate row joined, the balance is NULL and prints 0.00.
            Reprot.SetParameterValue("strczje", Format(CType(ds.Tables(0).Rows(0).Item("fsyJE").ToString.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strczje", "0.00")
        End Try
        Try
            Reprot.SetParameterValue("strsydkgsje", Format(CType(ds.Tables(0).Rows(0).Item("fsyGsq").ToString.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strsydkgsje", "0.00")
        End Try
        Try
            Reprot.SetParameterValue("strsydkdjq", Format(CType(ds.Tables(0).Rows(0).Item("fsyDjq").ToString.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strsydkdjq", "0.00")
        End Try
        Try
            ' The settlement remark is taken from the form, not from the database row.
            Reprot.SetParameterValue("strJssm", Me.txtRemark.Text.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strJssm", "")
        End Try
        Try
            Reprot.SetParameterValue("strjsy", ds.Tables(0).Rows(0).Item("fjsyh").ToString.Trim)
        Catch ex As Exception
            Reprot.SetParameterValue("strjsy", "")
        End Try
        Try

            ' Rates are stored as concession fractions and printed as the remaining percentage,
            ' for example gsyhl 0.1 gives 90.00%.
            Dim strzkl As String = "工时费折扣率:" & Format(((1 - gsyhl) * 100), "###0.00") & "%; 材料费折扣率:" & Format(((1 - xlclyhl) * 100), "###0.00") & "%;"
            Reprot.SetParameterValue("strzkl", strzkl)

        Catch ex As Exception
            Reprot.SetParameterValue("strzkl", "")
        End Try
        Try
            Reprot.SetParameterValue("stryhfy", Format(CType(ED_YHJE.Text.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("stryhfy", "0.00")
        End Try

        Try
            ' All five boxes are parsed in one Try, so if any one fails to parse, the whole
            ' concession total prints 0.00 rather than a partial sum.
            Dim dGSQ, dDJQ, dYHJE, dQL, dJF, dAllYH As Double
            dGSQ = CType(txt_cardGsq.Text.Trim, Double)
            dDJQ = CType(txt_cardDjq.Text.Trim, Double)
            dYHJE = CType(ED_YHJE.Text.Trim, Double)
            dQL = CType(txtql.Text.Trim, Double)
            dJF = CType(txt_CardJf.Text.Trim, Double)
            ' The total concession adds the amount concession, both voucher amounts and points,
            ' for example 20 + 50 + 30 + 10 gives 110.00.
            dAllYH = dYHJE + dGSQ + dDJQ + dJF
            Reprot.SetParameterValue("strbcyhhj", Format(dAllYH, "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strbcyhhj", "0.00")
        End Try
        Try
            ' Here the date is converted with char(19), so the blank marker must include the time
            ' part to match.
            Reprot.SetParameterValue("strjssj", IIf(ds.Tables(0).Rows(0).Item("fjsrq").ToString.Trim = "1900-01-01 00:00:00", "", ds.Tables(0).Rows(0).Item("fjsrq").ToString.Trim))
        Catch ex As Exception
            Reprot.SetParameterValue("strjssj", "")
        End Try

        '********维修记录
        sqlCommand = "select top 1 fgsf,fclf,fzje,convert(char(10),fjsrq,120) as fjsrq,fjslx from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx with(nolock) " & vbCrLf
        ' The earlier settlement is chosen by a text comparison on the settlement number for the
        ' same plate, with empty fyjsdjh and ffjsbz not found in 'TtyY1'. Descending order with
        ' top 1 takes the nearest earlier one. This line still reads the first result, which must
        ' happen before ds is replaced below.
        sqlCommand = sqlCommand & "where fjsdjh<'" & ds.Tables(0).Rows(0).Item("fjsdjh").ToString.Trim.Replace("'", "''") & "' and fpzh='" & ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim.Replace("'", "''") & "'" & vbCrLf
        sqlCommand = sqlCommand & "and len(fyjsdjh)=0 and charindex(ffjsbz,'TtyY1')=0 "
        sqlCommand = sqlCommand & " order by fjsdjh desc " & vbCrLf
        ' From here ds holds only the previous-settlement row, so no current-settlement column can
        ' be read after this line.
        ds = GetDataset(sqlCommand)
        Try
            ' A previous fjslx of "0" prints the first category label and anything else prints the
            ' second. With no earlier settlement, the "_sc" fields fall back to blank or 0.00.
            Reprot.SetParameterValue("strWxlb_sc", IIf(ds.Tables(0).Rows(0).Item("fjslx").ToString.Trim = "0", "维修保养", "钣金油漆"))
        Catch ex As Exception
            Reprot.SetParameterValue("strWxlb_sc", "")
        End Try
        Try
            Reprot.SetParameterValue("strWxsj_sc", IIf(ds.Tables(0).Rows(0).Item("fjsrq").ToString.Trim = "1900-01-01", "", ds.Tables(0).Rows(0).Item("fjsrq").ToString.Trim))
        Catch ex As Exception
            Reprot.SetParameterValue("strWxsj_sc", "")
        End Try
        Try
            Reprot.SetParameterValue("strWxzje_sc", Format(CType(ds.Tables(0).Rows(0).Item("fzje").ToString.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strWxzje_sc", "0.00")
        End Try
        Try
            Reprot.SetParameterValue("strGsf_sc", Format(CType(ds.Tables(0).Rows(0).Item("fgsf").ToString.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strGsf_sc", "0.00")
        End Try

        Try
            Reprot.SetParameterValue("strClf_sc", Format(CType(ds.Tables(0).Rows(0).Item("fclf").ToString.Trim, Double), "###0.00"))
        Catch ex As Exception
            Reprot.SetParameterValue("strClf_sc", "0.00")
        End Try
        Try
            ' The print time comes from modPublic.GetDateTime rather than the local clock call,
            ' formatted with a 24-hour hour.
            Reprot.SetParameterValue("strDysj", modPublic.GetDateTime.ToString("yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            Reprot.SetParameterValue("strDysj", "")
        End Try
        ' Show(True) opens the preview modally, so Dispose runs only after the user closes it.
        Reprot.Show(True) '显示
        Reprot.Dispose()
    End Sub
#End Region '---------------------预约结算单----------------------------------------------------------------
End Class
