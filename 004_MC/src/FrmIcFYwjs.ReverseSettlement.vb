Imports MC.modPrint
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmIcFYwjs
    Inherits MC.FormBasePage
    ''' <summary>
    ''' Reverses a member-card settlement. After some checks and a confirmation, it reads the card
    ''' number from the reader chosen by PIcType and matches it to TxtXkIckh. It then writes the
    ''' reduced points back to the card. Inside a transaction, it marks the original settlement as
    ''' reversed and inserts negated copies of its card, discount, consumption and settlement rows
    ''' under two newly generated numbers.
    ''' </summary>
    Private Sub BtnJS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJS.Click
        Dim strSql As String = ""
        ' strYJsdjh is the original settlement number; every lookup and negated copy of the
        ' original bill below filters on it.
        Dim strYJsdjh As String = txtYJsdjh.Text.Trim
        Dim strMsg As String
        Dim strErrText As String
        Dim dsXmmx As DataSet
        Dim strLsh As String
        Dim dblPoint As Double
        ' An empty plate field stops the handler before any card or database work; all other
        ' checks happen inside the Else branch.
        If txtXkpzh.Text.Trim = "" Then
            MsgBox("该车在系统中不存在!", MsgBoxStyle.Exclamation, "系统提示")
            txtXkpzh.Focus()
        Else
            ' The remark is required because it is stored as ffjssm on the negated Tb_Jszxx row.
            If txtRemark.Text = "" Then
                MsgBox("请填写撤销结算说明!", MsgBoxStyle.Critical, "系统提示")
                txtRemark.Focus()
                Exit Sub
            End If
            ' DefaultButton2 makes No the default button, so pressing Enter cancels without
            ' touching the card.
            If MsgBox("该委托书使用了IC服务卡进行结算，您必须对IC卡进行负结算！" & vbCr & vbCr & "IC服务卡正确放在读写器中并且继续吗?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Only rows for this work order whose icfjsbz is not 'T' count. The update inside the
            ' transaction sets icfjsbz to 'T' for the whole work order, so a second attempt finds
            ' nothing and stops at the next check.
            strSql = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_icjsxx with(nolock) where icwts='" & txtWtsh.Text.Trim.Replace("'", "''") & "' and icfjsbz<>'T' "
            dsXmmx = GetDataset(strSql)
            ' An empty result means the work order was already reversed, so the handler leaves
            ' before reading the card.
            If dsXmmx.Tables(0).Rows.Count = 0 Then
                MsgBox("该维修工单已经被撤销结算!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            '读卡获得原积分
            Dim tmpJf As Double
            Dim tmpJFY As Double    '结算积分费用
            ' Only the first matching row is used; tmpJf is later subtracted from the card points
            ' and tmpJFY from lnljfy.
            tmpJf = dsXmmx.Tables(0).Rows(0)("icsjjf")
            tmpJFY = dsXmmx.Tables(0).Rows(0)("icsjfy")
            Dim strCardNo As String = ""
            ' Each reader type fills strCardNo its own way: "T" and "M" go through the contact
            ' reader, "F" through the contactless one, and any other value builds the number from
            ' the form.
            Select Case PIcType
                Case "T"
                    If IcDevice_Prepare() = False Then Exit Sub   '准备设置端口
                    rd_beep(10)
                    strCardNo = Space(11)
                    strCardNo = rd_GetDataRd4428(27, 11, strCardNo, "IC卡号")
                    ' In Visual Basic, a String compared with Nothing by = is also equal when it
                    ' is empty, so an empty read is rejected here too.
                    If strCardNo = Nothing Then
                        MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                        Exit Sub
                    End If
                Case "F"
                    ' A failed dev_init is reported as the contactless reader not being connected,
                    ' separately from a missing card.
                    If Not dev_init() Then
                        MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                        Exit Sub
                    End If
                    Dim tmp As String
                    ' m1_getCarNo returning "-1" is treated as no card on the reader, and the
                    ' device is closed before leaving.
                    tmp = m1_getCarNo()
                    If tmp = "-1" Then
                        MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                        rf_closeDevice()
                        Exit Sub
                    End If
                    tmp = rf_ReadText(36)
                    ' The text read must be at least 11 characters after trimming; its first 11
                    ' characters, trimmed, become the card number.
                    If tmp = "-1" Or (tmp.ToString.Trim.Length) < 11 Then
                        MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                        rf_closeDevice()
                        Exit Sub
                    End If
                    strCardNo = tmp.Substring(0, 11).Trim
                Case "M"
                    If IcDevice_Prepare() = False Then   '准备设置端口
                        MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                        Exit Sub
                    End If
                    rd_beep(10)
                    strCardNo = Space(11)
                    strCardNo = rd_GetDataRd4442(33, 11, strCardNo, "IC卡号")
                    If strCardNo = Nothing Then
                        MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                        Exit Sub
                    End If
                Case Else
                    ' Here the number is built from PIcStart and the text box itself, so the
                    ' comparison below matches it against the same text.
                    strCardNo = PIcStart & TxtXkIckh.Text.Trim
            End Select

            ' The length of PIcStart is cut off before comparing. Example: with PIcStart "AB" and
            ' a card read of "AB123456789", the remainder "123456789" must equal TxtXkIckh.
            If TxtXkIckh.Text.Trim.Trim <> strCardNo.Trim.Substring(PIcStart.Trim.Length) Then

                MsgBox("该车对应的卡号是:【" & TxtXkIckh.Text.Trim.Trim & "】,而此卡号是" & "【" & strCardNo.Trim.Substring(PIcStart.Trim.Length) & "】,请查看!", MsgBoxStyle.Exclamation, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            ' The card points drop by the points the original settlement granted: lnOldPoint 500
            ' and tmpJf 120 give lnNewPoint 380. lnNewPoint is used both for the card write and
            ' for fpoint in tb_card_member.
            lnNewPoint = lnOldPoint - tmpJf
            Dim lnljfyNew As Double
            ' The same subtraction applies to lnljfy: 1000 less tmpJFY 200 gives 800, which is
            ' stored in fljfy.
            lnljfyNew = lnljfy - tmpJFY
            '写卡

            Select Case PIcType
                ' The card is written before any database statement runs, so a failed write
                ' returns with the database untouched; each reader type writes its own area.
                Case "T"
                    ' The points are stored as the text of the value times 100, so 380 is written
                    ' as "38000" and 12.5 as "1250".
                    If rd_swr4428("PP", 120, 8, (lnNewPoint * 100).ToString.Trim, "积分") = False Then
                        MsgBox("IC卡积分写入失败!", MsgBoxStyle.Exclamation, "系统提示")
                        rf_closeDevice()
                        Exit Sub
                    End If
                Case "F"
                    If rf_WriteText(45, (lnNewPoint * 100).ToString.Trim) = False Then
                        MsgBox("IC卡积分写入失败!", MsgBoxStyle.Exclamation, "系统提示")
                        rf_closeDevice()
                        Exit Sub
                    End If
                Case "M"
                    If rd_swr4442("PP", 126, 8, (lnNewPoint * 100).ToString.Trim, "积分") = False Then
                        MsgBox("IC卡积分写入失败!", MsgBoxStyle.Exclamation, "系统提示")
                        rf_closeDevice()
                        Exit Sub

                    End If
            End Select
            ' Two numbers are drawn before the transaction starts. strHyCzDjh keys the new
            ' operation, flow and discount rows. strLsh keys the negated settlement row and is
            ' also shown in txtJsdjh.
            strHyCzDjh = F_CreatMaxDjh("储值登记")
            strLsh = F_CreatMaxDjh("结算单号")
            txtJsdjh.Text = strLsh.Trim
            Try
                subBeginTransaction()
                ' fpoint is set outright to the value just written to the card, while ftotalpoint
                ' is decreased relative to its stored value.
                strSql = "update tb_card_member set fpoint=" & lnNewPoint.ToString.Trim & ",fljfy =" & lnljfyNew.ToString.Trim & ",ftotalpoint=ftotalpoint-" & tmpJf.ToString.Trim & vbCrLf
                strSql &= "where fmcardno='" & strCardNo.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)
                '更新黄页中结算表中的作废标识
                strSql = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_icjsxx set icfjsbz='T' where icwts='" & txtWtsh.Text.Trim.Replace("'", "''") & "' "
                ' This marks every original row for the work order, and that mark is what the
                ' lookup at the top uses to refuse a repeat.
                subExcuteSQL(strSql)
                ' The reversing row negates the original point and money amounts, prefixes the
                ' work order in icwts with the reversal text and has icfjsbz 'F', so it does not
                ' match the lookup for this work order. dsJzxx must have a row 0, and its numeric
                ' fields are pasted unquoted and negated in SQL by *(-1).
                strSql = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_icjsxx(ickh,ickhh,icwts,icwxz,icjssj,icljfy,icsjfy,icdqjf,icsjjf,icfjsbz,icczy,fzje,fgsf,fclf,fxse,fqtf,fyjsdjh,fjsrq,ffjsbz,fjsdjh,fxsdjh,fkhh,fwtsh,fwxjs,fclsno)" & vbCrLf
                strSql &= "values('" & strCardNo.Replace("'", "''") & "','" & khh.Trim & "','负结算'+'" & txtWtsh.Text.Trim.Replace("'", "''") & "','" & gPara.gstrSSTCODE.Trim & "',getdate()," & lnljfyNew.ToString.Trim & "," & tmpJFY.ToString.Trim & "*(-1)," & lnNewPoint.ToString.Trim & "," & tmpJf.ToString.Trim & "*(-1),'F','" & gPara.gstrUserName.Trim & "'," & dsJzxx.Tables(0).Rows(0).Item("fzje").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0).Item("fgsf").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0).Item("fclf").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0).Item("fxse").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0).Item("fqtf").ToString.Trim & "*(-1),'" & strYJsdjh.Trim.Replace("'", "''") & "','" & dsJzxx.Tables(0).Rows(0).Item("fjsrq").ToString.Trim & "','T','" & strLsh & "','','" & khh.Trim & "','" & txtWtsh.Text.Trim.Replace("'", "''") & "','T','" & strClass & "')"
                subExcuteSQL(strSql)
                '修改消费项目表中的标识
                Dim dsJsmx As DataSet
                ' dblMoney stays 0 unless the points lookup below finds a row; it is then negated
                ' into fconsumemoney of the operation record.
                Dim dblMoney As Double = 0

                ' This block runs only when the original settlement granted points. The original
                ' operation, whose fdjh is strYJsdjh, is joined to its points flow rows, and the
                ' first row ordered by b.fdjh supplies the package, limit date and item ids for a
                ' single offsetting row.
                If tmpJf > 0 Then
                    strSql = "select b.fdjh,b.flimitdate,a.fconsumemoney,b.fpackno,b.fpackname,b.fxmid,b.fkjtc " & vbCrLf
                    strSql &= "from Tb_card_operate a with(nolock)  " & vbCrLf
                    strSql &= "join tb_card_itemdetail_flow b with(nolock) on a.Foperno=b.fdjh and a.fcmpno=b.fcmpno " & vbCrLf
                    strSql &= "where a.fdjh='" & strYJsdjh.Replace("'", "''") & "' and b.fitemtype='积分' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
                    strSql &= "order by b.fdjh"
                    dsJsmx = funGetDataSet(strSql)
                    If dsJsmx.Tables(0).Rows.Count > 0 Then
                        strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fitemno,fitemname,fdjh,fitemtype,Fmcardno,fczy,fconsumeType,fconsumetime,Fqty,fprice,Fcmpno,flimittype,"
                        strSql &= " Fvalidlimit,fopername,flimitdate,fremark,fxmid,fkjtc)" & vbCrLf
                        ' The offsetting flow row has fqty equal to minus tmpJf, price 1 and fdjh
                        ' strHyCzDjh.
                        strSql &= "values('" & dsJsmx.Tables(0).Rows(0)("fpackno").ToString.Trim & "','" & dsJsmx.Tables(0).Rows(0)("fpackname").ToString.Trim & "','JF000001','积分','" & strHyCzDjh & "','积分','" & strCardNo.Replace("'", "''") & "','" & gPara.gstrUserName.Trim & "','储值',getdate()," & tmpJf.ToString.Trim & "*(-1),1,'" & gPara.gstrSSTCODE.Trim & "','指定日期','T','维修保养','" & dsJsmx.Tables(0).Rows(0)("flimitdate").ToString.Trim & "','单据负结算，积分抵消'," & dsJsmx.Tables(0).Rows(0)("fxmid").ToString.Trim & "," & dsJsmx.Tables(0).Rows(0)("fkjtc").ToString.Trim & ")"
                        subExcuteSQL(strSql)

                        ' The item detail row the points were booked to has its quantity set to 0
                        ' rather than reduced.
                        strSql = "update tb_card_itemdetail set Fqty=0,fprice=1,fremark='单据负结算,单据所积积分置为0' "
                        strSql &= "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fdjh='" & dsJsmx.Tables(0).Rows(0)("fdjh").ToString.Trim & "' "
                        subExcuteSQL(strSql)
                        ' fconsumemoney from the same first row feeds the operation record below.
                        dblMoney = dsJsmx.Tables(0).Rows(0)("fconsumemoney")
                    End If
                End If
                ' One operation record is written per reversal. It is keyed by strHyCzDjh and tied
                ' to the original through fdjh. fpoint carries lnNewPoint, the money columns carry
                ' current class values, and the fee columns carry the negated original amounts.
                strSql = " insert into Tb_card_operate(fmcardno,Foperno,Fopertype,Fdate,Fuser,fcmpno,fvaliddate,fclsno,fdjh,fpoint,fknmoney,fgsmoney,fdjmoney,fxllx,fgsf,fclf,fxse,fzje," & vbCrLf
                strSql &= "fremark,fdpstType,ftjcs,fconsumemoney)" & vbCrLf
                strSql &= " values('" & strCardNo.Replace("'", "''") & "','" & strHyCzDjh & "','维修保养',getdate(),'" & gPara.gstrUserName.Trim & "','" & gPara.gstrSSTCODE.Trim & "','" & ldValiddate.ToString.Trim & "','" & strClass.Trim & "','" & strYJsdjh.Replace("'", "''") & "'," & lnNewPoint.ToString.Trim & "," & lnMoney.ToString.Trim & "," & lnGsmoney.ToString.Trim & "," & lnDjmoney.ToString.Trim & "," & "'',"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fgsf").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0).Item("fclf").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0).Item("fxse").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0).Item("fzje").ToString.Trim & "*(-1),'负结算回写','储值',1," & dblMoney.ToString.Trim & "*(-1))"
                subExcuteSQL(strSql)
                '插入减免明细信息
                strSql = "insert into tb_card_discountMx(fmcardno,Fclsno,fcmpno,fpzh,fkhmc,fuser,fdiscountDate,fdiscountDjh,fDjh,"
                strSql &= "fGsMoney,fWxclMoney,fXsclMoney,fDisGsMoney,fDisWxclMoney,fDisXsclMoney,fdiscountType)" & vbCrLf
                strSql &= "select fmcardno,Fclsno,fcmpno,fpzh,fkhmc,'" & gPara.gstrUserName.Trim & "',getdate(),'" & strHyCzDjh & "',fDjh,"
                strSql &= "fGsMoney*(-1),fWxclMoney*(-1),fXsclMoney*(-1),fDisGsMoney*(-1),fDisWxclMoney*(-1),fDisXsclMoney*(-1),fdiscountType " & vbCrLf
                strSql &= "from tb_card_discountMx with(nolock) "
                strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                ' Every discount detail row of the original settlement is copied with all six
                ' amount columns negated and fdiscountDjh set to strHyCzDjh, so each original row
                ' and its copy sum to zero.
                subExcuteSQL(strSql)
                '负项目，更新会员各种消费


                Dim tmpDjq As Double
                Dim tmpGsq As Double
                Dim tmpCarcye As Double
                ' These four values from the original settlement decide which consumption types
                ' are restored; each block below runs only if its value is above zero.
                dblPoint = dsJzxx.Tables(0).Rows(0).Item("fcardjf_sjsy")
                tmpCarcye = dsJzxx.Tables(0).Rows(0).Item("fcardjE")
                tmpDjq = dsJzxx.Tables(0).Rows(0).Item("fcardDJQ")
                tmpGsq = dsJzxx.Tables(0).Rows(0).Item("fcardGSQ")

                If dblPoint > 0 Then
                    ' Each type follows the same pattern. Negated copies of the original flow rows
                    ' are inserted under strHyCzDjh, then the original quantities are added back
                    ' to the item details and then to the member balance. The new rows carry
                    ' strHyCzDjh, so the two following statements, which filter on strYJsdjh, see
                    ' only the original rows.
                    strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,"
                    strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                    strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,1,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                    strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,消费积分还原',fxmid,fkjtc " & vbCrLf
                    strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                    strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='积分' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                    ' Each item detail is matched by fno = fxmid and has the original flow
                    ' quantity subtracted: an original fqty of -2 turns an Fqty of 3 into 5.
                    strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                    strSql &= "where b.fdjh='" & strYJsdjh.Replace("'", "''") & "' and b.fitemtype='积分' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                    ' The original points rows are summed per card and negated: rows of -30 and
                    ' -20 add 50 to fpoint, on top of the value already set from lnNewPoint.
                    strSql = "update tb_card_member set fpoint=a.fpoint+b.fpoint from tb_card_member a with(nolock) " & vbCrLf
                    strSql &= "join (select sum(fqty) *(-1)as fpoint,fmcardno,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                    strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='积分' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf
                    strSql &= " group by fmcardno,fcmpno " & vbCrLf
                    strSql &= ") as b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
                    strSql &= " where a.fmcardno='" & strCardNo.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                End If
                ' The same three steps run for the labour-voucher type, updating fgsmoney.
                If tmpGsq > 0 Then
                    strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,"
                    strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                    strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,1,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                    strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,消费工时券还原',fxmid,fkjtc " & vbCrLf
                    strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                    strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='工时券' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                    strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                    strSql &= "where b.fdjh='" & strYJsdjh.Replace("'", "''") & "' and b.fitemtype='工时券' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                    strSql = "update tb_card_member set fgsmoney=a.fgsmoney+b.fgsmoney from tb_card_member a with(nolock) " & vbCrLf
                    strSql &= "join (select sum(fqty) *(-1)as fgsmoney,fmcardno,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                    strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='工时券' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf
                    strSql &= " group by fmcardno,fcmpno " & vbCrLf
                    strSql &= ") as b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
                    strSql &= " where a.fmcardno='" & strCardNo.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                End If
                ' The same three steps run for the cash-voucher type, updating fdjmoney.
                If tmpDjq > 0 Then
                    strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,"
                    strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                    strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,1,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                    strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,消费代金券还原',fxmid,fkjtc " & vbCrLf
                    strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                    strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='代金券' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'  "
                    subExcuteSQL(strSql)

                    strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                    strSql &= "where b.fdjh='" & strYJsdjh.Replace("'", "''") & "' and b.fitemtype='代金券' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                    strSql = "update tb_card_member set fdjmoney=a.fdjmoney+b.fdjmoney from tb_card_member a with(nolock) " & vbCrLf
                    strSql &= "join (select sum(fqty) *(-1) as fdjmoney,fmcardno,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                    strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='代金券' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
                    strSql &= " group by fmcardno,fcmpno " & vbCrLf
                    strSql &= ") as b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
                    strSql &= " where a.fmcardno='" & strCardNo.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                End If
                ' The same three steps run for stored-value cash rows, updating fmoney.
                If tmpCarcye > 0 Then
                    strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype," & vbCrLf
                    strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                    strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,1,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                    strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,储值消费还原',fxmid,fkjtc " & vbCrLf
                    strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                    strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='现金' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                    strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                    strSql &= "where b.fdjh='" & strYJsdjh.Replace("'", "''") & "' and b.fitemtype='现金' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)

                    strSql = "update tb_card_member set fmoney=a.fmoney+b.fmoney from tb_card_member a with(nolock) " & vbCrLf
                    strSql &= "join (select sum(fqty) *(-1) as fmoney,fmcardno,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                    strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='现金' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    strSql &= " group by fmcardno,fcmpno "
                    strSql &= ") as b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno "
                    strSql &= " where a.fmcardno='" & strCardNo.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                    subExcuteSQL(strSql)
                End If
                ' Gift rows are reversed whenever any exist, with price 0. Only the item details
                ' are restored; no member balance changes for gifts.
                strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype," & vbCrLf
                strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,0,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,礼品领取还原',fxmid,fkjtc " & vbCrLf
                strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql &= "where fdjh='" & strYJsdjh.Replace("'", "''") & "' and fitemtype='礼品' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                strSql &= "where b.fdjh='" & strYJsdjh.Replace("'", "''") & "' and b.fitemtype='礼品' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                ' The negated settlement row gets the new number strLsh and points back to the
                ' original through fyjsdjh. It stores the remark and writes 0.00 and empty strings
                ' for fse, fjsfs and fjsdm.
                strSql = "Insert into " & gPara.gstrSvwName.Trim & ".dbo.Tb_Jszxx(fjsdjh,fyjsdjh,fwtsh,fxsdjh,fkhh,fkhmc,fpzh,fxllx,fjsyh,fjsrq,fzje,fgsf,fclf,fxse,fqtf,fse,fjsfs,fjsdm,fskje,fkpje,"
                strSql &= "fzxcost,fxlcost,fxscost,fzxxsje,ffjssm,fcardDjq,fcardGsq,fcardJe,fcardJf,fql,fyzxcost,fyxlcost,fcardjf_sjsy,fcyzk_gsf,fcyzk_clf,fyhje)" & vbCrLf
                strSql &= "Values('" & strLsh & "','" & strYJsdjh.Replace("'", "''") & "','" & txtWtsh.Text.Trim.Replace("'", "''") & "','','" & khh & "','" & TxtXkkhmc.Text.Trim.Replace("'", "''") & "','" & txtXkpzh.Text.Trim.Replace("'", "''") & "','','" & gPara.gstrUserName.Trim & "',getdate()," & dsJzxx.Tables(0).Rows(0).Item("fzje").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0).Item("fgsf").ToString.Trim & "*(-1),"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fclf").ToString.Trim & "*(-1),"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fxse").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fqtf").ToString.Trim & "*(-1),0.00,'',''," & vbCrLf
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fskje").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fkpje").ToString.Trim & " *(-1),"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fzxcost").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fxlcost").ToString.Trim & " *(-1),"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fxscost").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fzxxsje").ToString.Trim & " *(-1),'" & txtRemark.Text.Trim.Replace("'", "''") & "',"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fcardDjq").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fcardGsq").ToString.Trim & " *(-1),"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fcardJe").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fcardJf").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fql").ToString.Trim & "*(-1),"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fyzxcost").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fyxlcost").ToString.Trim & " *(-1),"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fcardjf_sjsy").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fcyzk_gsf").ToString.Trim & " *(-1),"
                strSql &= dsJzxx.Tables(0).Rows(0).Item("fcyzk_clf").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0).Item("fyhje").ToString.Trim & " *(-1))"
                subExcuteSQL(strSql)
                '更新结算主表,主单中的作废标识
                strSql = "Update " & gPara.gstrSvwName.Trim & ".dbo.Tb_Jszxx Set ffjsbz='T' Where fjsdjh='" & strYJsdjh.Replace("'", "''") & "' "
                ' The original settlement and its work-order rows are flagged with ffjsbz 'T'. The
                ' negated row inserted above carries strLsh, so this filter does not touch it.
                subExcuteSQL(strSql)
                strSql = "Update " & gPara.gstrSvwName.Trim & ".dbo.Tb_Jswts Set ffjsbz='T' Where fjsdjh='" & strYJsdjh.Replace("'", "''") & "'  "
                subExcuteSQL(strSql)

                ' The log entry and the success message come only after the transaction is ended.
                subEndTransaction()
                strMsg = "[" & gPara.gstrUserName.Trim & "]对委托工单号 [" & txtWtsh.Text.Trim & "] 进行了撤销结算,原结算单号为[" & strYJsdjh & "]"
                Call WriteSysLog("会员撤销结算", strMsg, "撤销结算")
                MsgBox("卡已经负撤销结算了!", MsgBoxStyle.Information, "系统提示")

            Catch ex As Exception
                ' On any failure inside the transaction, the error text is logged and the handler
                ' leaves with BtnJS still enabled and the remark still editable.
                MsgBox("卡撤销结算失败!", MsgBoxStyle.Exclamation, "系统提示")
                strErrText = ex.ToString.Trim
                WriteErrorTextNew("会员维修结算", strErrText)
                ' The reader is closed for every type except "C".
                If Not PIcType = "C" Then
                    rf_closeDevice()
                End If
                Exit Sub
            End Try
            If Not PIcType = "C" Then
                rf_closeDevice()
            End If
            ' After success, the remark is locked and the button disabled, so the same reversal
            ' cannot be started again from this form.
            txtRemark.ReadOnly = True
            BtnJS.Enabled = False
        End If

    End Sub

End Class
