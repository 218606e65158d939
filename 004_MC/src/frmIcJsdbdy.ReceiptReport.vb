' Builds and shows a printed settlement receipt with FastReport for the settlement number in
' txtJsdjh. Print_fastReport_xp loads the named template and reads one settlement row joined with
' member card, card class, vehicle, card operation and voucher usage. It then fills report
' parameters from those columns and from amounts typed or computed on the form. Each parameter is
' set inside its own Try, so a missing row, null column or non-numeric text gives "" or "0.00"
' instead of stopping the print. A second query fetches the vehicle's previous settlement for the
' "_sc" parameters, and the report is then shown modally and disposed.
Imports FastReport
Partial Public Class frmIcJsdbdy
    Inherits FormBasePage

#Region "打印"
    ''' <summary>
    ''' Takes only the template file name; everything else comes from the form's controls, fields
    ''' and gPara. The form must already hold a saved settlement whose number is in txtJsdjh and
    ''' whose amounts are in the text boxes. Exceptions from loading, querying or reading the
    ''' settlement type are not caught here and reach the caller.
    ''' </summary>
    Public Sub Print_fastReport_xp(ByVal reportName As String)
        ' Makes sure c:\fastreport exists before loading; the template itself is read from the
        ' fastreport folder under the application's startup path, not from this directory.
        If Not IO.Directory.Exists("c:\fastreport") Then
            IO.Directory.CreateDirectory("c:\fastreport")
        End If
        ' The Report is created before the Try so the Finally block can always dispose it, whether
        ' the preview completes or an exception leaves early.
        Dim Report As New Report
        Try
        ' reportName is trimmed before it is appended to the path, so a name with trailing spaces
        ' still finds the file; a missing or unreadable template throws here and only the Finally
        ' runs.
        Report.Load(Application.StartupPath & "\fastreport\" & reportName.Trim)

        ' TOP 1 limits the result to at most one row, so every later Rows(0) read refers to this
        ' settlement or fails when none matched. All joins are left joins, so a settlement with no
        ' card member, vehicle, card operation or IC record still returns a row, with nulls in
        ' those columns.
        Dim strSql As String = " select top 1 a.fjsdjh,b.fmcardno as fhykh,c.Fclsname as fhyjb, " & vbCrLf
        strSql += " a.fkhmc,e.fbxgsmc,b.Flxdh,a.fpzh,e.fdph,e.fcllx,e.ffdjh,convert(char(10),e.flzrq,120) as flzrq,e.flxdz," _
            & "a.fgsf,a.fclf,a.fqtf, " & vbCrLf
        ' fzje is recomputed as labour plus material plus other fees, while fzje_ss is the stored
        ' total; fees of 300, 200 and 50 give fzje 550.
        strSql += " (a.fgsf+a.fclf+a.fqtf) as fzje,f.fgsf as fgsf_ss,f.fclf as fclf_ss,a.fzje as fzje_ss,g.icsjjf as fsjjf, " & vbCrLf
        strSql += " g.icdqjf as fljjf,a.fcardje as fczje,a.fcardDjq as fdjq_dk,a.fcardGsq as fgsq_dk,a.fcardje as fcz_dk," _
            & vbCrLf
        ' Remaining balances are the card operation's totals minus what this settlement used. With
        ' no matching voucher rows, the left join gives null, which is counted as zero used.
        strSql += "f.fgsmoney-isnull(k.fcardGsq,0) as fsyGsq,f.fdjmoney-isnull(m.fcardDjq,0) as fsyDjq,f.fknmoney-a.fcardje as fsyJe," _
            & "a.fjslx, convert(char(10),e.fbxdqsj,120) as fbxdqsj," & vbCrLf
        strSql += "f.fremark,a.fjsyh,convert(char(19),a.fjsrq,120) as fjsrq,a.fyhje " & vbCrLf
        ' Tables prefixed with gPara.gstrSvwName are read from that named database; the Tb_card_*
        ' tables and the voucher flow table are unprefixed and so come from the connection's
        ' current database.
        strSql += " from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx a with(nolock) left join Tb_card_member b with(nolock) on a.fpzh=b.fpzh  " & vbCrLf
        strSql += " left join Tb_card_class c with(nolock) on b.Fclsno=c.Fclsno " & vbCrLf
        strSql += " left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl e  with(nolock) on a.fpzh=e.fpzh " & vbCrLf
        strSql += " left join Tb_card_operate f  with(nolock) on a.fjsdjh=f.fdjh " & vbCrLf
        strSql += " left join " & gPara.gstrSvwName.Trim & ".dbo.tb_icjsxx g on a.fjsdjh=g.fjsdjh " & vbCrLf
        ' The summed quantity is negated, so flow rows of -2 and -1 for one document give fcardGsq
        ' 3. The card number matched is PIcStart joined to the TxtXkIckh text, and grouping by
        ' document lets each sum join to one settlement through fdjh.
        strSql += " left join (select sum(fqty) *(-1)as fcardGsq,fdjh,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
        strSql += vbTab & " where fitemtype='工时券' and fmcardno='" & PIcStart.Trim.Replace("'", "''") & TxtXkIckh.Text.Trim.Replace("'", "''") & "'" & vbCrLf
        strSql += vbTab & "group by fdjh,fcmpno" & vbCrLf
        strSql += ") AS k on a.fjsdjh=k.fdjh " & vbCrLf
        strSql += " left join (select sum(fqty) *(-1)as fcardDjq,fdjh,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
        strSql += vbTab & "where fitemtype='代金券' and fmcardno='" & PIcStart.Trim.Replace("'", "''") & TxtXkIckh.Text.Trim.Replace("'", "''") & "'" & vbCrLf
        strSql += vbTab & "group by fdjh,fcmpno" & vbCrLf
        strSql += ") AS m on a.fjsdjh=m.fdjh " & vbCrLf
        ' Every value spliced into this SQL has its single quotes doubled, so a quote in the
        ' settlement number, card box or prefix stays inside the string literal.
        strSql += " where a.fjsdjh='" & txtJsdjh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        Dim dsJs As DataSet = GetDataset(strSql)

        Try
            ' If the query returned no row, Rows(0) throws and the Catch writes the fallback; the
            ' same pattern repeats for each parameter below.
            Report.SetParameterValue("strJsddh", dsJs.Tables(0).Rows(0).Item("fjsdjh").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strJsddh", "")
        End Try
        Try
            ' The printed card number is the TxtXkIckh text alone, without the PIcStart prefix
            ' used in the voucher subqueries.
            Report.SetParameterValue("strhykh", TxtXkIckh.Text.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strhykh", "")
        End Try
        Try
            Report.SetParameterValue("strhyjb", dsJs.Tables(0).Rows(0).Item("fhyjb").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strhyjb", "")
        End Try

        '添加4S店名称，地址，销售电话，服务电话
        Try
            Report.SetParameterValue("str4s", gPara.gstrSSTNAME.Trim)
        Catch ex As Exception
            Report.SetParameterValue("str4s", "")
        End Try
        Try
            ' The address and both phone numbers are looked up by key through GetParaValue;
            ' anything that call throws is replaced by an empty string.
            Report.SetParameterValue("strDz", GetParaValue("地址"))
        Catch ex As Exception
            Report.SetParameterValue("strDz", "")
        End Try
        Try
            Report.SetParameterValue("str4Sxsdh", GetParaValue("销售电话"))
        Catch ex As Exception
            Report.SetParameterValue("str4Sxsdh", "")
        End Try
        Try
            Report.SetParameterValue("str4Sfwdh", GetParaValue("电话"))
        Catch ex As Exception
            Report.SetParameterValue("str4Sfwdh", "")
        End Try

        Try
            Report.SetParameterValue("strxm", dsJs.Tables(0).Rows(0).Item("fkhmc").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strxm", "")
        End Try
        Try
            Report.SetParameterValue("strVIN", dsJs.Tables(0).Rows(0).Item("fdph").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strVIN", "")
        End Try
        Try
            Report.SetParameterValue("strbxgsmc", dsJs.Tables(0).Rows(0).Item("fbxgsmc").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strbxgsmc", "")
        End Try
        Try
            Report.SetParameterValue("strkhdh", dsJs.Tables(0).Rows(0).Item("Flxdh").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strkhdh", "")
        End Try

        Try
            Report.SetParameterValue("strcp", dsJs.Tables(0).Rows(0).Item("fpzh").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strcp", "")
        End Try
        Try
            Report.SetParameterValue("strcx", dsJs.Tables(0).Rows(0).Item("fcllx").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strcx", "")
        End Try
        Try
            Report.SetParameterValue("strfdjh", dsJs.Tables(0).Rows(0).Item("ffdjh").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strfdjh", "")
        End Try
        Try
            ' flzrq was converted with style 120 to yyyy-mm-dd, so a stored 1900-01-01 counts as
            ' no date and prints blank. IIf evaluates both branches, which does no harm here
            ' because both are plain reads of the same column.
            Report.SetParameterValue("strgcrq", IIf(dsJs.Tables(0).Rows(0).Item("flzrq").ToString.Trim = "1900-01-01", "", dsJs.Tables(0).Rows(0).Item("flzrq").ToString.Trim))
        Catch ex As Exception
            Report.SetParameterValue("strgcrq", "")
        End Try

        '保险日期
        Try
            ' The insurance expiry date uses the same 1900-01-01 blank rule as the date above.
            Report.SetParameterValue("strbxdqrq", IIf(dsJs.Tables(0).Rows(0).Item("fbxdqsj").ToString.Trim = "1900-01-01", "", dsJs.Tables(0).Rows(0).Item("fbxdqsj").ToString.Trim))
        Catch ex As Exception
            Report.SetParameterValue("strbxdqrq", "")
        End Try
        '客户地址
        Try
            Report.SetParameterValue("strkhdz", dsJs.Tables(0).Rows(0).Item("flxdz").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strkhdz", "")
        End Try

        ' This read has no Catch of its own, so the settlement row must exist; with no row the
        ' method ends here with an exception. When fjslx is "0", the plain parameters are filled
        ' and the "1"-suffixed set is zeroed; any other value does the reverse. The previous-visit
        ' query labels "0" as 维修保养 and anything else as 钣金油漆.
        If dsJs.Tables(0).Rows(0).Item("fjslx").ToString.Trim = "0" Then
            Try
                ' Format "###0.00" gives at least one integer digit, two decimals and no grouping,
                ' so 1234.5 prints "1234.50" and 0.5 prints "0.50". Empty or non-numeric text
                ' makes CDbl throw and prints "0.00".
                Report.SetParameterValue("strGsfy", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strGsfy", "0.00")
            End Try
            'gsf_ss
            Try
                ' The charged labour is ED_GSF less the labour voucher amount in txt_cardGsq; 300
                ' and 50 print "250.00".
                Report.SetParameterValue("strgsfy_ss", Format(CDbl(ED_GSF.Text.Trim) - CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strgsfy_ss", "0.00")
            End Try
            'clf_wplr
            Try
                Report.SetParameterValue("strclfy", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strclfy", "0.00")
            End Try
            '材料费现金
            Try
                ' The material cash figure is ED_XLPJJE less the form's pNumCardDJQ value; 200 and
                ' 30 print "170.00".
                Report.SetParameterValue("strclfy_ss", Format(CDbl(ED_XLPJJE.Text.Trim) - pNumCardDJQ, "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strclfy_ss", "0.00")
            End Try

            'qtf
            Try
                Report.SetParameterValue("strqtfy", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strqtfy", "0.00")
            End Try

            Try
                Report.SetParameterValue("strqtfy_ss", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strqtfy_ss", "0.00")
            End Try


            'zj
            Try
                Report.SetParameterValue("strzj", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strzj", "0.00")
            End Try
            'zj_ss
            Try
                ' The amount paid this time is Ed_bcyszk less txtql plus the form's pNumCardJE
                ' value; 500, 20 and 100 print "580.00". The other branch uses the same formula
                ' for strzj_ss1.
                Report.SetParameterValue("strzj_ss", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strzj_ss", "0.00")
            End Try

            Try
                Report.SetParameterValue("strgsq_dk", Format(CDbl(txt_cardGsq.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strgsq_dk", "0.00")
            End Try

            '代金券
            Try
                Report.SetParameterValue("strdjq_dk", Format(CDbl(txt_cardDjq.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strdjq_dk", "0.00")
            End Try

            Try
                Report.SetParameterValue("strcz_dk", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strcz_dk", "0.00")
            End Try
            Try
                Report.SetParameterValue("strgsf_rl", Format(CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strgsf_rl", "0.00")
            End Try
            Try
                Report.SetParameterValue("strclf_rl", Format(CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strclf_rl", "0.00")
            End Try
            '工时折扣 
            Try
                ' The labour discount is what is left of the labour total after ED_GSF and txtGsyh
                ' are taken off; 400 - 300 - 20 prints "80.00".
                Report.SetParameterValue("strgs_zk", Format(CDbl(tx_gshj.Text.Trim) - CDbl(ED_GSF.Text.Trim) - CDbl(txtGsyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strgs_zk", "0.00")
            End Try
            '材料折扣
            Try
                Report.SetParameterValue("strcl_zk", Format(CDbl(tx_xlclhj.Text.Trim) - CDbl(ED_XLPJJE.Text.Trim) - CDbl(txtclyh.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strcl_zk", "0.00")
            End Try
            Try
                Report.SetParameterValue("strQl", Format(CDbl(txtql.Text.Trim), "###0.00").ToString().Trim())
            Catch ex As Exception
                Report.SetParameterValue("strQl", "0.00")
            End Try

            ' The "1"-suffixed set is written as "0.00" so that every parameter the template reads
            ' has a value in this branch.
            Report.SetParameterValue("strGsfy1", "0.00")
            Report.SetParameterValue("strgsfy_ss1", "0.00")
            Report.SetParameterValue("strclfy1", "0.00")
            Report.SetParameterValue("strclfy_ss1", "0.00")
            Report.SetParameterValue("strqtfy1", "0.00")
            Report.SetParameterValue("strqtfy_ss1", "0.00")
            Report.SetParameterValue("strzj1", "0.00")
            Report.SetParameterValue("strzj_ss1", "0.00")
            Report.SetParameterValue("strcz_dk1", "0.00")
            Report.SetParameterValue("strQl1", "0.00")
        Else

            Try
                ' Same sources as the "0" branch, but strgsfy_ss1 and strclfy_ss1 print ED_GSF and
                ' ED_XLPJJE as typed, with no voucher amounts subtracted.
                Report.SetParameterValue("strGsfy1", Format(CDbl(tx_gshj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strGsfy1", "0.00")
            End Try
            'gsf_ss
            Try
                Report.SetParameterValue("strgsfy_ss1", Format(CDbl(ED_GSF.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strgsfy_ss1", "0.00")
            End Try
            'clf_wplr
            Try
                Report.SetParameterValue("strclfy1", Format(CDbl(tx_xlclhj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strclfy1", "0.00")
            End Try
            '材料费现金
            Try
                Report.SetParameterValue("strclfy_ss1", Format(CDbl(ED_XLPJJE.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strclfy_ss1", "0.00")
            End Try
            Try
                Report.SetParameterValue("strqtfy1", Format(CDbl(tx_qthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strqtfy1", "0.00")
            End Try
            Try
                Report.SetParameterValue("strqtfy_ss1", Format(CDbl(tx_ssqthj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strqtfy_ss1", "0.00")
            End Try
            'zj
            Try
                Report.SetParameterValue("strzj1", Format(CDbl(Ed_Zje.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strzj1", "0.00")
            End Try
            '增加计算本次金额 
            'zj_ss 
            Try
                Report.SetParameterValue("strzj_ss1", Format(CDbl(Ed_bcyszk.Text.Trim) - CDbl(txtql.Text.Trim) + pNumCardJE, "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strzj_ss1", "0.00")
            End Try
            Try
                Report.SetParameterValue("strcz_dk1", Format(CDbl(txt_CardXj.Text.Trim), "###0.00"))
            Catch ex As Exception
                Report.SetParameterValue("strcz_dk1", "0.00")
            End Try
            Try
                Report.SetParameterValue("strQl1", Format(CDbl(txtql.Text.Trim), "###0.00").ToString().Trim())
            Catch ex As Exception
                Report.SetParameterValue("strQl1", "0.00")
            End Try

            ' This branch zeroes the plain set and also the voucher, rl and discount parameters,
            ' which have no "1"-suffixed counterparts.
            Report.SetParameterValue("strGsfy", "0.00")
            Report.SetParameterValue("strgsfy_ss", "0.00")
            Report.SetParameterValue("strclfy", "0.00")
            Report.SetParameterValue("strclfy_ss", "0.00")
            Report.SetParameterValue("strqtfy", "0.00")
            Report.SetParameterValue("strqtfy_ss", "0.00")
            Report.SetParameterValue("strzj", "0.00")
            Report.SetParameterValue("strzj_ss", "0.00")
            Report.SetParameterValue("strcz_dk", "0.00")

            Report.SetParameterValue("strdjq_dk", "0.00")
            Report.SetParameterValue("strgsq_dk", "0.00")

            Report.SetParameterValue("strgsf_rl", "0.00")
            Report.SetParameterValue("strclf_rl", "0.00")

            Report.SetParameterValue("strgs_zk", "0.00")
            Report.SetParameterValue("strcl_zk", "0.00")
            Report.SetParameterValue("strQl", "0.00")

        End If

        Try
            ' fsjjf and fljjf come from the IC settlement record; when that join finds nothing the
            ' value is null, ToString gives an empty string, CDbl throws and "0.00" is printed.
            Report.SetParameterValue("strbczjjf", Format(CDbl(dsJs.Tables(0).Rows(0).Item("fsjjf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strbczjjf", "0.00")
        End Try
        Try
            Report.SetParameterValue("strkdhjfye", Format(CDbl(dsJs.Tables(0).Rows(0).Item("fljjf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strkdhjfye", "0.00")
        End Try
        '储蓄金额
        Try
            ' fsyJe is the card operation's fknmoney less this settlement's card amount; 1000 and
            ' 150 print "850.00". Without an operation row it is null and prints "0.00". DataRow
            ' column lookup ignores case, so "fsyJE" finds the fsyJe alias.
            Report.SetParameterValue("strczje", Format(CDbl(dsJs.Tables(0).Rows(0).Item("fsyJE").ToString.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strczje", "0.00")
        End Try

        Try
            ' The points figures come from the form's pNumCardJF and pNumCardJF_JE fields rather
            ' than the database.
            Report.SetParameterValue("strJF_dk", Format(pNumCardJF, "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strJF_dk", "0.00")
        End Try
        Try
            Report.SetParameterValue("strJF_dkje", Format(pNumCardJF_JE, "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strJF_dkje", "0.00")
        End Try

        Try
            ' The remaining voucher balances use the isnull-protected columns, so they are null
            ' only when no card operation row exists.
            Report.SetParameterValue("strsydkgsje", Format(CDbl(dsJs.Tables(0).Rows(0).Item("fsyGsq").ToString.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strsydkgsje", "0.00")
        End Try
        Try
            Report.SetParameterValue("strsydkdjq", Format(CDbl(dsJs.Tables(0).Rows(0).Item("fsyDjq").ToString.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strsydkdjq", "0.00")
        End Try
        Try
            Report.SetParameterValue("strJssm", txtRemark.Text.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strJssm", "")
        End Try

        Try
            Report.SetParameterValue("strjsy", dsJs.Tables(0).Rows(0).Item("fjsyh").ToString.Trim)
        Catch ex As Exception
            Report.SetParameterValue("strjsy", "")
        End Try
        Try
            ' gsyhl and xlclyhl are printed as one minus the rate, times 100; 0.15 and 0.1 give
            ' "工时费折扣率:85.00%; 材料费折扣率:90.00%;".
            Dim strzkl As String = "工时费折扣率:" & Format((1 - gsyhl) * 100, "###0.00") & "%; 材料费折扣率:" & Format((1 - xlclyhl) * 100, "###0.00") & "%;"
            Report.SetParameterValue("strzkl", strzkl)
        Catch ex As Exception
            Report.SetParameterValue("strzkl", "")
        End Try
        Try
            Report.SetParameterValue("stryhfy", Format(CDbl(ED_YHJE.Text.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("stryhfy", "0.00")
        End Try
        Try
            ' All five boxes are parsed inside one Try, so a single non-numeric box turns the
            ' whole total into "0.00". With 10 in ED_YHJE, 50 in txt_cardGsq, 30 in txt_cardDjq
            ' and 5 in txt_CardJf, the total prints "95.00".
            Dim numGsq As Double = CDbl(txt_cardGsq.Text.Trim)
            Dim numDjq As Double = CDbl(txt_cardDjq.Text.Trim)
            Dim numYhje As Double = CDbl(ED_YHJE.Text.Trim)
            Dim numQl As Double = CDbl(txtql.Text.Trim)
            Dim numJf As Double = CDbl(txt_CardJf.Text.Trim)
            Dim numYhhj As Double = numYhje + numGsq + numDjq + numJf

            Report.SetParameterValue("strbcyhhj", Format(numYhhj, "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strbcyhhj", "0.00")
        End Try
        Try
            ' fjsrq was converted with style 120 to 19 characters, so the blank-date value to
            ' compare against includes the time, 1900-01-01 00:00:00.
            Report.SetParameterValue("strjssj", IIf(dsJs.Tables(0).Rows(0).Item("fjsrq").ToString.Trim = "1900-01-01 00:00:00", "", dsJs.Tables(0).Rows(0).Item("fjsrq").ToString.Trim))
        Catch ex As Exception
            Report.SetParameterValue("strjssj", "")
        End Try

        ' Finds the vehicle's previous settlement. It needs the same plate, a smaller settlement
        ' number by string comparison, an empty fyjsdjh and an ffjsbz that does not occur in
        ' 'TtyY1'. Ordering descending with TOP 1 picks the closest earlier number.
        strSql = "select top 1 fgsf,fclf,fzje,convert(char(10),fjsrq,120) as fjsrq,fjslx from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx with(nolock) " & vbCrLf
        ' This read has no Try, but the settlement row was already required by the fjslx check, so
        ' it exists by this point.
        strSql += "where fjsdjh<'" & dsJs.Tables(0).Rows(0).Item("fjsdjh").ToString.Trim.Replace("'", "''") & "' and fpzh='" & dsJs.Tables(0).Rows(0).Item("fpzh").ToString.Trim.Replace("'", "''") & "'" & vbCrLf
        strSql += "and len(fyjsdjh)=0 and charindex(ffjsbz,'TtyY1')=0 "
        strSql += " order by fjsdjh desc " & vbCrLf
        ' dsJs is reused, so from here on Rows(0) is the previous settlement, not the one being
        ' printed. When no earlier settlement exists, each "_sc" parameter falls back to "" or
        ' "0.00".
        dsJs = GetDataset(strSql)
        Try
            Report.SetParameterValue("strWxlb_sc", IIf(dsJs.Tables(0).Rows(0).Item("fjslx").ToString.Trim = "0", "维修保养", "钣金油漆"))
        Catch ex As Exception
            Report.SetParameterValue("strWxlb_sc", "")
        End Try
        Try
            Report.SetParameterValue("strWxsj_sc", IIf(dsJs.Tables(0).Rows(0).Item("fjsrq").ToString.Trim = "1900-01-01", "", dsJs.Tables(0).Rows(0).Item("fjsrq").ToString.Trim))
        Catch ex As Exception
            Report.SetParameterValue("strWxsj_sc", "")
        End Try
        Try
            ' This total is the earlier settlement's stored fzje, not a sum recomputed from its
            ' fees.
            Report.SetParameterValue("strWxzje_sc", Format(CDbl(dsJs.Tables(0).Rows(0).Item("fzje").ToString.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strWxzje_sc", "0.00")
        End Try
        Try
            Report.SetParameterValue("strGsf_sc", Format(CDbl(dsJs.Tables(0).Rows(0).Item("fgsf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strGsf_sc", "0.00")
        End Try
        Try
            Report.SetParameterValue("strClf_sc", Format(CDbl(dsJs.Tables(0).Rows(0).Item("fclf").ToString.Trim), "###0.00"))
        Catch ex As Exception
            Report.SetParameterValue("strClf_sc", "0.00")
        End Try
        Try
            ' The print time comes from GetDateTime, formatted as year-month-day with a 24-hour
            ' clock.
            Report.SetParameterValue("strDysj", GetDateTime.ToString("yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            Report.SetParameterValue("strDysj", "")
        End Try
        ' Show(True) opens the preview modally, so execution waits here until it is closed; only
        ' then does the Finally dispose the report.
        Report.Show(True)
        Finally
            Report.Dispose()
        End Try
    End Sub

#End Region
End Class
