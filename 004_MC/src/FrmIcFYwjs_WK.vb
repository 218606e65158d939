''' <summary>
''' Reverses ("negative settles") a member-card settlement of a repair work order, writing negative
''' mirror records for the settlement and for every card balance the original settlement touched.
''' The operator enters or picks a work order number, and txtWtsh_Validating loads the unreversed
''' settlement, shows its amounts and calls get_cardInfo. get_cardInfo fills form-level fields from
''' the card record: the balances, lnOldPoint, lnljfy, khh, strClass and ldValiddate.
''' txtWtsh_Validating also loads the original settlement header into dsJzxx. BtnJS_Click then reads
''' those fields and dsJzxx in one transaction, so a work order must be loaded through the
''' validation path before the button is pressed. The original settlement number (txtYJsdjh) is the
''' key that links every original row that gets negated.
''' </summary>
Public Class FrmIcFYwjs_WK
    Inherits FormBasePage
    ''' <summary>
    ''' Outcome flag of the last get_cardInfo call, either "T" or "F". It is reset to "T" on entry
    ''' and set to "F" only when no card is found or the card state is not normal. An expired card
    ''' returns False but leaves it "T", so callers that test only this flag do not clear the input
    ''' in that case.
    ''' </summary>
    Dim strSuccFlag As String = "T"
    ''' <summary>
    ''' Card class number copied by get_cardInfo. It is written as fclsno into the negative
    ''' tb_icjsxx row and into the Tb_card_operate row.
    ''' </summary>
    Dim strClass As String = ""

    ''' <summary>
    ''' Original settlement header (tb_jszxx row for txtYJsdjh), filled near the end of
    ''' txtWtsh_Validating. BtnJS_Click negates its Rows(0) amounts and reads the card payment
    ''' amounts from it.
    ''' </summary>
    Dim dsJzxx As DataSet

    ''' <summary>
    ''' Card balances as read by get_cardInfo, rounded to two decimals. lnOldPoint and lnljfy are
    ''' the bases for the new point and cumulative-spend totals. lnMoney, lnGsmoney and lnDjmoney
    ''' are written unchanged as a balance snapshot in the Tb_card_operate row.
    ''' </summary>
    Dim lnAddPoint As Double = 0.0, lnOldPoint As Double = 0.0, lnNewPoint As Double = 0.0, lnljfy As Double = 0.0, lnGsmoney As Double = 0.0, lnDjmoney As Double = 0.0, lnMoney As Double = 0.0
    ''' <summary>
    ''' Customer number from the vehicle record joined in get_cardInfo. It is stored as ickhh/fkhh
    ''' in the negative settlement rows.
    ''' </summary>
    Dim khh As String = ""
    Dim strClassSet As String = ""
    ''' <summary>
    ''' Card-side document number created once per reversal. Every card flow row, the operate row
    ''' and the discount rows of one reversal carry it, which ties them together apart from the
    ''' original settlement number.
    ''' </summary>
    Dim strHyCzDjh As String = ""
    ''' <summary>
    ''' Card valid date as yyyy-MM-dd text from get_cardInfo, written into
    ''' Tb_card_operate.fvaliddate.
    ''' </summary>
    Dim ldValiddate As String = ""
    ''' <summary>
    ''' Amounts the original settlement paid from the card (labor voucher, cash voucher, stored
    ''' cash, points). They are loaded and shown by txtWtsh_Validating; BtnJS_Click reads the same
    ''' values from dsJzxx instead.
    ''' </summary>
    Dim pNumCardGSQ, pNumCardDJQ, pNumCardJE, pNumCardJF As Double
    '工时优惠率
    Dim gsyhl, xlclyhl, xsclyhl As Double

    ''' <summary>
    ''' Enter moves focus to the next control in tab order, wrapping at the end, so the form can be
    ''' filled with the keyboard. The remark box is excluded, so Enter stays in it.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) And Me.ActiveControl.Name <> "txtRemark" Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
        Return
    End Sub

    ''' <summary>
    ''' Clears the customer, vehicle and amount fields to empty or "0.00" and zeroes the balance
    ''' fields. It does not touch button states, read-only flags, dsJzxx, khh or strClass; callers
    ''' set those themselves. txtDkhj, txtql and CmbJslx are left as they were.
    ''' </summary>
    Sub InitValue()
        '初始化数据
        TxtXkIckh.Text = ""
        TxtXkClass.Text = ""
        txtRemark.Text = ""

        txtXkpzh.Text = ""
        txtXkcllx.Text = ""
        txtXkDph.Text = ""
        TxtXklxdh.Text = ""
        TxtXklzrq.Text = ""

        txtxkmobile.Text = ""
        TxtXkkhmc.Text = ""
        txtXklxr.Text = ""

        txtGsyhl.Text = "0.00"
        txtPjyhl.Text = "0.00"
        txtXsyhl.Text = "0.00"
        txtYJsdjh.Text = ""
        txtJsdjh.Text = ""
        txtWtsh.Text = ""
        tx_gshj.Text = "0.00"
        tx_xlclhj.Text = "0.00"
        tx_xsclhj.Text = "0.00"
        tx_qthj.Text = "0.00"
        ED_GSF.Text = "0.00"
        ED_XLPJJE.Text = "0.00"
        ED_XSPJJE.Text = "0.00"
        tx_ssqthj.Text = "0.00"
        Ed_Zje.Text = "0.00"
        ED_YHJE.Text = "0.00"
        Ed_bcyszk.Text = "0.00"
        ED_SKJE.Text = "0.00"

        txt_cardGsq.Text = "0.00"
        txt_cardGsqDk.Text = "0.00"
        txt_cardDjq.Text = "0.00"
        txt_CardXj.Text = "0.00"
        txt_CardJf.Text = "0.00"
        txtRemark.Text = ""
        txtRemark1.Text = ""
        txtGsyh.Text = "0.00"
        txtclyh.Text = "0.00"

        lnGsmoney = 0.0
        lnDjmoney = 0.0
        lnMoney = 0.0

        lnAddPoint = 0.0
        lnOldPoint = 0.0
        lnNewPoint = 0.0
        lnljfy = 0.0

        pNumCardGSQ = 0.0
        pNumCardDJQ = 0.0
        pNumCardJE = 0.0
        pNumCardJF = 0.0
    End Sub

    ''' <summary>
    ''' On load, a super-user login disables the whole form. Otherwise the form starts with an
    ''' editable work order box and cleared fields.
    ''' </summary>
    Private Sub FrmIcFYwjs_WK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The user name is compared with the fixed super-user name; such a login cannot do member
        ' business, so the form stays disabled for the session.
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
            Me.Enabled = False
            Return
        End If

        txtWtsh.ReadOnly = False

        InitValue()
        ' The card box holds the card number without the PIcStart prefix, which the code prepends
        ' on every lookup. For example, PIcLen 10 with a two-character prefix allows eight
        ' characters.
        TxtXkIckh.MaxLength = PIcLen - PIcStart.Length

        txtWtsh.Focus()

    End Sub

    ''' <summary>
    ''' Performs the reversal: checks the input, recomputes point totals, creates two new document
    ''' numbers, then writes all negative records in one transaction and marks the original rows
    ''' reversed.
    ''' </summary>
    Private Sub BtnJS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJS.Click
        Dim strSql As String
        Dim strMaxDjh As String
        Dim strCardNo As String
        Dim strFyjsdjh As String
        Dim strJsdjh As String
        Dim strMsg As String
        Dim dsYjs As DataSet
        Dim lnRecept As Double
        Dim lnSjfy As Double
        Dim lnNewljfy As Double
        strSql = ""
        strFyjsdjh = ""

        strCardNo = ""
        ' Original settlement number, filled by txtWtsh_Validating. It is the fdjh/fjsdjh key used
        ' to find every original row that gets negated.
        strJsdjh = txtYJsdjh.Text.Trim()
        '判断该卡是否存在 
        If txtXkpzh.Text.Trim = "" Then
            MsgBox("该车在系统中不存在!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            txtXkpzh.Focus()
            Return
        End If
        ' The reversal note is mandatory; it is stored as ffjssm in the new negative Tb_Jszxx row.
        If txtRemark.Text = "" Then
            MsgBox("请填写撤销结算说明!", vbOKOnly + vbCritical, "系统提示")
            txtRemark.Focus()
            Return
        End If

        ' The default button is No, so pressing Enter on this prompt cancels without writing
        ' anything.
        If MsgBox("该委托书使用了IC服务卡进行结算，您必须对IC卡进行负结算！" & Chr(13) & Chr(13) _
                  & "IC服务卡正确放在读写器中并且继续吗?", vbYesNo + vbDefaultButton2 + vbQuestion, "系统提示") = vbNo Then
            Return
        End If

        ' Checked again at click time, so a work order whose card settlement was already marked
        ' reversed (icfjsbz 'T') after it was loaded is stopped here.
        strSql = "select * from " & gPara.gstrSvwName.Trim() & ".dbo.tb_icjsxx with(nolock) where icwts='" & txtWtsh.Text.Trim.Replace("'", "''") & "' and icfjsbz<>'T' "
        dsYjs = GetDataset(strSql)
        If dsYjs.Tables(0).Rows.Count = 0 Then
            MsgBox("该维修工单已经被撤销结算!", vbCritical + vbOKOnly, "系统提示")
            Return
        End If
        ' Points (icsjjf) and amount (icsjfy) credited by the original settlement, taken from the
        ' first matching row only. Both are subtracted from the card below.
        lnRecept = dsYjs.Tables(0).Rows(0)("icsjjf") '计算负积分
        lnSjfy = dsYjs.Tables(0).Rows(0)("icsjfy") '计算负金额

        ' Full card number as stored in the database: the prefix plus the number shown without it.
        strCardNo = PIcStart & TxtXkIckh.Text.Trim()
        If TxtXkIckh.Text.Trim().Trim() <> strCardNo.Trim.Substring(PIcStart.Trim.Length) Then
            MsgBox("该车对应的卡号是:【" & TxtXkIckh.Text.Trim.Trim() & "】,而此卡号是【" & strCardNo.Trim.Substring(PIcStart.Trim.Length) & "】,请查看!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If

        ' 1.回写积分计算
        lnNewPoint = lnOldPoint - lnRecept
        lnNewljfy = lnljfy - lnSjfy

        '2.产生本次读写过程中的储值登记号
        strHyCzDjh = F_CreatMaxDjh("储值登记")
        strMaxDjh = F_CreatMaxDjh("结算单号")
        txtJsdjh.Text = strMaxDjh.Trim

        Try
            ' Every statement until subEndTransaction is meant to run as one unit. The catch
            ' branch shows a message and logs the error without calling subEndTransaction.
            subBeginTransaction()
            '1.会员事物回写
            strSql = "update tb_card_member set fpoint=" & lnNewPoint.ToString.Trim & ",fljfy =" & lnNewljfy.ToString.Trim & ",ftotalpoint=ftotalpoint-" & lnRecept.ToString().Trim & vbCrLf

            strSql &= "where fmcardno='" & strCardNo.Trim & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            subExcuteSQL(strSql)
            ' Marks the original card settlement reversed, which makes the check near the start of
            ' this method reject a second attempt.
            strSql = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_icjsxx set icfjsbz='T' where icwts='" & txtWtsh.Text.Trim.Replace("'", "''") & "' "
            subExcuteSQL(strSql)

            ' Inserts the negative mirror of the card settlement. icwts gets the reversal label
            ' prepended in SQL, icsjfy and icsjjf are negated, and icljfy and icdqjf carry the new
            ' totals. fyjsdjh points to the original settlement and fjsdjh to the new one.
            strSql = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_icjsxx(ickh,ickhh,icwts,icwxz,icjssj,icljfy,icsjfy,icdqjf,icsjjf,"
            strSql &= "icfjsbz,icczy,fzje,fgsf,fclf,fxse,fqtf,fyjsdjh,fjsrq,ffjsbz,fjsdjh,fxsdjh,fkhh,fwtsh,fwxjs,fclsno)" & vbCrLf
            strSql &= "values('" & strCardNo & "','" & khh.Trim & "','负结算'+'" & txtWtsh.Text.Trim.Replace("'", "''") & "'" & ",'" & gPara.gstrSSTCODE.Trim & "',"
            strSql &= "getdate()," & lnNewljfy.ToString.Trim & "," & lnSjfy.ToString.Trim & "*(-1)," & lnNewPoint.ToString.Trim & "," & lnRecept.ToString.Trim & "*(-1),'F',"
            strSql &= "'" & gPara.gstrUserName.Trim() & "'," & dsJzxx.Tables(0).Rows(0)("fzje").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0)("fgsf").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fclf").ToString.Trim & "*(-1)," & dsJzxx.Tables(0).Rows(0)("fxse").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fqtf").ToString.Trim & "*(-1),'" & strJsdjh.Trim & "',"
            strSql &= "'" & dsJzxx.Tables(0).Rows(0)("fjsrq").ToString.Trim & "','T','" & strMaxDjh & "','','" & khh.Trim & "',"
            strSql &= "'" & txtWtsh.Text.Trim.Replace("'", "''") & "','T','" & strClass & "')"
            subExcuteSQL(strSql)

            ' Stays 0 unless the points block below finds the original operate row. It is written
            ' negated into the new Tb_card_operate row.
            Dim lnxfc As Double = 0            '消费抵扣储值金额
            '2.010升级积分抵扣负结算
            If lnRecept > 0 Then

                strSql = "select b.fdjh,b.flimitdate,a.fconsumemoney,b.fpackno,b.fpackname,b.fxmid,b.fkjtc " & vbCrLf
                strSql += "from Tb_card_operate a with(nolock)  " & vbCrLf
                strSql += "join tb_card_itemdetail_flow b with(nolock) on a.Foperno=b.fdjh and a.fcmpno=b.fcmpno " & vbCrLf
                strSql += "where a.fdjh='" & strJsdjh & "' and b.fitemtype='积分' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
                strSql += "order by b.fdjh"
                Dim ds As DataSet = funGetDataSet(strSql)
                If ds.Tables(0).Rows.Count > 0 Then
                    ' The negative points flow row uses the new document number, price 1 and
                    ' quantity -lnRecept, and keeps the package, item link (fxmid) and limit date
                    ' of the original grant.
                    strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fitemno,fitemname,fdjh,fitemtype,Fmcardno,fczy,fconsumeType,fconsumetime,Fqty,fprice,Fcmpno,flimittype,"
                    strSql += " Fvalidlimit,fopername,flimitdate,fremark,fxmid,fkjtc)" & vbCrLf
                    strSql += "values('" & ds.Tables(0).Rows(0)("fpackno").ToString.Trim & "','" & ds.Tables(0).Rows(0)("fpackname").ToString.Trim & "','JF000001','积分','"
                    strSql += strHyCzDjh & "','积分','" & strCardNo & "','"
                    strSql += gPara.gstrUserName.Trim & "','储值',getdate()," & lnRecept.ToString.Trim & "*(-1),1,'"
                    strSql += "" & gPara.gstrSSTCODE.Trim & "','指定日期','T','维修保养','"
                    strSql += ds.Tables(0).Rows(0)("flimitdate").ToString.Trim & "','单据负结算，积分抵消',"
                    strSql += ds.Tables(0).Rows(0)("fxmid").ToString.Trim & "," & ds.Tables(0).Rows(0)("fkjtc").ToString.Trim & ")"
                    subExcuteSQL(strSql)

                    ' The point item created by the original settlement is set to quantity 0
                    ' instead of being reduced, so none of its points remain usable.
                    strSql = "update tb_card_itemdetail set Fqty=0,fprice=1,fremark='单据负结算,单据所积积分置为0' "
                    strSql += "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fdjh='" & ds.Tables(0).Rows(0)("fdjh").ToString.Trim & "' "
                    subExcuteSQL(strSql)

                    ' The original consumemoney is kept so the operate row below can negate it.
                    lnxfc = ds.Tables(0).Rows(0)("fconsumemoney")
                End If

            End If

            ' Card operate record of the reversal: fdjh is the original settlement number, fpoint
            ' is the new point total, the balance columns are the loaded snapshot, and all money
            ' columns are the original amounts negated.
            strSql = " insert into Tb_card_operate(fmcardno,Foperno,Fopertype,Fdate,Fuser,fcmpno,fvaliddate,fclsno,fdjh,fpoint,fknmoney,fgsmoney,fdjmoney,fxllx,fgsf,fclf,fxse,fzje," & vbCrLf
            strSql &= "fremark,fdpstType,ftjcs,fconsumemoney)" & vbCrLf
            strSql &= " values('" & strCardNo & "','" & strHyCzDjh & "','维修保养',getdate(),'" & gPara.gstrUserName.Trim() & "','" & gPara.gstrSSTCODE.Trim() & "','" & ldValiddate.Trim() & "','"
            strSql &= "" & strClass.Trim() & "','" & strJsdjh & "'," & lnNewPoint.ToString.Trim & "," & lnMoney.ToString.Trim & "," & lnGsmoney.ToString.Trim & "," & lnDjmoney.ToString.Trim & ","
            strSql &= "'',"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fgsf").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fclf").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fxse").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fzje").ToString.Trim & "*(-1),'负结算回写','储值',1,"
            strSql &= "" & lnxfc.ToString.Trim & "*(-1))"
            subExcuteSQL(strSql)

            ' Copies every discount detail row of the original settlement with all six money
            ' columns negated. The copy keeps fDjh as the original number and uses the new
            ' document number as fdiscountDjh.
            strSql = "insert into tb_card_discountMx(fmcardno,Fclsno,fcmpno,fpzh,fkhmc,fuser,fdiscountDate,fdiscountDjh,fDjh,"
            strSql &= "fGsMoney,fWxclMoney,fXsclMoney,fDisGsMoney,fDisWxclMoney,fDisXsclMoney,fdiscountType)" & vbCrLf
            strSql &= "select fmcardno,Fclsno,fcmpno,fpzh,fkhmc,'" & gPara.gstrUserName.Trim() & "',getdate(),'" & strHyCzDjh & "',fDjh,"
            strSql &= "fGsMoney*(-1),fWxclMoney*(-1),fXsclMoney*(-1),fDisGsMoney*(-1),fDisWxclMoney*(-1),fDisXsclMoney*(-1),fdiscountType " & vbCrLf
            strSql &= "from tb_card_discountMx with(nolock) "
            strSql &= "where fdjh='" & strJsdjh & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            subExcuteSQL(strSql)

            '3.工单还原
            Dim lnjfxfdk, lnCardje, lnCardDjq, lnCardGsq As Double

            lnjfxfdk = dsJzxx.Tables(0).Rows(0)("fcardjf_sjsy")
            lnCardje = dsJzxx.Tables(0).Rows(0)("fcardjE")
            lnCardDjq = dsJzxx.Tables(0).Rows(0)("fcardDJQ")
            lnCardGsq = dsJzxx.Tables(0).Rows(0)("fcardGSQ")

            ' Each restore block follows the same three steps: insert negated copies of the
            ' original flow rows of one item type, add the consumed quantity back to the linked
            ' item rows (fno = fxmid), and add the summed quantity back to the member balance.
            If lnjfxfdk > 0 Then

                strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,"
                strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                ' The copies take the new document number, so the later updates, which filter on
                ' the original number, do not count them a second time.
                strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,1,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,消费积分还原',fxmid,fkjtc " & vbCrLf
                strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql &= "where fdjh='" & strJsdjh & "' and fitemtype='积分' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                ' Fqty = a.Fqty + (-1)*b.fqty, so an original consumption row with fqty -30 raises
                ' the item by 30.
                strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                strSql += "where b.fdjh='" & strJsdjh & "' and b.fitemtype='积分' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                ' The inner join on the per-card sum means a card with no original rows of this
                ' type is left unchanged. A sum of -30 adds 30 points back.
                strSql = "update tb_card_member set fpoint=a.fpoint+b.fpoint from tb_card_member a with(nolock) " & vbCrLf
                strSql += "join (select sum(fqty) *(-1)as fpoint,fmcardno,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql += "where fdjh='" & strJsdjh & "' and fitemtype='积分' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf
                strSql += " group by fmcardno,fcmpno " & vbCrLf
                strSql += ") as b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
                strSql += " where a.fmcardno='" & strCardNo & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

            End If

            ' Same steps for labor vouchers; the restored total goes into the member's fgsmoney.
            If lnCardGsq > 0 Then

                strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,"
                strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,1,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,消费工时券还原',fxmid,fkjtc " & vbCrLf
                strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql &= "where fdjh='" & strJsdjh & "' and fitemtype='工时券' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                strSql += "where b.fdjh='" & strJsdjh & "' and b.fitemtype='工时券' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                strSql = "update tb_card_member set fgsmoney=a.fgsmoney+b.fgsmoney from tb_card_member a with(nolock) " & vbCrLf
                strSql += "join (select sum(fqty) *(-1)as fgsmoney,fmcardno,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql += "where fdjh='" & strJsdjh & "' and fitemtype='工时券' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf
                strSql += " group by fmcardno,fcmpno " & vbCrLf
                strSql += ") as b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
                strSql += " where a.fmcardno='" & strCardNo & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

            End If

            ' Same steps for cash vouchers; the restored total goes into fdjmoney.
            If lnCardDjq > 0 Then

                strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype,"
                strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,1,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,消费代金券还原',fxmid,fkjtc " & vbCrLf
                strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql &= "where fdjh='" & strJsdjh & "' and fitemtype='代金券' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'  "
                subExcuteSQL(strSql)

                strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                strSql += "where b.fdjh='" & strJsdjh & "' and b.fitemtype='代金券' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                strSql = "update tb_card_member set fdjmoney=a.fdjmoney+b.fdjmoney from tb_card_member a with(nolock) " & vbCrLf
                strSql += "join (select sum(fqty) *(-1) as fdjmoney,fmcardno,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql += "where fdjh='" & strJsdjh & "' and fitemtype='代金券' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
                strSql += " group by fmcardno,fcmpno " & vbCrLf
                strSql += ") as b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
                strSql += " where a.fmcardno='" & strCardNo & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

            End If

            ' Same steps for stored cash; the restored total goes into fmoney.
            If lnCardje > 0 Then
                strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype," & vbCrLf
                strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
                strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,1,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
                strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,储值消费还原',fxmid,fkjtc " & vbCrLf
                strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql &= "where fdjh='" & strJsdjh & "' and fitemtype='现金' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
                strSql += "where b.fdjh='" & strJsdjh & "' and b.fitemtype='现金' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)

                strSql = "update tb_card_member set fmoney=a.fmoney+b.fmoney from tb_card_member a with(nolock) " & vbCrLf
                strSql += "join (select sum(fqty) *(-1) as fmoney,fmcardno,fcmpno from tb_card_itemdetail_flow with(nolock) " & vbCrLf
                strSql += "where fdjh='" & strJsdjh & "' and fitemtype='现金' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                strSql += " group by fmcardno,fcmpno "
                strSql += ") as b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno "
                strSql += " where a.fmcardno='" & strCardNo & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                subExcuteSQL(strSql)
            End If


            ' Gift items are reversed whether or not any amount was paid, with price 0. Only the
            ' item quantities are restored; no member balance is changed.
            strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,fmcardno,fitemtype,fitemno,fitemname,fprice,fqty,fcmpno,fconsumetype," & vbCrLf
            strSql &= "fconsumetime,fczy,fopername,flimittype,Fvalidlimit,Flimitdate,fvaliddays,fremark,fxmid,fkjtc) " & vbCrLf
            strSql &= "select fpackno,fpackname,'" & strHyCzDjh & "',fmcardno,fitemtype,fitemno,fitemname,0,(-1)*fqty,fcmpno,'储值',getdate(),'" & gPara.gstrUserName.Trim & "',"
            strSql &= "'维修保养',flimittype,Fvalidlimit,Flimitdate,fvaliddays,'单据负结算,礼品领取还原',fxmid,fkjtc " & vbCrLf
            strSql &= "from tb_card_itemdetail_flow with(nolock) " & vbCrLf
            strSql &= "where fdjh='" & strJsdjh & "' and fitemtype='礼品' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            subExcuteSQL(strSql)

            strSql = "update tb_card_itemdetail set Fqty=a.Fqty+(-1)*b.fqty from tb_card_itemdetail a with(nolock) join tb_card_itemdetail_flow b with(nolock) on a.fno=b.fxmid " & vbCrLf
            strSql += "where b.fdjh='" & strJsdjh & "' and b.fitemtype='礼品' and b.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            subExcuteSQL(strSql)


            '4,结算的回写
            strSql = "Insert into " & gPara.gstrSvwName.Trim & ".dbo.Tb_Jszxx(fjsdjh,fyjsdjh,fwtsh,fxsdjh,fkhh,fkhmc,fpzh,fxllx,fjsyh,fjsrq,fzje,fgsf,fclf,fxse,fqtf,fse,fjsfs,fjsdm,fskje,fkpje,"
            strSql &= "fzxcost,fxlcost,fxscost,fzxxsje,ffjssm,fcardDjq,fcardGsq,fcardJe,fcardJf,fql,fyzxcost,fyxlcost,fcardjf_sjsy,fcyzk_gsf,fcyzk_clf,fyhje)" & vbCrLf
            strSql &= "Values('" & strMaxDjh & "','" & strJsdjh & "','" & txtWtsh.Text.Trim.Replace("'", "''") & "','','" & khh & "','" & TxtXkkhmc.Text.Trim.Replace("'", "''") & "','" & txtXkpzh.Text.Trim.Replace("'", "''") & "','','" & gPara.gstrUserName.Trim() & "',getdate(),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fzje").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fgsf").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fclf").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fxse").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fqtf").ToString.Trim & "*(-1),0.00,'',''," & vbCrLf
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fskje").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fkpje").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fzxcost").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fxlcost").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fxscost").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fzxxsje").ToString.Trim & " *(-1),'" & txtRemark.Text.Trim.Replace("'", "''") & "',"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fcardDjq").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0)("fcardGsq").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fcardJe").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0)("fcardJf").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fql").ToString.Trim & "*(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fyzxcost").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0)("fyxlcost").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fcardjf_sjsy").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0)("fcyzk_gsf").ToString.Trim & " *(-1),"
            strSql &= "" & dsJzxx.Tables(0).Rows(0)("fcyzk_clf").ToString.Trim & " *(-1)," & dsJzxx.Tables(0).Rows(0)("fyhje").ToString.Trim & " *(-1))"
            subExcuteSQL(strSql)

            ' Marks the original header and work-order settlement rows reversed.
            ' txtWtsh_Validating filters on ffjsbz<>'T', so this work order can no longer be
            ' loaded for reversal.
            strSql = "Update " & gPara.gstrSvwName.Trim & ".dbo.Tb_Jszxx Set ffjsbz='T' Where fjsdjh='" & strJsdjh & "' "
            subExcuteSQL(strSql)

            strSql = "Update " & gPara.gstrSvwName.Trim & ".dbo.Tb_Jswts Set ffjsbz='T' Where fjsdjh='" & strJsdjh & "'  "
            subExcuteSQL(strSql)


            ' The log entry and success message come only after the transaction has ended without
            ' an exception.
            subEndTransaction()
            strMsg = "[" & gPara.gstrUserName.Trim & "]对委托工单号 [" & txtWtsh.Text.Trim() & "] 进行了撤销结算,原结算单号为[" & strJsdjh & "]"

            WriteSysLog("会员撤销结算", strMsg, "撤销结算")
            MsgBox("卡已经负撤销结算了!", vbOKOnly + vbInformation, "系统提示")
        Catch ex As Exception
            MsgBox("卡撤销结算失败!", vbExclamation + vbOKOnly, "系统提示")
            WriteErrorTextNew("会员维修结算", ex.ToString().Trim())
            Return
        End Try

        ' After success the remark is locked and the button disabled, so the same loaded work
        ' order cannot be submitted twice; Cancel starts a new one.
        txtRemark.ReadOnly = True
        BtnJS.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns the form to its initial state: the work order box is editable, lookup is enabled,
    ''' and reversal and cancel are disabled.
    ''' </summary>
    Private Sub BtnXkCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXkCancel.Click
        BtnXkCancel.Enabled = False
        BtnJS.Enabled = False
        BtnRead.Enabled = True

        txtRemark.ReadOnly = True
        txtWtsh.ReadOnly = False
        InitValue()
        txtWtsh.Focus()
    End Sub


    ''' <summary>
    ''' Plate entry path: loads the card by plate and unlocks editing. It does not load a settlement
    ''' or dsJzxx; that happens only in txtWtsh_Validating.
    ''' </summary>
    Private Sub txtXkpzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtXkpzh.Validating
        If txtXkpzh.ReadOnly = True Then Return
        If txtXkpzh.Text.Trim() <> "" Then
            Dim blnCardOk As Boolean = get_cardInfo(txtXkpzh.Text.Trim(), "PZH", "XK")
            ' "F" means no card or an abnormal state; the plate is cleared. An expired card
            ' returns False with the flag still "T", so the plate text stays.
            If Me.strSuccFlag = "F" Then
                txtXkpzh.Text = ""
                Return
            End If
            If Not blnCardOk Then Return
            txtRemark.ReadOnly = False
            BtnJS.Enabled = True
            BtnXkCancel.Enabled = True

            TxtXkIckh.ReadOnly = True
            txtXkpzh.ReadOnly = True
            txtWtsh.ReadOnly = False
            tx_gshj.ReadOnly = False
            tx_xlclhj.ReadOnly = False
            tx_xsclhj.ReadOnly = False
            tx_qthj.ReadOnly = False
            ED_SKJE.ReadOnly = False

            txtWtsh.Focus()
            Return
        End If
        Return
    End Sub

    ''' <summary>
    ''' Card number entry path: the typed number gets the trimmed prefix before the lookup. A
    ''' successful lookup refills the fields and enables reversal.
    ''' </summary>
    Private Sub TxtXkIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtXkIckh.Validating
        If TxtXkIckh.ReadOnly = True Then Return
        If TxtXkIckh.Text.Trim.Trim() <> "" Then
            get_cardInfo(PIcStart.Trim & TxtXkIckh.Text.Trim, "ICKH", "XK")
            If Me.strSuccFlag = "F" Then
                TxtXkIckh.Text = ""
                Return
            End If
            ' The lookup runs again here; its result decides whether the fields are unlocked.
            If Not get_cardInfo(PIcStart.Trim & TxtXkIckh.Text.Trim, "ICKH", "XK") Then
                Return
            End If

            txtRemark.ReadOnly = False
            BtnJS.Enabled = True
            BtnXkCancel.Enabled = True

            txtXkpzh.ReadOnly = True
            txtWtsh.Focus()
            Return
        End If
        Return
    End Sub


    ''' <summary>
    ''' Loads one member card by full card number (strFlag "ICKH") or by plate (any other value),
    ''' validates it, and copies its data into the display fields and form-level state. Only
    ''' strParaFromFlag "XK" is processed; any other value returns True without checks or filling.
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String, ByVal strParaFromFlag As String) As Boolean


        Dim ds As DataSet
        Dim strSql As String
        Dim strValiddate As String = ""
        Dim strCardState As String = ""
        ' Reset on every call, so the flag always reflects this call only.
        strSuccFlag = "T"

        If strFlag = "ICKH" Then

            strSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf
            strSql += "a.fstate,a.fuser,c.fpzh,c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq," & vbCrLf
            strSql += "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.Fmoney,b.fclsname,a.fljfy " & vbCrLf
            strSql += "from tb_card_member a with(nolock) " & vbCrLf
            strSql += "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            ' Left joins mean a card with no class or vehicle record is still found; the missing
            ' fields come back empty.
            strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " & vbCrLf
            ' Rows are ordered by state, and only the first row is checked and used.
            strSql += "where a.fmcardno='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by a.fstate"

        Else
            strSql = "select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf
            strSql += "a.fstate, a.fuser, c.fpzh, c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq, " & vbCrLf
            strSql += "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.Fmoney,b.fclsname,a.fljfy  " & vbCrLf
            strSql += "from tb_card_member a with(nolock) " & vbCrLf
            strSql += "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " & vbCrLf
            strSql += "where a.fPZH='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by a.fstate"
        End If

        ds = GetDataset(strSql)

        Select Case strParaFromFlag


            Case "XK"
                If strFlag = "PZH" Then
                    If ds.Tables(0).Rows.Count = 0 Then
                        txtXkpzh.Text = ""
                        txtXkpzh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                        get_cardInfo = False
                        Exit Function
                    Else
                        strValiddate = ds.Tables(0).Rows(0)("fvaliddate").ToString().Trim()
                        ' The yyyy-MM-dd text is converted to a Date. A card valid through today
                        ' is still accepted; a card expired yesterday is rejected.
                        If CType(strValiddate, Date) < GetDateTime().Date Then
                            MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")

                            Return False
                        End If
                        strCardState = ds.Tables(0).Rows(0)("fstate").ToString.Trim
                        ' Any state other than the normal state rejects the card and sets the
                        ' failure flag.
                        If strCardState <> "正常" Then
                            TxtXkIckh.Text = ""
                            TxtXkIckh.Focus()
                            strSuccFlag = "F"
                            ' The message shows the card number without its prefix.
                            MsgBox("该卡是" & ds.Tables(0).Rows(0)("fmcardno").ToString.Trim().Substring(PIcStart.Trim.Length) & ":[" & strCardState & "]状态,请查看！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                            get_cardInfo = False
                            Exit Function
                        End If
                    End If
                End If
                If strFlag = "ICKH" Then
                    If ds.Tables(0).Rows.Count = 0 Then
                        TxtXkIckh.Text = ""
                        TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                        get_cardInfo = False
                        Exit Function
                    Else
                        strValiddate = ds.Tables(0).Rows(0)("fvaliddate").ToString().Trim()
                        If CType(strValiddate, Date) < GetDateTime().Date Then
                            MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")

                            Return False
                        End If

                        strCardState = ds.Tables(0).Rows(0)("fstate").ToString.Trim
                        If strCardState <> "正常" Then
                            TxtXkIckh.Text = ""
                            TxtXkIckh.Focus()
                            strSuccFlag = "F"
                            MsgBox("该卡是:" & ds.Tables(0).Rows(0)("fmcardno").ToString.Trim().Substring(PIcStart.Trim.Length) & "[" & strCardState & "]状态,请核对!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                            get_cardInfo = False
                            Exit Function
                        End If


                    End If
                End If

                ' The stored number includes the prefix, so Substring removes it for display;
                ' TxtXkIckh always holds the unprefixed form.
                TxtXkIckh.Text = ds.Tables(0).Rows(0)("fmcardno").ToString.Trim().Substring(PIcStart.Trim.Length)           '卡识别
                ' Class is shown as "number|name".
                TxtXkClass.Text = ds.Tables(0).Rows(0)("fclsno").ToString.Trim + "|" + ds.Tables(0).Rows(0)("fclsname").ToString.Trim                              '类别

                txtXkpzh.Text = ds.Tables(0).Rows(0)("fpzh").ToString.Trim
                txtXkDph.Text = ds.Tables(0).Rows(0)("fdph").ToString.Trim
                txtXkcllx.Text = ds.Tables(0).Rows(0)("fcllx").ToString.Trim
                TxtXklzrq.Text = ds.Tables(0).Rows(0)("flzrq").ToString.Trim

                TxtXkkhmc.Text = ds.Tables(0).Rows(0)("fkhmc").ToString.Trim
                txtXklxr.Text = ds.Tables(0).Rows(0)("flxr").ToString.Trim
                TxtXklxdh.Text = ds.Tables(0).Rows(0)("flxdh").ToString.Trim

                txtxkmobile.Text = ds.Tables(0).Rows(0)("fmobile").ToString.Trim
                ' Format rounds to two decimals as text, which is converted back to Double. For
                ' example, 123.456 becomes "123.46", then 123.46.
                lnOldPoint = Format(CType(ds.Tables(0).Rows(0)("fpoint").ToString.Trim(), Double), "###0.00")     '积分
                lnljfy = Format(CType(ds.Tables(0).Rows(0)("fljfy").ToString.Trim(), Double), "###0.00")
                lnGsmoney = Format(CType(ds.Tables(0).Rows(0)("fgsmoney").ToString.Trim(), Double), "###0.00")       ' 工时余额
                lnDjmoney = Format(CType(ds.Tables(0).Rows(0)("fdjmoney").ToString.Trim(), Double), "###0.00")       ' 代金券余额
                lnMoney = Format(CType(ds.Tables(0).Rows(0)("fmoney").ToString.Trim(), Double), "###0.00")           ' 现金

                ' khh, ldValiddate and strClass are read later only by BtnJS_Click.
                khh = ds.Tables(0).Rows(0)("fkhh").ToString.Trim

                ldValiddate = ds.Tables(0).Rows(0)("fvaliddate").ToString.Trim
                strClass = ds.Tables(0).Rows(0)("fclsno").ToString.Trim
        End Select

        ' Also reached when strParaFromFlag is not "XK", in which case nothing was checked.
        Return True
    End Function

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the service history for the loaded plate. It does nothing if no card is loaded.
    ''' </summary>
    Private Sub BtnYeQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYeQuery.Click

        If Me.txtXkpzh.Text.Trim() = "" Then Return

        Dim h As New frmquery_servicehis(Me.txtXkpzh.Text.Trim(), "", "")
        h.ShowDialog()
        h.Dispose()
    End Sub

    ''' <summary>
    ''' Main loader: finds the unreversed settlement of the work order, fills the amount fields,
    ''' validates the card, loads dsJzxx and switches the form into reversal mode.
    ''' </summary>
    Private Sub txtWtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWtsh.Validating
        If txtWtsh.Text = "" Then Return
        ' A locked box means a work order is already loaded, so it is not looked up again.
        If txtWtsh.ReadOnly = True Then Return

        Dim strSql As String
        Dim lnXsclyhl, lnXlclyhl, lnGsyhl, lnGsyh, lnXlclyh As Double
        Dim ds, dsXkXx As DataSet

        ' The work order text is normalized by QuanJiaoConvert before it is used in the query.
        txtWtsh.Text = QuanJiaoConvert(txtWtsh.Text)

        ' With Pstr_CarMemberYkdc "T", the card is matched either through Tb_card_car by chassis
        ' number or through the member record by plate. UNION removes rows that both ways return
        ' identically.
        If Pstr_CarMemberYkdc = "T" Then
            strSql = "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbCrLf
            strSql = strSql & "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcyzk_gsf,b.fcyzk_clf,b.fyhje " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim() & ".dbo.tb_jswts a with(nolock) " & vbCrLf
            strSql = strSql & "join " & gPara.gstrSvwName.Trim() & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbCrLf
            strSql = strSql & "join Tb_card_car c with(nolock) on a.fdph=c.fdph and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
            strSql = strSql & "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim().Replace("'", "''") & "'  " & vbCrLf
            strSql &= " union " & vbCrLf
            strSql = strSql & "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbCrLf
            strSql = strSql & "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcyzk_gsf,b.fcyzk_clf,b.fyhje " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim() & ".dbo.tb_jswts a with(nolock) " & vbCrLf
            strSql = strSql & "join " & gPara.gstrSvwName.Trim() & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbCrLf
            strSql = strSql & "join Tb_card_member c with(nolock) on a.fpzh=c.fpzh and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
            strSql = strSql & "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim().Replace("'", "''") & "'  "

            ds = GetDataset(strSql)
        Else

            strSql = "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbCrLf
            strSql = strSql & "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcyzk_gsf,b.fcyzk_clf,b.fyhje " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim() & ".dbo.tb_jswts a with(nolock) " & vbCrLf
            strSql = strSql & "join " & gPara.gstrSvwName.Trim() & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbCrLf
            strSql = strSql & "join Tb_card_member c with(nolock) on a.fpzh=c.fpzh and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
            strSql = strSql & "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim().Replace("'", "''") & "'  "

            ds = GetDataset(strSql)

        End If
        '1. 判断结算文件存不存在 
        If ds.Tables(0).Rows.Count > 0 Then
            txtYJsdjh.Text = ds.Tables(0).Rows(0)("fjsdjh").ToString.Trim
            TxtXkIckh.Text = ds.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
            '2. 调取结算费用
            '2.1 判断是否是取费到还是折扣到
            If ds.Tables(0).Rows(0)("fjslx").ToString.Trim = "0" Then
                CmbJslx.Text = "维修保养"
                txtGsyhl.Text = ds.Tables(0).Rows(0)("fgsyhl").ToString.Trim
                txtPjyhl.Text = ds.Tables(0).Rows(0)("fxlclyhl").ToString.Trim
                txtXsyhl.Text = ds.Tables(0).Rows(0)("fxsclyhl").ToString.Trim
                txtGsyh.Text = Format(CType(ds.Tables(0).Rows(0)("fyzxcost").ToString.Trim, Double), "###0.00")
                txtclyh.Text = Format(CType(ds.Tables(0).Rows(0)("fyxlcost").ToString.Trim, Double), "###0.00")
                lnGsyhl = Format(CType(Me.txtGsyhl.Text.Trim, Double), "###0.00")
                lnXlclyhl = Format(CType(Me.txtPjyhl.Text.Trim, Double), "###0.00")
                lnXsclyhl = Format(CType(Me.txtXsyhl.Text.Trim, Double), "###0.00")
                gsyhl = Format(CType(Me.txtGsyhl.Text.Trim, Double), "###0.00")
                xlclyhl = Format(CType(Me.txtPjyhl.Text.Trim, Double), "###0.00")
                xsclyhl = Format(CType(Me.txtXsyhl.Text.Trim, Double), "###0.00")

                lnGsyh = Format(CType(Me.txtGsyh.Text.Trim, Double), "###0.00")
                lnXlclyh = Format(CType(Me.txtclyh.Text.Trim, Double), "###0.00")
            Else
                CmbJslx.Text = "钣金油漆"
                txtGsyhl.Text = "0.00"
                txtPjyhl.Text = "0.00"
                txtXsyhl.Text = "0.00"
                txtGsyh.Text = "0.00"
                txtclyh.Text = "0.00"
                lnGsyhl = 0.0
                lnXlclyhl = 0.0
                lnXsclyhl = 0.0
                lnGsyh = 0.0
                lnXlclyh = 0.0
            End If

            ' Card payment amounts of the original settlement. Example: 100 labor voucher, 50 cash
            ' voucher, 200 stored cash and 30 points give a deduction total of 380.00 in txtDkhj.
            pNumCardGSQ = Format(CType(ds.Tables(0).Rows(0)("fcardGsq").ToString.Trim(), Double), "###0.00")
            pNumCardDJQ = Format(CType(ds.Tables(0).Rows(0)("fcardDjq").ToString.Trim(), Double), "###0.00")
            pNumCardJE = Format(CType(ds.Tables(0).Rows(0)("fcardJE").ToString.Trim(), Double), "###0.00")
            pNumCardJF = Format(CType(ds.Tables(0).Rows(0)("fcardJF").ToString.Trim(), Double), "###0.00")

            txt_cardGsq.Text = pNumCardGSQ
            txt_cardGsqDk.Text = pNumCardGSQ

            txt_cardDjq.Text = pNumCardDJQ
            txt_CardXj.Text = pNumCardJE
            txt_CardJf.Text = pNumCardJF
            txtDkhj.Text = Format((pNumCardGSQ + pNumCardDJQ + pNumCardJE + pNumCardJF), "###0.00")

            ED_GSF.Text = ds.Tables(0).Rows(0)("fgsf").ToString.Trim
            ED_XLPJJE.Text = ds.Tables(0).Rows(0)("fclf").ToString.Trim
            ED_XSPJJE.Text = ds.Tables(0).Rows(0)("fxse").ToString.Trim
            tx_ssqthj.Text = ds.Tables(0).Rows(0)("fqtf").ToString.Trim
            txtql.Text = ds.Tables(0).Rows(0)("fql").ToString.Trim
            tx_gshj.Text = Format(CType(ds.Tables(0).Rows(0)("fzxcost").ToString.Trim, Double), "###0.00")
            tx_xlclhj.Text = Format(CType(ds.Tables(0).Rows(0)("fxlcost").ToString.Trim, Double), "###0.00")
            tx_xsclhj.Text = Format(CType(ds.Tables(0).Rows(0)("fxscost").ToString.Trim, Double), "###0.00")
            tx_qthj.Text = Format(CType(ds.Tables(0).Rows(0)("fqtf").ToString.Trim, Double), "###0.00")
            ' The total is the sum of the four cost subtotals, recomputed from the formatted text
            ' boxes.
            Ed_Zje.Text = Format(CType(tx_gshj.Text.Trim, Double) + CType(tx_xlclhj.Text.Trim, Double) + CType(tx_xsclhj.Text.Trim, Double) + CType(tx_qthj.Text.Trim, Double), "###0.00").Trim
            Ed_bcyszk.Text = ds.Tables(0).Rows(0)("fzje").ToString.Trim
            ED_SKJE.Text = ds.Tables(0).Rows(0)("fyszk").ToString.Trim

            ED_YHJE.Text = Format(CType(ds.Tables(0).Rows(0)("fyhje").ToString.Trim, Double), "###0.00")
            txtRemark1.Text = ds.Tables(0).Rows(0)("fremark").ToString.Trim

            ' The card must still be found, unexpired and in normal state. Otherwise the whole
            ' form is cleared and no reversal can start.
            If Not get_cardInfo(PIcStart.Trim & TxtXkIckh.Text.Trim, "ICKH", "XK") Then
                txtWtsh.Text = ""
                InitValue()
                Return
            End If

            ' In chassis-number mode, the vehicle fields are overwritten from Tb_card_car, but
            ' only when exactly one row matches the chassis and card.
            If Pstr_CarMemberYkdc = "T" Then
                strSql = "select * from Tb_card_car with(nolock) where fdph='" & ds.Tables(0).Rows(0)("fdph").ToString.Trim.Replace("'", "''") & "' and fmcardno='" & (PIcStart.Trim & TxtXkIckh.Text.Trim).Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                dsXkXx = GetDataset(strSql)
                If dsXkXx.Tables(0).Rows.Count = 1 Then
                    txtXkDph.Text = dsXkXx.Tables(0).Rows(0)("fdph").ToString.Trim
                    txtXkpzh.Text = dsXkXx.Tables(0).Rows(0)("fpzh").ToString.Trim
                    txtXkcllx.Text = dsXkXx.Tables(0).Rows(0)("fcllx").ToString.Trim
                    ' The registration date is shown as yyyy-MM-dd.
                    TxtXklzrq.Text = Format(dsXkXx.Tables(0).Rows(0)("flzrq"), "yyyy-MM-dd")

                    txtXklxr.Text = dsXkXx.Tables(0).Rows(0)("flxr").ToString.Trim
                    txtxkmobile.Text = dsXkXx.Tables(0).Rows(0)("fmobile").ToString.Trim
                    TxtXklxdh.Text = dsXkXx.Tables(0).Rows(0)("flxdh").ToString.Trim
                End If
            End If

            ' dsJzxx is set only here; BtnJS_Click depends on it, which is why a work order must
            ' pass through this method before reversal.
            strSql = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx with(nolock) where fjsdjh='" & txtYJsdjh.Text.Trim & "' " & vbCrLf
            dsJzxx = GetDataset(strSql)


            ' The work order box is locked so it is not revalidated, and lookup is disabled until
            ' Cancel.
            BtnXkCancel.Enabled = True
            BtnJS.Enabled = True
            txtRemark.ReadOnly = False
            txtWtsh.ReadOnly = True
            BtnRead.Enabled = False
        Else
            '再判断是否是已经结算
            strSql = "select fjsdjh,ffjsbz from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts with(nolock) where fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "'  "
            ds = GetDataset(strSql)
            If ds.Tables(0).Rows.Count = 0 Then
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】不存在", vbOKOnly + vbExclamation, "系统提示")
            ElseIf ds.Tables(0).Rows(0)("ffjsbz").ToString.Trim = "T" Then
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】已被撤销结算", vbOKOnly + vbExclamation, "系统提示")
            Else
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】未找到对应的会员卡信息", vbOKOnly + vbExclamation, "系统提示")
            End If
            txtWtsh.Text = ""
            InitValue()
            txtWtsh.Focus()
            Return
        End If

    End Sub

    ''' <summary>
    ''' Picker path: the dialog reports its choice through the global PWTSH, which is cleared first
    ''' so a cancelled dialog leaves it empty and nothing happens.
    ''' </summary>
    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        PWTSH = ""
        Dim frm As New frmLookWts_PZH("", "", "")
        frm.ShowDialog()
        frm.Dispose()
        If PWTSH = "" Then Return
        txtWtsh.Text = PWTSH
        ' The handler is called directly with Nothing arguments; txtWtsh_Validating uses neither
        ' sender nor e.
        txtWtsh_Validating(Nothing, Nothing)
    End Sub
End Class
