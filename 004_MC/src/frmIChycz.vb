''' <summary>
''' Records a cash deposit, with an optional bonus amount, on a member card, and prints a voucher
''' for it. A card is identified either by reading it from a reader (BtnRead_Click) or by typing its
''' number (TxtIckh_Validating). Either way, get_cardInfo checks the card's state and expiry and
''' fills the customer fields, getCardPointAndMoney loads the balances, and bindDgvTcxs lists
''' earlier deposits. The Validating handlers of the amount boxes keep the added and resulting cash
''' figures current. BtnWrite_Click then posts the operation, item and flow rows and the balance
''' change in one transaction before writing the new cash balance to the card. Class-level fields
''' such as strHyCzDjh, strValidate, intClass and the dblNow* snapshot carry values from the load
''' step to the write and print steps.
''' </summary>
Public Class frmIChycz
    Inherits MC.FormBasePage

    '储值登记（Ic卡储值现金、工时券，代金券）
    Dim strDjh As String = ""
    Dim strState As String = ""
    Dim strCardno As String = ""
    Dim strPzh As String = ""
    Dim strSql As String = ""
    Dim dtToday As Date = Date.Now
    ''' <summary>
    ''' Captured once, when the form is created, so a later change to the global login is not seen
    ''' by this form.
    ''' </summary>
    Dim strUser As String = gPara.gstrUserName.Trim
    Dim strCmpno As String = gPara.gstrSSTCODE.Trim
    ''' <summary>
    ''' Shared scratch dataset: most queries in this form overwrite it, so values must be read from
    ''' it before the next GetDataset call.
    ''' </summary>
    Dim dstmp As DataSet
    Dim strSuccFlag As String = "T" '判断查询卡信息成功标志
    Dim strClass As String = "" '卡级别
    Dim strValidate As String = "" '卡有效期
    Dim strIckh As String = "" '会员卡号
    Dim strUpType As String = ""
    Dim strYwType As String = ""
    Dim intCount As Integer = 0
    Dim strFilter As String = ""
    Dim strWhere As String = ""
    ''' <summary>
    ''' Filled by BtnWrite_Click just before the transaction and reused as the voucher number on
    ''' both printouts; BtnCancel_Click clears it.
    ''' </summary>
    Dim strHyCzDjh As String = "" '会员充值单据号
    Dim strCxdl As String = "" '出险代理
    Dim strTcbh As String = "" '当前套餐编号
    Dim dsItem As DataSet '可发放的项目
    Dim dsBindGridItem As DataSet
    ''' <summary>
    ''' Numeric form of strClass, set by get_cardInfo and written into the fclsno column of the
    ''' operation row.
    ''' </summary>
    Dim intClass As Integer = 0

    Dim strWritePoint As String = ""
    Dim strWriteGSQ As String = ""
    Dim strWriteDJQ As String = ""
    Dim strWriteMoney As String = ""

    Dim dblPoint As Double = 0
    Dim dblMoney As Double = 0
    Dim dblGsMoney As Double = 0
    Dim dblDjMoney As Double = 0
    Dim dblLjjf As Double = 0

    ''' <summary>
    ''' The dblNow* values are the balances as loaded, before this deposit; BtnWrite_Click stores
    ''' them in the operation row as the card's prior cash, voucher and point amounts.
    ''' </summary>
    Dim dblNowPoint As Double = 0
    Dim dblNowMoney As Double = 0
    Dim dblNowGsMoney As Double = 0
    Dim dblNowDjMoney As Double = 0
    Dim dblNowLjjf As Double = 0
    Dim strNeedDjh As String = ""

    ''' <summary>
    ''' dblConsumeMoney and dblzsjes are shared by both Validating handlers, which recompute them
    ''' from the text boxes on every call.
    ''' </summary>
    Dim dblConsumeMoney As Double '储值金额
    Dim strMyDataFrom As String = ""
    Dim dblzsjes As Double  '赠送余额
    Dim strEditFlag As String = ""
    Dim strSqdh As String = ""
    Dim strClshbz As String = ""
    ''' <summary>
    ''' When this equals "T", the write button stays disabled after a card loads, so the form can
    ''' show a card but not post to it.
    ''' </summary>
    Dim strMyFlag As String = ""  '交账标志
    Dim strShbz As String = ""

    ''' <summary>
    ''' Enter acts like Tab: focus moves forward to the next control without wrapping, and controls
    ''' whose TabStop is off are included.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then SelectNextControl(ActiveControl, True, False, True, False)
    End Sub

    Private Sub frmIChycz_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '检查是否是超级用户，不能处理业务
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", 64 + 0, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        '检查用户是否有权限操作
        Dim strUserName As String = ""
        ' Builds "|name1|name2..." from every user; this list stands in for fsuitablePerson when
        ' that column is empty, which lets every user through.
        dstmp = GetDataset("select fname from sys_user with(nolock)")
        For i As Integer = 0 To dstmp.Tables(0).Rows.Count - 1
            strUserName &= "|" & dstmp.Tables(0).Rows(i)("fname").ToString.Trim
        Next

        ' The login name is wrapped as "|name|" and searched in "|" + list + "|". For a list "a|b"
        ' the search text is "|a|b|", so "|b|" matches but a partial name like "|ab|" does not.
        strSql = " select fopername from tb_card_operation with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fopername='会员储值' " & vbCrLf
        strSql &= " and charindex('|" + gPara.gstrUserName.Trim + "|'," & vbCrLf
        strSql &= " '|' + case when fsuitablePerson='' then '" & strUserName & "' else fsuitablePerson end + '|' )>0 order by fno " & vbCrLf
        dstmp = GetDataset(strSql)
        ' No matching '会员储值' operation row for this company and user means no permission, and the
        ' form is disabled.
        If dstmp.Tables(0).Rows.Count = 0 Then
            MsgBox("您没有储值登记的权限,请联系管理人员!", 48 + 0, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        ' For type "C" there is no read button; the number is typed into the widened box and
        ' handled by TxtIckh_Validating.
        If PIcType = "C" Then
            '接受式IC卡座时
            BtnRead.Visible = False
            TxtIckh.Width = TxtIckh.Width + BtnRead.Width
        End If

        ' The box holds only the part after the prefix PIcStart; every lookup rebuilds the full
        ' card number as PIcStart & TxtIckh.Text.
        TxtIckh.MaxLength = PIcLen - PIcStart.Length '11 限制卡号长度“xxx xxxxxxxx”

        ' With automatic columns off, only these five columns show, and each is bound to a column
        ' name produced by the final query in bindDgvTcxs.
        DgvTcxs.AutoGenerateColumns = False
        Colxmmc.DataPropertyName = "fconsumetype"
        Colxmsl.DataPropertyName = "fqty"
        ' fzsje is the bonus amount joined onto each deposit row, 0 when the deposit had no bonus.
        colzsje.DataPropertyName = "fzsje"
        colCzsj.DataPropertyName = "fconsumetime"
        Colbzsm.DataPropertyName = "fremark"
    End Sub

    ''' <summary>
    ''' Returns the form to its idle state: all fields are emptied, reading is allowed again, and
    ''' write and both print buttons are disabled until a new card is loaded.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Clearing the voucher number means a later print cannot carry the previous deposit's
        ' number.
        strHyCzDjh = ""
        TxtPzh.Text = ""
        TxtCllx.Text = ""
        TxtDph.Text = ""
        TxtConsumeMoney.Text = ""
        TxtIckh.Text = ""
        TxtKhmc.Text = ""
        TxtLxdh.Text = ""
        TxtLxr.Text = ""
        Txtmobile.Text = ""
        TxtRemark.Text = ""
        TxtConsumeMoney.Text = ""

        txtZsje.Text = ""

        TxtJf2.Text = ""
        TxtJf.Text = ""
        TxtJe2.Text = ""
        TxtJe.Text = ""
        TxtGsq2.Text = ""
        TxtGsq.Text = ""

        TxtDjq2.Text = ""
        TxtDjq.Text = ""

        txtTotalJf.Text = ""
        txtTotalJf2.Text = ""

        TxtAddJf.Text = ""
        TxtAddDjq.Text = ""
        TxtAddGsq.Text = ""
        TxtAddJe.Text = ""
        TxtClass.Text = ""
        txtAddTotalJf.Text = ""

        TxtIckh.ReadOnly = False
        BtnWrite.Enabled = False
        BtnCancel.Enabled = False
        BtnRead.Enabled = True
        BtnPrint.Enabled = False
        btnPrint_dj.Enabled = False

        TxtRemark.ReadOnly = True

        TxtConsumeMoney.ReadOnly = True

        txtZsje.ReadOnly = True

        BtnRead.Focus()
        ' Unbinding the grid also disables both print buttons in effect, since they refuse to
        ' print when the grid has no rows.
        DgvTcxs.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Validates the entered amounts, asks for confirmation, posts the deposit in one database
    ''' transaction, then writes the new cash balance to the physical card and refreshes the history
    ''' grid.
    ''' </summary>
    Private Sub BtnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWrite.Click
        ' Moving focus off the text boxes and then calling both Validating handlers directly makes
        ' sure TxtAddJe and TxtJe2 are recomputed from the current input before anything is
        ' posted.
        ToolStrip1.Focus()
        TxtConsumeMoney_Validating(Nothing, Nothing)
        txtZsje_Validating(Nothing, Nothing)

        '更新IC卡信息
        Dim dblNum As Double = 0
        Dim dblZsje As Double = 0
        Dim dblJe As Double = 0
        Dim dtNow As Date = GetDateTime()

        ' IIf returns a string here, which is converted to Double on assignment; blank or a lone
        ' "-" count as 0.
        dblNum = IIf(TxtConsumeMoney.Text.Trim = "" Or TxtConsumeMoney.Text.Trim = "-", "0", TxtConsumeMoney.Text.Trim)
        dblZsje = IIf(txtZsje.Text.Trim = "", "0", txtZsje.Text.Trim)
        ' TxtJe holds the cash balance as loaded from the card, before this deposit.
        dblJe = IIf(TxtJe.Text.Trim = "", "0", TxtJe.Text.Trim)

        ' A zero deposit is refused. A negative amount is a deduction: it needs a remark and may
        ' not exceed the cash on the card. With 100 on the card, entering -150 gives Abs 150 > 100
        ' and is refused, while -80 is allowed.
        If dblNum = 0 Then
            MsgBox("会员储值金额不能为空!", 48 + 0, "系统提示")
            TxtConsumeMoney.Focus()
            Exit Sub
        ElseIf dblNum < 0 And TxtRemark.Text.Trim = "" Then
            MsgBox("备注说明不能为空!", 48 + 0, "系统提示")
            TxtRemark.Focus()
            Exit Sub
        ElseIf dblJe < Math.Abs(dblNum) And dblNum < 0 Then
            MsgBox("抵扣储值金额大于卡内金额!", 48 + 0, "系统提示")
            TxtConsumeMoney.Focus()
            Exit Sub
        End If

        '储值金额大于0，且赠送金额大于储值金额
        If dblNum > 0 And dblZsje > dblNum Then
            If MsgBox("赠送金额大于储值金额，是否继续?", 33 + 256, "系统提示") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        ' Shows card, class and amounts for a final check; with a deposit of 500 and a bonus of
        ' 50, the total shown is 550.
        Dim strSuffix As String = String.Empty
        strSuffix = "请确认本次储值信息：" & vbCrLf
        strSuffix &= "会员卡号：[" & TxtIckh.Text.Trim & "] 会员级别：[" & TxtClass.Text.Trim & "] " & vbCrLf
        strSuffix &= "储值金额：[" & dblNum.ToString & "元] 赠送金额：[" & dblZsje.ToString & "元] 合计：[" & (dblNum + dblZsje).ToString & "元] " & vbCrLf
        strSuffix &= "是否继续? " & vbCrLf

        If MsgBox(strSuffix, 33 + 256, "系统提示") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' One voucher number links every row posted below; bindDgvTcxs later joins the deposit and
        ' bonus flow rows on it.
        strHyCzDjh = F_CreatMaxDjh("储值登记")
        Try
            ' All inserts and the balance update run inside this transaction; any exception shows
            ' a failure message and leaves without touching the card.
            subBeginTransaction()

            '充值明细
            strSql = " insert into Tb_card_operate(fmcardno, Foperno,Fopertype, Fdate, Fuser, fcmpno,fvaliddate,fclsno,fdjh,"
            strSql += "fmoney,fknmoney,fgsmoney,fdjmoney,fpoint,fconsumeMoney,ftjcs,fremark,fdpstType)"
            strSql &= " values('" & (PIcStart.Trim & TxtIckh.Text.Trim).Replace("'", "''") & "','" & strHyCzDjh & "','会员储值','" & dtNow & "',"
            ' The voucher number goes into Foperno; fdjh is left empty in this row.
            strSql &= "  '" & strUser & "','" & gPara.gstrSSTCODE.Trim & "','" & strValidate.Trim & "'," & intClass & ",'',"
            strSql &= "  " & (dblNum + dblZsje).ToString & "," & dblNowMoney & "," & dblNowGsMoney & "," & dblNowDjMoney & ","
            strSql &= " " & dblNowPoint & "," & dblNum.ToString & ",'0','" & TxtRemark.Text.Trim.Replace("'", "''") & "','储值')" & vbCrLf
            subExcuteSQL(strSql)

            '储值金额作为预充值，优先进行抵扣
            strSql = " insert into Tb_card_ItemDetail(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,flimittype,fvaliddays,fsetNum,fopername, " & vbCrLf
            strSql &= " fxllx,fminmoney,fmaxmoney,fcalctype,fcalcmoney,fcalcrate,Fitemtype,Fitemname,Fprice,Fqty,Fbmoney,Fdiscrate,Fdiscmoney, " & vbCrLf
            strSql &= " Famoney,Fremark,Fcmpno,Fgwh,Fpjdm,Fsetno,Fvalidlimit,Flimitdate) " & vbCrLf
            strSql &= " values('" & strHyCzDjh & "','XTCZ0001','现金储值','" & (PIcStart.Trim & TxtIckh.Text.Trim).Replace("'", "''") & "', " & vbCrLf
            strSql &= " 'XJ000001','指定日期',0,0,'','',0.00,0.00,'按次',0.00,0.00,'现金','预充值',1,'" & dblNum.ToString & "',0.00,0.00,0.00, " & vbCrLf
            strSql &= " 0.00,'" & IIf(TxtRemark.Text.Trim = "", "会员储值", TxtRemark.Text.Trim.Replace("'", "''")) & "','" & gPara.gstrSSTCODE.Trim & "','','','','T','2050-12-31') " & vbCrLf
            subExcuteSQL(strSql)

            '赠送余额根据实际情况发放
            If dblZsje > 0 Then
                ''赠送比例
                strSql = " insert into Tb_card_ItemDetail(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,flimittype,fvaliddays,fsetNum,fopername, " & vbCrLf
                strSql &= " fxllx,fminmoney,fmaxmoney,fcalctype,fcalcmoney,fcalcrate,Fitemtype,Fitemname,Fprice,Fqty,Fbmoney,Fdiscrate,Fdiscmoney, " & vbCrLf
                strSql &= " Famoney,Fremark,Fcmpno,Fgwh,Fpjdm,Fsetno,Fvalidlimit,Flimitdate) " & vbCrLf
                strSql &= " values('" & strHyCzDjh & "','XTCZ0001','现金储值','" & (PIcStart.Trim & TxtIckh.Text.Trim).Replace("'", "''") & "', " & vbCrLf
                strSql &= " 'XJ000001','指定日期',0,0,'','',0.00,0.00,'比率',0.00,0.00,'现金','充值赠送',1,'" & dblZsje.ToString & "',0.00,0.00,0.00, " & vbCrLf
                strSql &= " 0.00,'" & TxtRemark.Text.Trim.Replace("'", "''") & "','" & gPara.gstrSSTCODE.Trim & "','','','','T','2050-12-31') " & vbCrLf
                subExcuteSQL(strSql)
            End If

            '明细流水
            '会员储值
            strSql = " insert into Tb_card_ItemDetail_flow(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,flimittype,fczy,fconsumeType, " & vbCrLf
            strSql &= " fconsumetime,fvaliddays,fopername,fxllx,fminmoney,fmaxmoney,fcalctype,fcalcmoney,fcalcrate,Fitemtype,Fitemname, " & vbCrLf
            strSql &= " Fprice,Fqty,fbmoney,Fdiscrate,Fdiscmoney,Famoney,Fremark,Fcmpno,Fgwh,Fpjdm,Fvalidlimit,Fsetno,Flimitdate) " & vbCrLf
            strSql &= " values('" & strHyCzDjh & "','XTCZ0001','现金储值','" & (PIcStart.Trim & TxtIckh.Text.Trim).Replace("'", "''") & "', " & vbCrLf
            strSql &= " 'XJ000001','指定日期','" & gPara.gstrUserName.Trim & "','储值','" & dtNow & "',0,'会员储值','',0.00, " & vbCrLf
            strSql &= " 0.00,'按次',0.00,0.00,'现金','预充值',1,'" & dblNum.ToString & "',0.00,0.00,0.00,0.00,'" & _
                        IIf(TxtRemark.Text.Trim = "", "会员储值", TxtRemark.Text.Trim.Replace("'", "''")) & "', " & vbCrLf
            strSql &= " '" & gPara.gstrSSTCODE.Trim & "','','','T','','2050-12-31') " & vbCrLf
            subExcuteSQL(strSql)

            '赠送
            If dblZsje > 0 Then
                strSql = " insert into Tb_card_ItemDetail_flow(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,flimittype,fczy,fconsumeType, " & vbCrLf
                strSql &= " fconsumetime,fvaliddays,fopername,fxllx,fminmoney,fmaxmoney,fcalctype,fcalcmoney,fcalcrate,Fitemtype,Fitemname, " & vbCrLf
                strSql &= " Fprice,Fqty,fbmoney,Fdiscrate,Fdiscmoney,Famoney,Fremark,Fcmpno,Fgwh,Fpjdm,Fvalidlimit,Fsetno,Flimitdate) " & vbCrLf
                strSql &= " values('" & strHyCzDjh & "','XTCZ0001','现金储值','" & (PIcStart.Trim & TxtIckh.Text.Trim).Replace("'", "''") & "', " & vbCrLf
                strSql &= " 'XJ000001','指定日期','" & gPara.gstrUserName.Trim & "','储值','" & dtNow & "',0,'会员储值','',0.00, " & vbCrLf
                strSql &= " 0.00,'比率',0.00,0.00,'现金','充值赠送',1,'" & dblZsje.ToString & "',0.00,0.00,0.00,0.00,'" & _
                            IIf(TxtRemark.Text.Trim = "", "储值赠送", TxtRemark.Text.Trim.Replace("'", "''")) & "', " & vbCrLf
                strSql &= " '" & gPara.gstrSSTCODE.Trim & " ','','','T','','2050-12-31') " & vbCrLf
                subExcuteSQL(strSql)
            End If

            '充值金额
            strSql = "update tb_card_member set fmoney=fmoney+(" & (dblNum + dblZsje).ToString & ") " & _
                     "where fmcardno='" & (PIcStart.Trim & TxtIckh.Text.Trim).Replace("'", "''") & "'"
            subExcuteSQL(strSql)

            ' Commit point: from here the deposit is posted whether or not the card write below
            ' succeeds.
            subEndTransaction()
        Catch ex As Exception
            MsgBox("储值失败!", 16 + 0, "系统提示")
            Exit Sub
        End Try
        ' Disabled straight after commit, so the same deposit cannot be posted twice even if the
        ' card step below exits early.
        BtnWrite.Enabled = False

        '1.卡改写 (the cash after this deposit, in cents as the other card writes keep it)
        strWriteMoney = CStr(CDbl(TxtJe2.Text) * 100)
        ' The card write depends on the reader type. If a device step fails, the method exits
        ' before the success message and the grid refresh, but the database change stays
        ' committed.
        If PIcType = "T" Then
            '接触式IC卡
            If Not IcDevice_Prepare() Then Exit Sub
            rd_beep(10)
            '余额写入
            If Not rd_swr4428("PP", 144, 8, strWriteMoney, "储值金额") Then Exit Sub
        ElseIf PIcType = "F" Then
            '非接触式IC卡
            If Not dev_init() Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", 16 + 0, "系统提示")
                Exit Sub
            ElseIf m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", 16 + 0, "系统提示")
                rf_closeDevice()
                Exit Sub
            Else
                dev_beep(10)
                ' The non-contact card stores the balance as text at a fixed block; on failure the
                ' device is closed before returning.
                If Not rf_WriteText(50, strWriteMoney) Then
                    MsgBox("IC卡储值金额写入失败!", 16 + 0, "系统提示")
                    rf_closeDevice()
                    Exit Sub
                End If
            End If
        ElseIf PIcType = "M" Then
            '接触式4442 IC卡
            If Not IcDevice_Prepare() Then Exit Sub
            rd_beep(10)
            '余额写入
            If Not rd_swr4442("PP", 150, 8, strWriteMoney, "储值金额") Then Exit Sub
        Else
        End If
        MsgBox("储值成功!", 64 + 0, "系统提示")

        ' Reloads the history so the new voucher appears, which also lets the print buttons pass
        ' their row check.
        bindDgvTcxs(PIcStart.Trim & TxtIckh.Text.Trim)

        BtnWrite.Enabled = False
        BtnPrint.Enabled = True
        btnPrint_dj.Enabled = True
        TxtRemark.ReadOnly = True

        TxtConsumeMoney.ReadOnly = True

        txtZsje.ReadOnly = True

        ' For type "C" reading stays disabled until Cancel; the other types release the reader
        ' device here.
        If PIcType = "C" Then
            BtnRead.Enabled = False
        Else
            rf_closeDevice()
        End If
    End Sub

    ''' <summary>
    ''' Printing needs at least one history row in the grid; otherwise only a notice is shown.
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        If DgvTcxs.Rows.Count = 0 Then
            MsgBox("没有发放明细,不能打印!", 64 + 0, "系统提示")
            Exit Sub
        End If
        Print_fastReport()
    End Sub


    ''' <summary>
    ''' Builds one deposit line and, when the bonus is positive, one bonus line, then writes them to
    ''' an XML file used as the report data. It loads the fst_tcff template, fills its parameters,
    ''' shows it, and then deletes the XML file.
    ''' </summary>
    Sub Print_fastReport()
        If Not System.IO.Directory.Exists("c:\fastreport") Then
            System.IO.Directory.CreateDirectory("c:\fastreport")
        End If

        Dim ls_Itemlist As New List(Of cls_cardPackageMx)
        Dim ls_Item As New cls_cardPackageMx
        ls_Item.strBzsm = Me.TxtRemark.Text
        ls_Item.strTcbh = "XJ000001"
        ls_Item.strXfjzrq = "2050-12-31"
        ls_Item.strYxqxz = "T"
        ls_Item.strXmbh = "XTCZ0001"
        ls_Item.strXmmc = "充值"
        ls_Item.strXmlb = "现金"
        ls_Item.intDj = 1
        ' CInt uses banker's rounding, so a deposit of 100.5 prints as 100 and 101.5 as 102.
        ls_Item.intXmsl = CInt(CDbl(IIf(Me.TxtConsumeMoney.Text.Trim = "", "0", Me.TxtConsumeMoney.Text.Trim)))
        ls_Item.intYhbl = 0
        ls_Item.intYhje = 0
        ls_Item.intZhje = 0
        ls_Item.intZqje = 0
        ls_Itemlist.Add(ls_Item)

        If CDbl(IIf(Me.txtZsje.Text.Trim = "", "0", Me.txtZsje.Text.Trim)) > 0 Then
            Dim ls_Item1 As New cls_cardPackageMx
            ls_Item1.strBzsm = Me.TxtRemark.Text
            ls_Item1.strTcbh = "XJ000001"
            ls_Item1.strXfjzrq = "2050-12-31"
            ls_Item1.strYxqxz = "T"
            ls_Item1.strXmbh = "XTCZ0001"
            ls_Item1.strXmmc = "赠送"
            ls_Item1.strXmlb = "现金"
            ls_Item1.intDj = 1
            ls_Item1.intXmsl = CInt(CDbl(IIf(Me.txtZsje.Text.Trim = "", "0", Me.txtZsje.Text.Trim)))
            ls_Item1.intYhbl = 0
            ls_Item1.intYhje = 0
            ls_Item1.intZhje = 0
            ls_Item1.intZqje = 0
            ls_Itemlist.Add(ls_Item1)
        End If

        ' The column names match the item fields so the template can refer to them by name.
        Dim dt As New System.Data.DataTable ''构建ds,并将lslist加入ds
        dt.Columns.Add("strTcbh", System.Type.GetType("System.String"))
        dt.Columns.Add("strXmbh", System.Type.GetType("System.String"))
        dt.Columns.Add("strXmlb", System.Type.GetType("System.String"))
        dt.Columns.Add("strXmmc", System.Type.GetType("System.String"))
        dt.Columns.Add("intDj", System.Type.GetType("System.Int32"))
        dt.Columns.Add("intXmsl", System.Type.GetType("System.Int32"))
        dt.Columns.Add("strXfjzrq", System.Type.GetType("System.String"))
        dt.Columns.Add("strBzsm", System.Type.GetType("System.String"))

        Dim dr As System.Data.DataRow
        For i As Integer = 0 To ls_Itemlist.Count - 1
            dr = dt.NewRow
            dr(0) = ls_Itemlist(i).strTcbh
            dr(1) = ls_Itemlist(i).strXmbh
            dr(2) = ls_Itemlist(i).strXmlb
            dr(3) = ls_Itemlist(i).strXmmc
            dr(4) = ls_Itemlist(i).intDj
            dr(5) = ls_Itemlist(i).intXmsl
            dr(6) = ls_Itemlist(i).strXfjzrq
            dr(7) = ls_Itemlist(i).strBzsm
            dt.Rows.Add(dr)
        Next

        If Not System.IO.Directory.Exists("c:\fastreport") Then
            System.IO.Directory.CreateDirectory("c:\fastreport")
        End If
        ' DataTable.WriteXml needs a table name; "dt" is also the name the data appears under in
        ' the file.
        dt.TableName = "dt"
        dt.WriteXml("c:\fastreport\fst_tcff.xml")

        Dim report As New FastReport.Report
        report.Load(System.Windows.Forms.Application.StartupPath + "\fastreport\fst_tcff.frx")

        ' Each parameter is set inside its own Try; if setting a value raises, the same parameter
        ' is set to an empty string instead.
        Try : report.SetParameterValue("strTitle", "储值发放凭证") : Catch ex As Exception : report.SetParameterValue("strTitle", "") : End Try
        Try : report.SetParameterValue("strHead", gPara.gstrSSTNAME.Trim) : Catch ex As Exception : report.SetParameterValue("strHead", "") : End Try
        Try : report.SetParameterValue("strjsr", gPara.gstrUserName.Trim) : Catch ex As Exception : report.SetParameterValue("strjsr", "") : End Try
        Try : report.SetParameterValue("strIckh", Me.TxtIckh.Text.Trim) : Catch ex As Exception : report.SetParameterValue("strIckh", "") : End Try
        Try : report.SetParameterValue("strXsrq", GetDateTime().ToString.Trim) : Catch ex As Exception : report.SetParameterValue("strXsrq", "") : End Try
        Try : report.SetParameterValue("strXsdh", Me.strHyCzDjh) : Catch ex As Exception : report.SetParameterValue("strXsdh", "") : End Try
        Try : report.SetParameterValue("strFfhj", "会员储值") : Catch ex As Exception : report.SetParameterValue("strFfhj", "") : End Try
        Try : report.SetParameterValue("strBzsm", Me.TxtRemark.Text.Trim) : Catch ex As Exception : report.SetParameterValue("strBzsm", "") : End Try
        ' Three groups follow: balances before the deposit (TxtJf, TxtGsq, TxtDjq, TxtJe), the
        ' amounts added (TxtAdd*), and balances after it (the *2 boxes).
        Try : report.SetParameterValue("dblKnjf", Me.TxtJf.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblKnjf", "") : End Try
        Try : report.SetParameterValue("dblGsq", Me.TxtGsq.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblGsq", "") : End Try
        Try : report.SetParameterValue("dblDjq", Me.TxtDjq.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblDjq", "") : End Try
        Try : report.SetParameterValue("dblJe", Me.TxtJe.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblJe", "") : End Try

        Try : report.SetParameterValue("dblKnjf1", Me.TxtAddJf.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblKnjf1", "") : End Try
        Try : report.SetParameterValue("dblGsq1", Me.TxtAddGsq.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblGsq1", "") : End Try
        Try : report.SetParameterValue("dblDjq1", Me.TxtAddDjq.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblDjq1", "") : End Try
        Try : report.SetParameterValue("dblJe1", Me.TxtAddJe.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblJe1", "") : End Try

        Try : report.SetParameterValue("dblKnjf2", Me.TxtJf2.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblKnjf2", "") : End Try
        Try : report.SetParameterValue("dblGsq2", Me.TxtGsq2.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblGsq2", "") : End Try
        Try : report.SetParameterValue("dblDjq2", Me.TxtDjq2.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblDjq2", "") : End Try
        Try : report.SetParameterValue("dblJe2", Me.TxtJe2.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblJe2", "") : End Try

        ' Show(True) is modal, so the report is disposed and the XML file is deleted only after
        ' the preview closes.
        report.Show(True)
        report.Dispose()
        If System.IO.File.Exists("c:\fastreport\fst_tcff.xml") Then IO.File.Delete("c:\fastreport\fst_tcff.xml")
    End Sub


    ''' <summary>
    ''' Reads the card number from the reader for the configured type, then loads the card exactly
    ''' as typed entry does and unlocks the amount fields.
    ''' </summary>
    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click


        If PIcType = "T" Then
            '接触式IC卡
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", 16 + 0, "系统提示")
                Exit Sub
            End If

            rd_beep(10)
            ' An 11-character buffer is passed to the read call, which returns Nothing when
            ' nothing was read.
            strCardno = Space(11)
            strCardno = rd_GetDataRd4428(27, 11, strCardno, "IC卡号")
            If strCardno = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", 16 + 0, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            '非接触式IC卡
            If Not dev_init() Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", 16 + 0, "系统提示")
                Exit Sub
            End If

            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", 16 + 0, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            ' Returns "-1" on failure. At least 11 characters are required, and only the first 11
            ' are kept, so "12345678901XYZ" yields "12345678901".
            strCardno = rf_ReadText(36)

            If strCardno = "-1" Or strCardno.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", 16 + 0, "系统提示")
                rf_closeDevice()
                Exit Sub
            Else
                strCardno = strCardno.Substring(0, 11).Trim
            End If

        ElseIf PIcType = "M" Then
            '接触式有密码4442 IC卡
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", 16 + 0, "系统提示")
                Exit Sub
            End If

            rd_beep(10)
            strCardno = Space(11)
            strCardno = rd_GetDataRd4442(33, 11, strCardno, "IC卡号")
            If strCardno = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", 16 + 0, "系统提示")
                Exit Sub
            End If
        End If

        ' The number read from the card is looked up as the full stored number, unlike the typed
        ' path, which first prepends PIcStart.
        If Not get_cardInfo(strCardno, "ICKH") Then
            rf_closeDevice()
            Exit Sub
        Else
            ' Class "0" only produces a warning; the deposit can still go ahead.
            If strClass.Trim = "0" Then
                MsgBox("该卡是礼品卡,只可以发[工时券]和[代金券]！", 48 + 0, "系统提示")
            End If
            ' This must follow get_cardInfo, because it builds the card number from TxtIckh, which
            ' get_cardInfo has just filled.
            getCardPointAndMoney()
            bindDgvTcxs(strCardno)
            TxtIckh.ReadOnly = True
            TxtPzh.ReadOnly = True
            BtnRead.Enabled = False
            BtnCancel.Enabled = True
            BtnWrite.Enabled = True
            TxtRemark.ReadOnly = False
            TxtConsumeMoney.ReadOnly = False
            ' Unlike the typed path, the bonus box is unlocked here at once; the amount handlers
            ' may lock it again depending on the deposit.
            txtZsje.ReadOnly = False
            rf_closeDevice()

            If strMyFlag = "T" Then
                BtnWrite.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The query only confirms that the member row exists and supplies fTotalPoint; the four
    ''' balances come from GetICMoney, one call per kind. Before and after boxes start equal, and
    ''' the added boxes start at 0 until an amount is entered.
    ''' </summary>
    Private Sub getCardPointAndMoney()
        '获取卡内的余额、积分等
        strSql = " select fpoint,fmoney,fgsmoney,fdjmoney,fTotalPoint from tb_card_member with(nolock) where "
        strSql &= " fmcardno='" & (PIcStart.Trim & TxtIckh.Text.Trim).Replace("'", "''") & "' and fcmpno='" & strCmpno & "'"
        dstmp = GetDataset(strSql)
        If dstmp.Tables(0).Rows.Count > 0 Then
            '判断卡内的余额
            dblPoint = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "积分")
            dblGsMoney = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "工时券")
            dblDjMoney = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "代金券")
            dblMoney = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "现金")

            ' fTotalPoint must be numeric text; CDbl of an empty value raises.
            dblLjjf = CDbl(dstmp.Tables(0).Rows(0)("fTotalPoint").ToString.Trim)
            dblNowLjjf = CDbl(dstmp.Tables(0).Rows(0)("fTotalPoint").ToString.Trim)

            dblNowMoney = dblMoney
            dblNowPoint = dblPoint
            dblNowGsMoney = dblGsMoney
            dblNowDjMoney = dblDjMoney

            TxtJf2.Text = dblNowPoint
            TxtJf.Text = dblPoint

            TxtJe2.Text = dblNowMoney
            TxtJe.Text = dblMoney

            TxtGsq2.Text = dblNowGsMoney
            TxtGsq.Text = dblGsMoney

            TxtDjq2.Text = dblNowDjMoney
            TxtDjq.Text = dblDjMoney

            txtTotalJf.Text = dblLjjf
            txtTotalJf2.Text = dblNowLjjf

            TxtAddJf.Text = "0"
            TxtAddJe.Text = "0"
            TxtAddGsq.Text = "0"
            TxtAddDjq.Text = "0"
            txtAddTotalJf.Text = dblLjjf
        End If
    End Sub

    ''' <summary>
    ''' Looks up a member by card number (flag "ICKH") or by plate number (any other flag), joined
    ''' with the class name. It returns False when no row is found, the state is not '正常', or the
    ''' card has expired; on success it fills the customer fields and the class and expiry fields.
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String) As Boolean
        If strFlag = "ICKH" Then
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf
            strSql &= "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf
            strSql &= "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf
            strSql &= "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf
            strSql &= "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname " & vbCrLf
            strSql &= "from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql &= " where a.fmcardno='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & strCmpno & "'"
        Else
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf
            strSql &= "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf
            strSql &= "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf
            strSql &= "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf
            strSql &= "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname  " & vbCrLf
            strSql &= " from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno "
            strSql &= " where a.fPZH='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & strCmpno & "'"
        End If
        dstmp = GetDataset(strSql)

        ' Only "PZH" and "ICKH" get the not-found and state checks; both clear the input, set
        ' strSuccFlag to "F" and show a message.
        If strFlag = "PZH" Then
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtPzh.Text = ""
                TxtPzh.Focus()
                strSuccFlag = "F"
                MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录！", 48 + 0, "系统提示")
                Return False
            Else
                strState = dstmp.Tables(0).Rows(0)("fstate").ToString.Trim
                If strState <> "正常" Then
                    TxtIckh.Text = ""
                    TxtIckh.Focus()
                    strSuccFlag = "F"
                    MsgBox("该卡" & dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", 16 + 0, "系统提示")
                    Return False
                End If
            End If
        End If

        If strFlag = "ICKH" Then
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtIckh.Text = ""
                TxtIckh.Focus()
                strSuccFlag = "F"
                ' Messages strip the PIcStart prefix so the user sees the number as typed.
                MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录！", 48 + 0, "系统提示")
                Return False
            Else
                strState = dstmp.Tables(0).Rows(0)("fstate").ToString.Trim
                If strState <> "正常" Then
                    TxtIckh.Text = ""
                    TxtIckh.Focus()
                    strSuccFlag = "F"
                    MsgBox("该卡" & dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", 16 + 0, "系统提示")
                    Return False
                End If
            End If
        End If

        Dim strLGQ As String = String.Empty

        strLGQ = dstmp.Tables(0).Rows(0)("fvaliddate").ToString.Trim
        ' Both dates are compared as zero-padded "yyyy-MM-dd" strings, which sort like dates; a
        ' card whose last valid day is today still passes.
        If Format(CDate(strLGQ), "yyyy-MM-dd") < Format(GetDateTime(), "yyyy-MM-dd") Then
            MsgBox("该卡[" & dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "]已于" & Format(CDate(strLGQ), "yyyy-MM-dd") & "过期!", 16 + 0, "系统提示")
            Return False
        End If
        ' The stored number includes the prefix, so cutting PIcStart's length leaves the part
        ' shown in the box.
        TxtIckh.Text = dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
        TxtPzh.Text = dstmp.Tables(0).Rows(0)("fpzh").ToString.Trim
        TxtDph.Text = dstmp.Tables(0).Rows(0)("fdph").ToString.Trim
        TxtCllx.Text = dstmp.Tables(0).Rows(0)("fcllx").ToString.Trim
        TxtKhmc.Text = dstmp.Tables(0).Rows(0)("fkhmc").ToString.Trim
        TxtLxr.Text = dstmp.Tables(0).Rows(0)("flxr").ToString.Trim
        TxtLxdh.Text = dstmp.Tables(0).Rows(0)("flxdh").ToString.Trim
        Txtmobile.Text = dstmp.Tables(0).Rows(0)("fmobile").ToString.Trim
        strValidate = dstmp.Tables(0).Rows(0)("fValiddate").ToString.Trim
        ' Shown as "number|name"; the class name may be empty because of the left join.
        TxtClass.Text = dstmp.Tables(0).Rows(0)("fclsno").ToString.Trim & "|" & dstmp.Tables(0).Rows(0)("fclsname").ToString.Trim
        strClass = dstmp.Tables(0).Rows(0)("fclsno").ToString.Trim
        ' The class code must be numeric, because CInt raises on other text.
        intClass = CInt(strClass)

        ''是否有出险代理
        dstmp = GetDataset("select fcrmcxdl from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx where fcllx='" & TxtCllx.Text.Trim.Replace("'", "''") & "'")
        If dstmp.Tables(0).Rows.Count > 0 Then
            strCxdl = dstmp.Tables(0).Rows(0)("fcrmcxdl").ToString.Trim
        End If
        Return True
    End Function

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Allows only digits, one decimal point and Backspace. The check looks at the whole current
    ''' text, so a second "." is refused even if the existing one is selected for replacement.
    ''' </summary>
    Private Sub TxtConsumeMoney_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtConsumeMoney.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8) Then
            If e.KeyChar = "." And InStr(TxtConsumeMoney.Text, ".") > 0 Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtZsje_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZsje.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8) Then
            If e.KeyChar = "." And InStr(txtZsje.Text, ".") > 0 Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Works only for type "C", while the box is editable and not blank. A number shorter than
    ''' PIcLen minus the trimmed prefix length is cleared with a message; a number of full length is
    ''' loaded as in BtnRead_Click.
    ''' </summary>
    Private Sub TxtIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtIckh.Validating
        If PIcType <> "C" Then
        ElseIf TxtIckh.ReadOnly Then
        ElseIf TxtIckh.Text.Trim = "" Then
        ElseIf TxtIckh.Text.Trim.Length < PIcLen - PIcStart.Trim.Length And TxtIckh.Text.Trim.Length > 0 Then
            TxtIckh.Text = ""
            MsgBox("会员卡号长度必须为" & (PIcLen - PIcStart.Length).ToString.Trim & "!", 48 + 0, "系统提示")
            TxtIckh.Focus()
        Else
            ' Typed numbers lack the prefix, so it is added before the lookup.
            strCardno = PIcStart.Trim & TxtIckh.Text.Trim
            If Not get_cardInfo(strCardno, "ICKH") Then
                Exit Sub
            Else
                If strClass.Trim = "0" Then
                    MsgBox("该卡是礼品卡,只可以发[工时券]和[代金券]！", 48 + 0, "系统提示")
                End If
                getCardPointAndMoney()
                bindDgvTcxs(strCardno)
                TxtIckh.ReadOnly = True
                TxtPzh.ReadOnly = True
                BtnRead.Enabled = False
                BtnCancel.Enabled = True
                BtnWrite.Enabled = True
                ' The bonus box is not unlocked here; TxtConsumeMoney_Validating unlocks it once a
                ' positive deposit is entered.
                TxtConsumeMoney.ReadOnly = False
                TxtRemark.ReadOnly = False
                rf_closeDevice()

                If strMyFlag = "T" Then
                    BtnWrite.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the card's cash history. The first temp table holds deposits ('预充值') and consumption
    ''' ('消费'); the second holds the matching bonus rows. The left join on the voucher puts each
    ''' bonus beside its deposit, so a 500 deposit with a 50 bonus shows as one row with fqty 500
    ''' and fzsje 50.
    ''' </summary>
    Private Sub bindDgvTcxs(ByVal cardNo As String)
        Dim dsGrid As DataSet
        Try
            ' SELECT INTO fails if the temp table already exists in the session, so both are
            ' dropped first.
            DropTable("#temp_card_itemdetail1")
            DropTable("#temp_card_itemdetail2")

            strSql = " select fdjh,fconsumetype,fqty,fconsumetime,fremark  into #temp_card_itemdetail1  from tb_card_itemdetail_flow  " & vbCrLf
            strSql += " where fitemtype='现金'  and(fitemname='预充值' or fconsumetype='消费') " & vbCrLf
            strSql &= " and fmcardno='" & cardNo.Replace("'", "''") & "' and isnull(fdjh,'')<>''  " & vbCrLf
            strSql += " order by fconsumetype,fconsumetime " & vbCrLf
            If Not ExecuteSQLCommand(strSql) Then Exit Sub

            strSql = " select fdjh,fconsumetype,fqty,fconsumetime,fremark into #temp_card_itemdetail2 from tb_card_itemdetail_flow  " & vbCrLf
            strSql &= " where fitemtype='现金' and fconsumetype='储值' and fitemname<>'预充值' and fmcardno='" & cardNo.Replace("'", "''") & "' and isnull(fdjh,'')<>'' " & vbCrLf
            strSql += " order by fconsumetype,fconsumetime " & vbCrLf
            If Not ExecuteSQLCommand(strSql) Then Exit Sub

            strSql = " select  a.fdjh,a.fconsumetype,a.fqty,isnull(b.fqty,0.00) as fzsje,a.fconsumetime,a.fremark " & vbCrLf
            strSql += " from #temp_card_itemdetail1 a left join #temp_card_itemdetail2 b on a.fdjh=b.fdjh  " & vbCrLf
            strSql += " order by a.fconsumetype,a.fconsumetime desc" & vbCrLf

            dsGrid = GetDataset(strSql)
            ' With no rows the grid keeps whatever it showed before, and any error is silently
            ' ignored.
            If dsGrid.Tables(0).Rows.Count = 0 Then
                Exit Sub
            Else
                subBindGrid(DgvTcxs, dsGrid.Tables(0))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every key press converts full-width characters to half-width. F2 opens the vehicle picker,
    ''' whose choice comes back through PWTSH and is validated straight away.
    ''' </summary>
    Private Sub TxtPzh_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPzh.KeyDown
        If TxtPzh.ReadOnly Then
            Exit Sub
        End If
        ''全角换半角
        TxtPzh.Text = QuanJiaoConvert(TxtPzh.Text.Trim)
        strPzh = TxtPzh.Text.Trim
        Try
            If (e.KeyValue = Keys.F2) And (TxtPzh.ReadOnly = False) Then
                Dim frmLookCl As New frmLookCl(strPzh, "", "F", "")
                frmLookCl.ShowDialog()
                frmLookCl.Dispose()
                strPzh = PWTSH
                TxtPzh.Text = strPzh
                TxtPzh_Validated(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Finds vehicles whose plate contains the entered text. One match fills the customer fields,
    ''' none clears the box, and several open the picker and then validate its choice again,
    ''' repeating while the choice still matches several.
    ''' </summary>
    Private Sub TxtPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.Validated
        If TxtPzh.ReadOnly Then
            Exit Sub
        End If
        If TxtPzh.Text.Trim <> "" Then
            TxtPzh.Text = QuanJiaoConvert(TxtPzh.Text.Trim)
            strSql = "select fdph,ffdjh,fcllx,convert(char(10),flzrq,120) as flzrq,fkhmc,flxr,flxdz,flxdh,fdhqh,fmobile,fyb " & vbCrLf
            strSql &= "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh like '%" & TxtPzh.Text.Trim.Replace("'", "''") & "%'"
            Dim dsCh As DataSet = GetDataset(strSql)
            If dsCh.Tables(0).Rows.Count = 1 Then
                TxtDph.Text = dsCh.Tables(0).Rows(0)("fdph").ToString.Trim
                TxtCllx.Text = dsCh.Tables(0).Rows(0)("fcllx").ToString.Trim
                TxtKhmc.Text = dsCh.Tables(0).Rows(0)("fkhmc").ToString.Trim
                TxtLxr.Text = dsCh.Tables(0).Rows(0)("flxr").ToString.Trim
                TxtLxdh.Text = dsCh.Tables(0).Rows(0)("flxdh").ToString.Trim
                Txtmobile.Text = dsCh.Tables(0).Rows(0)("fmobile").ToString.Trim
            Else
                If dsCh.Tables(0).Rows.Count > 1 Then
                    Dim frmLookCl As New frmLookCl(TxtPzh.Text.Trim, "", "F", "")
                    frmLookCl.ShowDialog()
                    frmLookCl.Dispose()
                    ' If the picker returns an empty value, the recursive call finds blank text
                    ' and does nothing.
                    strPzh = PWTSH
                    TxtPzh.Text = strPzh
                    TxtPzh_Validated(Nothing, Nothing)
                Else
                    MsgBox("系统中不存在牌照号为[" & TxtPzh.Text.Trim & "]的车辆!", 48 + 0, "系统提示")
                    TxtPzh.Focus()
                    TxtPzh.Text = ""
                End If
            End If
        Else
        End If
    End Sub

    Private Sub TxtConsumeMoney_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtConsumeMoney.KeyUp

        '改在ValidAting 事件
    End Sub


    Private Sub txtZsje_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZsje.KeyUp

        '改在Validating事件
    End Sub

    ''' <summary>
    ''' Numbers row headers from 1. The first loop numbers the inserted block and the second
    ''' renumbers every row after it; two rows inserted at index 3 get 4 and 5, and later rows shift
    ''' up.
    ''' </summary>
    Private Sub DgvTcxs_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DgvTcxs.RowsAdded

        For k As Integer = 0 To e.RowCount - 1
            DgvTcxs.Rows(e.RowIndex + k).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DgvTcxs.Rows(e.RowIndex + k).HeaderCell.Value = (e.RowIndex + k + 1).ToString
        Next
        For k As Integer = e.RowIndex + e.RowCount To DgvTcxs.Rows.Count - 1
            DgvTcxs.Rows(k).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DgvTcxs.Rows(k).HeaderCell.Value = (k + 1).ToString
        Next
    End Sub

    ''' <summary>
    ''' Converts full-width input, then sets added cash = deposit + bonus and new balance = prior
    ''' cash + deposit + bonus. With 100 on the card, a 500 deposit and a 50 bonus, TxtAddJe shows
    ''' 550 and TxtJe2 shows 650. Text that does not convert is cleared and refocused.
    ''' </summary>
    Private Sub TxtConsumeMoney_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtConsumeMoney.Validating
        '全角换半角
        TxtConsumeMoney.Text = QuanJiaoConvert(TxtConsumeMoney.Text.Trim)

        Try
            ' A lone "-" is not converted, and the bonus box is locked.
            If TxtConsumeMoney.Text <> "-" Then
                dblConsumeMoney = IIf(TxtConsumeMoney.Text.Trim = "", "0", TxtConsumeMoney.Text.Trim)
                dblzsjes = IIf(txtZsje.Text.Trim = "", "0", txtZsje.Text.Trim)

                dblMoney = IIf(TxtJe.Text.Trim = "", "0", TxtJe.Text.Trim)

                TxtAddJe.Text = dblConsumeMoney + dblzsjes

                TxtJe2.Text = dblMoney + dblConsumeMoney + dblzsjes

            Else
                txtZsje.ReadOnly = True
            End If
        Catch ex As Exception
            MsgBox("输入的金额不合法，请重新输入!", 48 + 0, "系统提示")
            TxtConsumeMoney.Text = ""
            TxtConsumeMoney.Focus()
            Exit Sub
        End Try

        ' Bonus locking is skipped while the box is empty or read-only, and when no card is loaded
        ' (strClass is blank).
        If TxtConsumeMoney.Text.Trim = "" Or TxtConsumeMoney.ReadOnly Then
            Exit Sub
        End If

        If strClass.Trim = "" Then
            Exit Sub
        End If

        ' Only a positive deposit may carry a bonus; zero or a deduction locks and clears the
        ' bonus box.
        If dblConsumeMoney > 0 Then
            txtZsje.ReadOnly = False
        Else
            txtZsje.ReadOnly = True
            txtZsje.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the same two totals as TxtConsumeMoney_Validating, treating a lone "-" deposit as
    ''' 0, but leaves the bonus box's lock state alone.
    ''' </summary>
    Private Sub txtZsje_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtZsje.Validating
        Try
            dblConsumeMoney = IIf(TxtConsumeMoney.Text.Trim = "" Or TxtConsumeMoney.Text.Trim = "-", "0", TxtConsumeMoney.Text.Trim)
            dblzsjes = IIf(txtZsje.Text.Trim = "", "0", txtZsje.Text.Trim)

            dblMoney = IIf(TxtJe.Text.Trim = "", "0", TxtJe.Text.Trim)

            TxtAddJe.Text = dblConsumeMoney + dblzsjes

            TxtJe2.Text = dblMoney + dblConsumeMoney + dblzsjes

        Catch ex As Exception
            MsgBox("输入的金额不合法，请重新输入!", 48 + 0, "系统提示")
            txtZsje.Text = ""
            txtZsje.Focus()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the history window for the full card number, or does nothing when no number is
    ''' entered.
    ''' </summary>
    Private Sub btnKnls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnls.Click
        If TxtIckh.Text.Trim = "" Then
            Exit Sub
        End If
        Dim frmIcTcls As New frmIcTcls(PIcStart.Trim & TxtIckh.Text.Trim)
        frmIcTcls.ShowDialog()
        frmIcTcls.Dispose()
    End Sub

    ''' <summary>
    ''' Same row check as BtnPrint_Click, but prints with the fst_tcff_xp template.
    ''' </summary>
    Private Sub btnPrint_dj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_dj.Click
        If DgvTcxs.Rows.Count = 0 Then
            MsgBox("没有发放明细,不能打印!", 64 + 0, "系统提示")
            Exit Sub
        End If
        Print_fastReport_XP()
    End Sub

    ''' <summary>
    ''' Fills the same parameters as Print_fastReport from the fst_tcff_xp template but writes no
    ''' XML data file, so the report gets only these parameter values.
    ''' </summary>
    Sub Print_fastReport_XP()
        Dim report As New FastReport.Report
        report.Load(System.Windows.Forms.Application.StartupPath + "\fastreport\fst_tcff_xp.frx")

        Try : report.SetParameterValue("strTitle", "储值发放凭证") : Catch ex As Exception : report.SetParameterValue("strTitle", "") : End Try
        Try : report.SetParameterValue("strHead", gPara.gstrSSTNAME.Trim) : Catch ex As Exception : report.SetParameterValue("strHead", "") : End Try
        Try : report.SetParameterValue("strjsr", gPara.gstrUserName.Trim) : Catch ex As Exception : report.SetParameterValue("strjsr", "") : End Try
        Try : report.SetParameterValue("strIckh", Me.TxtIckh.Text.Trim) : Catch ex As Exception : report.SetParameterValue("strIckh", "") : End Try
        Try : report.SetParameterValue("strXsrq", GetDateTime().ToString.Trim) : Catch ex As Exception : report.SetParameterValue("strXsrq", "") : End Try
        Try : report.SetParameterValue("strXsdh", Me.strHyCzDjh) : Catch ex As Exception : report.SetParameterValue("strXsdh", "") : End Try
        Try : report.SetParameterValue("strFfhj", "会员储值") : Catch ex As Exception : report.SetParameterValue("strFfhj", "") : End Try
        Try : report.SetParameterValue("strBzsm", Me.TxtRemark.Text.Trim) : Catch ex As Exception : report.SetParameterValue("strBzsm", "") : End Try
        Try : report.SetParameterValue("dblKnjf", Me.TxtJf.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblKnjf", "") : End Try
        Try : report.SetParameterValue("dblGsq", Me.TxtGsq.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblGsq", "") : End Try
        Try : report.SetParameterValue("dblDjq", Me.TxtDjq.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblDjq", "") : End Try
        Try : report.SetParameterValue("dblJe", Me.TxtJe.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblJe", "") : End Try

        Try : report.SetParameterValue("dblKnjf1", Me.TxtAddJf.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblKnjf1", "") : End Try
        Try : report.SetParameterValue("dblGsq1", Me.TxtAddGsq.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblGsq1", "") : End Try
        Try : report.SetParameterValue("dblDjq1", Me.TxtAddDjq.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblDjq1", "") : End Try
        Try : report.SetParameterValue("dblJe1", Me.TxtAddJe.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblJe1", "") : End Try

        Try : report.SetParameterValue("dblKnjf2", Me.TxtJf2.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblKnjf2", "") : End Try
        Try : report.SetParameterValue("dblGsq2", Me.TxtGsq2.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblGsq2", "") : End Try
        Try : report.SetParameterValue("dblDjq2", Me.TxtDjq2.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblDjq2", "") : End Try
        Try : report.SetParameterValue("dblJe2", Me.TxtJe2.Text.Trim) : Catch ex As Exception : report.SetParameterValue("dblJe2", "") : End Try

        report.Show(True)
        report.Dispose()
    End Sub
End Class
