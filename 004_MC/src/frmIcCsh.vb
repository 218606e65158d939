''' <summary>
''' Lets an operator wipe a member IC card and delete its member records, after the card has been
''' identified either with a card reader or by typing its number. The card is first loaded by
''' BtnRead_Click or, when PIcType is "C", by TxtIckh_Validating. Both build the full card number in
''' strCardno, fill the text boxes through get_cardInfo, and list remaining vouchers and stored cash
''' through BindCardNew. BtnCsh_Click then reads the card again and checks that it is the same card.
''' It asks for the stored-value password when the card holds cash, resets the card, and deletes the
''' card's rows inside one database transaction. The buttons move through load, initialize and
''' cancel states so that initialization is only enabled once a card is shown.
''' </summary>
Public Class frmIcCsh
    ''' <summary>
    ''' Shared scratch SQL text; BindCardNew declares its own local copy instead of using this one.
    ''' </summary>
    Dim strSql As String = ""
    ''' <summary>
    ''' Full card number including the PIcStart prefix, set when a card is loaded or re-read and
    ''' used by every later query and deletion.
    ''' </summary>
    Dim strCardno As String = ""
    ''' <summary>
    ''' Site code captured once when the form is constructed; every query filters fcmpno by it.
    ''' </summary>
    Dim strCmpno As String = gPara.gstrSSTCODE.Trim()
    Dim dstmp As DataSet
    ''' <summary>
    ''' Not read or written by any method of this form.
    ''' </summary>
    Dim strMyFlag As String = ""
    Private Sub frmIcCsh_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The "超级用户" (super user) account may not handle member cards, so the whole form is
        ' disabled and nothing else is set up.
        If gPara.gstrUserName.Trim() = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示") : Me.Enabled = False : Exit Sub
        End If
        ' In "C" mode card numbers are typed rather than read, so the read button is hidden and
        ' the text box is widened into its space.
        If PIcType = "C" Then
            Me.BtnRead.Visible = False
            Me.TxtIckh.Width = Me.TxtIckh.Width + Me.BtnRead.Width
        End If
        ' The box holds the number without the prefix; for example, with PIcLen 11 and a
        ' two-character PIcStart, at most 9 characters can be typed.
        Me.TxtIckh.MaxLength = PIcLen - PIcStart.Length
        '绑定表格
        Me.DgvCardPack.AutoGenerateColumns = False
        Me.Colbcsysl.DataPropertyName = "fzfje" : Me.Colxmmc.DataPropertyName = "Fitemname" : Me.ColXmlb.DataPropertyName = "Fitemtype"
        Me.ColTcmc.DataPropertyName = "fpackname" : Me.Colxmsl.DataPropertyName = "fsl" : Me.Colxmdj.DataPropertyName = "Fprice"
        Me.ColNo.DataPropertyName = "fno" : Me.colYxq.DataPropertyName = "Flimitdate" : Me.colBzsm.DataPropertyName = "Fremark"
        Me.colpackno.DataPropertyName = "fpackno" : Me.colItemno.DataPropertyName = "Fitemno" : Me.Colvalidlimit.DataPropertyName = "Fvalidlimit"
        Me.colvaliddays.DataPropertyName = "fvaliddays" : Me.collimittype.DataPropertyName = "flimittype"
        Me.Colbcsysl.ReadOnly = True : Me.Colxmmc.ReadOnly = True : Me.ColXmlb.ReadOnly = True
        Me.ColTcmc.ReadOnly = True : Me.Colxmsl.ReadOnly = True : Me.Colxmdj.ReadOnly = True
        Me.ColNo.ReadOnly = True : Me.colYxq.ReadOnly = True : Me.colBzsm.ReadOnly = True
    End Sub

    Private Sub rbtnJk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnJk.CheckedChanged
        ' Card-number mode: shows the number box and shows the read button only when a reader type
        ' is configured, hiding the original-password box.
        Me.lblIckh.Visible = True
        Me.TxtIckh.Visible = True
        Me.TxtIckh.Text = ""
        Me.BtnRead.Visible = (PIcType <> "C")
        Me.lblysmm.Visible = False
        Me.txtYsmm.Visible = False
    End Sub

    Private Sub rbtnXk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnXk.CheckedChanged
        ' The other mode hides the card-number entry and asks for an original password, which
        ' BtnCsh_Click requires to be non-blank in this mode.
        Me.lblIckh.Visible = False
        Me.TxtIckh.Visible = False
        Me.BtnRead.Visible = False
        Me.lblysmm.Visible = True
        Me.txtYsmm.Visible = True
        Me.txtYsmm.Text = ""
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        Dim strcmpno As String = gPara.gstrSSTCODE
        Dim ret As Boolean
        ' Each reader type reads the card number differently. No branch runs for "C", so this
        ' button is only reachable for reader types.
        If PIcType = "T" Then '接触式读卡
            ret = IcDevice_Prepare()
            If Not ret Then MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            rd_beep(10)
            ' An 11-character buffer is passed to the reader call, and the returned value replaces
            ' it.
            strCardno = Space(11)
            strCardno = rd_GetDataRd4428(27, 11, strCardno, "IC卡号")
            ' Nothing means the read failed, while an all-blank number means the card was never
            ' issued; the device is closed before each early exit.
            If strCardno = Nothing Then rf_closeDevice() : MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            If strCardno.Trim() = "" Then rf_closeDevice() : MsgBox("该IC卡还未进行发卡操作!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        ElseIf PIcType = "F" Then '非接触式读卡
            ret = dev_init()
            If Not ret Then MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            If m1_getCarNo() = "-1" Then rf_closeDevice() : MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            strCardno = rf_ReadText(36) '16进制-----
            ' A result of "-1", or fewer than 11 characters after trimming, is rejected; otherwise
            ' only the first 11 characters are kept, so "00012345678XYZ" becomes "00012345678".
            If strCardno = "-1" Or strCardno.Trim.Length < 11 Then rf_closeDevice() : MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            If strCardno.Trim() = "" Then rf_closeDevice() : MsgBox("该IC卡还未进行发卡操作!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            strCardno = strCardno.Substring(0, 11).Trim()
        ElseIf PIcType = "M" Then '接触式读卡
            ret = IcDevice_Prepare()
            If Not ret Then MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            rd_beep(10)
            strCardno = Space(11)
            strCardno = rd_GetDataRd4442(33, 11, strCardno, "IC卡号")
            If strCardno = Nothing Then rf_closeDevice() : MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            If strCardno.Trim() = "" Then rf_closeDevice() : MsgBox("该IC卡还未进行发卡操作!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        End If
        '获取卡信息
        If get_cardInfo(strCardno) = False Then rf_closeDevice() : Exit Sub
        '将IC卡内信息绑定DAGRID中
        BindCardNew(strCardno)
        ' Locks the loaded number so initialization works on this card until Cancel resets the
        ' form.
        Me.TxtIckh.ReadOnly = True
        Me.BtnCancel.Enabled = True
        Me.BtnRead.Enabled = False
        Me.BtnCsh.Enabled = True
        '关闭读卡设备
        rf_closeDevice()
    End Sub
    ''' <summary>
    ''' Looks up the member row for the full card number and site and fills the header boxes.
    ''' Returns False, after clearing the number box, when no row exists.
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String) As Boolean
        ' Convert style 120 into char(10) gives yyyy-mm-dd, so the dates display without a time
        ' part.
        strSql = " select fmcardno,fkhmc,fpzh,Fpoint,fTotalPoint,convert(char(10),fissudate,120) as fissudate,convert(char(10),fvaliddate,120) as fvaliddate from Tb_card_member " & vbCrLf
        strSql = strSql + " where fmcardno='" & Replace(strCardPara, "'", "''") & "' and fcmpno='" & strCmpno & "'"
        dstmp = GetDataset(strSql)
        If dstmp.Tables(0).Rows.Count = 0 Then
            Me.TxtIckh.Text = "" : Me.TxtIckh.Focus()
            ' The message and the number box show the card number with the PIcStart prefix cut
            ' off, matching what the operator types.
            MsgBox("系统中不存在卡号为[" + strCardPara.Substring(PIcStart.Trim().Length) + "]的记录！", MsgBoxStyle.Exclamation, "系统提示")
            Return False
        End If
        Me.TxtIckh.Text = dstmp.Tables(0).Rows(0).Item("fmcardno").ToString().Trim().Substring(PIcStart.Trim().Length)
        Me.txtKhmc.Text = dstmp.Tables(0).Rows(0).Item("fkhmc").ToString().Trim()
        Me.txtPzh.Text = dstmp.Tables(0).Rows(0).Item("fpzh").ToString().Trim()
        ' Available points come from GetICMoney, not from the Fpoint column selected above.
        Me.txtKyjf.Text = GetICMoney(strCardPara, "积分")
        Me.txtLjjf.Text = dstmp.Tables(0).Rows(0).Item("fTotalPoint").ToString().Trim()
        Me.txtZkrq.Text = dstmp.Tables(0).Rows(0).Item("fissudate").ToString().Trim()
        Me.txtYxq.Text = dstmp.Tables(0).Rows(0).Item("fvaliddate").ToString().Trim()
        Return True
    End Function
    '初始化会员卡[操作]
    Private Sub BtnCsh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCsh.Click
        ' Moving focus away first lets any pending TxtIckh validation run before the
        ' initialization starts.
        Me.ToolStrip1.Focus()
        If Me.rbtnXk.Checked = True And Me.txtYsmm.Text.Trim() = "" Then MsgBox("请输入原始密码!", MsgBoxStyle.Exclamation, "系统提示") : Me.txtYsmm.Focus() : Exit Sub
        Dim strcmpno As String = gPara.gstrSSTCODE
        Dim ret As Boolean
        ' The card on the reader is read again so that the card being wiped is the one whose
        ' details are shown. In "C" mode no branch runs, and strCardno keeps the value built in
        ' TxtIckh_Validating.
        If PIcType = "T" Then '接触式读卡
            ret = IcDevice_Prepare()
            If Not ret Then MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            rd_beep(10)
            strCardno = Space(11)
            strCardno = rd_GetDataRd4428(27, 11, strCardno, "IC卡号")
            If strCardno = Nothing Then MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        ElseIf PIcType = "F" Then '非接触式读卡
            ret = dev_init()
            If Not ret Then MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            If m1_getCarNo() = "-1" Then rf_closeDevice() : MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            strCardno = rf_ReadText(36) '16进制-----
            ' The contactless device is closed straight after the read and is reopened below when
            ' the card is reset.
            rf_closeDevice()
            If strCardno = "-1" Or strCardno.Trim.Length < 11 Then MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            strCardno = strCardno.Substring(0, 11).Trim()
        ElseIf PIcType = "M" Then '接触式读卡
            ret = IcDevice_Prepare()
            If Not ret Then MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            rd_beep(10)
            strCardno = Space(11)
            strCardno = rd_GetDataRd4442(33, 11, strCardno, "IC卡号")
            If strCardno = Nothing Then MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        End If
        ' strCardno carries the prefix and the box does not, so the prefix is stripped before
        ' comparing.
        If strCardno.Trim().Substring(PIcStart.Trim().Length) <> Me.TxtIckh.Text.Trim() Then
            MsgBox("该卡与之前所读的卡号不一致!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        End If
        If MsgBox("确认要初始化会员卡吗?", vbQuestion + vbYesNo + vbDefaultButton2, "系统提示") = vbNo Then Exit Sub
        strSql = "select Fmoney from Tb_card_member with(nolock) where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "'"
        ' A missing row yields "0.00", which converts to 0, so cards without a member row skip the
        ' cash check.
        Dim CardMoney As Double = IIf(GetScalar(strSql) Is Nothing, "0.00", GetScalar(strSql))
        If CardMoney > 0.0 Then
            If MsgBox("该IC卡中有现金储值,金额为【" & CardMoney & "】元,是否继续?", vbQuestion + vbYesNo + vbDefaultButton2, "系统提示") = vbNo Then Exit Sub
            '密码确认
            Dim frmSr As New frmInputPWD
            frmSr.ShowDialog()
            frmSr.Dispose()
            If PWTSH = "" Then
                MsgBox("该IC卡中有现金储值,储值消费密码未输入!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            End If
            strSql = "select fpassword from Tb_card_member with(nolock) where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "'" '会员卡储值消费密码
            Dim strPwsd As String = GetScalar(strSql).ToString()
            ' The entered value must equal the stored fpassword exactly before a card holding cash
            ' can be wiped.
            If strPwsd <> PWTSH Then
                MsgBox("储值消费密码输入错误,请重新确定输入!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            End If
        End If
        ' The physical card is reset before any database change, so a failure in the transaction
        ' below leaves the card already initialized. "C" mode has no branch here and writes
        ' nothing to a card.
        If PIcType = "T" Then '接触式读卡
            ret = rd_initIC_CSH("FFFF")
            If Not ret Then MsgBox("IC卡初始化失败!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        ElseIf PIcType = "F" Then '非接触式读卡
            ret = dev_init()
            If Not ret Then MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            If m1_getCarNo() = "-1" Then rf_closeDevice() : MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            dev_beep(10)
            ret = m1_init_CSH()
            rf_closeDevice()
            If Not ret Then MsgBox("IC卡初始化失败!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        ElseIf PIcType = "M" Then '接触式读卡
            ret = rd_initIC_CSH4442("FFFFFF")
            If Not ret Then MsgBox("IC卡初始化失败!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        End If
        Try
            subBeginTransaction()
            '业务数据初始化
            strSql = "update " & gPara.gstrSvwName.Trim() & ".dbo.tb_cl set fhyjb='-1' where fpzh=(select fpzh from Tb_card_member where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "') "
            subExcuteSQL(strSql)
            strSql = "delete from tb_card_member_SB where fpzh=(select fpzh from Tb_card_member where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "') "
            subExcuteSQL(strSql)
            strSql = "delete from tb_card_member_info where fpzh=(select fpzh from Tb_card_member where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "') "
            subExcuteSQL(strSql)
            ' The member row is deleted only after the three fpzh-keyed statements above, which
            ' depend on it.
            strSql = "delete from Tb_card_member where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' "
            subExcuteSQL(strSql)
            strSql = "delete from Tb_card_gift where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' " '---送积分、项目、绑定套餐
            subExcuteSQL(strSql)
            strSql = "delete from tb_card_exchange where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' " '----兑换的礼品
            subExcuteSQL(strSql)
            strSql = "delete from tb_card_exchangedetail where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' " '----兑换的礼品
            subExcuteSQL(strSql)
            strSql = "delete from tb_card_discountMx where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' "
            subExcuteSQL(strSql)
            strSql = "delete from Tb_card_operate where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' "
            subExcuteSQL(strSql)
            strSql = "delete from Tb_card_ItemDetail where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' " '[会员卡消费]
            subExcuteSQL(strSql)
            strSql = "delete from Tb_card_ItemDetail_flow where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' " '[会员卡消费]
            subExcuteSQL(strSql)
            strSql = "delete from tb_card_member_hobby where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' "
            subExcuteSQL(strSql)
            strSql = "delete from Tb_card_operate where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' "
            subExcuteSQL(strSql)
            strSql = "delete from Tb_card_gift where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' " '---送积分、项目、绑定套餐
            subExcuteSQL(strSql)
            strSql = "delete from Tb_card_car where fmcardno='" + Replace(strCardno, "'", "''") + "' and fcmpno='" + strCmpno + "' "
            subExcuteSQL(strSql)
            ' Reached only if every statement succeeds; any exception skips the commit and goes to
            ' the Catch branch.
            subEndTransaction()
            MsgBox("会员卡初始化成功!", MsgBoxStyle.Information, "系统提示")
            ' The log records the number without its prefix, together with the operator name.
            WriteSysLog("会员卡初始化", "卡号为" + strCardno.Trim().Substring(PIcStart.Trim().Length) + "被操作员" + gPara.gstrUserName.Trim() + "初始化了，系统中已经不存在该IC卡客户！", "会员卡初始化")
        Catch ex As Exception
            ' This branch says the card was initialized but the database was not changed, and
            ' writes a separate log entry saying so.
            MsgBox("会员卡初始化成功，后台未修改!", MsgBoxStyle.Exclamation, "系统提示")
            WriteSysLog("会员卡初始化", "卡号为" + strCardno.Trim().Substring(PIcStart.Trim().Length) + "被操作员" + gPara.gstrUserName.Trim() + "初始化了，但后台未修改！", "会员卡初始化")
        End Try
        ' Whatever the outcome, initialization is disabled for this card, and only Cancel returns
        ' the form to its starting state.
        Me.BtnCsh.Enabled = False
        Me.BtnCancel.Enabled = True
    End Sub
    ''取消未登记的卡操作
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Clears every box and the grid and re-enables entry and reading, undoing the locked state
        ' set when a card was loaded.
        txtYsmm.Text = "" : txtKyjf.Text = "" : txtPzh.Text = "" : txtLjjf.Text = "" : txtYxq.Text = "" : txtZkrq.Text = ""
        txtKhmc.Text = "" : TxtIckh.Text = "" : TxtIckh.Enabled = True : TxtIckh.ReadOnly = False
        BtnCancel.Enabled = False : BtnCsh.Enabled = False : BtnRead.Enabled = True
        DgvCardPack.DataSource = Nothing
        Me.BtnRead.Focus()
    End Sub
    Private Sub TxtIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtIckh.Validating
        ' Only "C" mode loads a card from typed text. A read-only box means a card is already
        ' loaded, and a blank box is left alone.
        If PIcType <> "C" Then Exit Sub
        If Me.TxtIckh.ReadOnly = True Then Exit Sub
        If Me.TxtIckh.Text.Trim() = "" Then Exit Sub
        ' Numbers shorter than the expected length without the prefix are cleared and refused.
        If Me.TxtIckh.Text.Trim().Length < PIcLen - PIcStart.Trim().Length And Me.TxtIckh.Text.Trim().Length > 0 Then
            Me.TxtIckh.Text = "" : MsgBox("会员卡号长度必须为" + (PIcLen - PIcStart.Length).ToString().Trim() + "!", MsgBoxStyle.Exclamation, "系统提示") : Me.TxtIckh.Focus() : Exit Sub
        End If
        ' The configured prefix is added to the typed text to form the stored card number.
        strCardno = PIcStart.Trim() + Me.TxtIckh.Text.Trim()
        '获取卡信息
        If get_cardInfo(strCardno) = False Then Exit Sub
        '将IC卡内信息绑定DAGRID中
        BindCardNew(strCardno)
        Me.TxtIckh.ReadOnly = True
        Me.BtnRead.Enabled = False
        Me.BtnCancel.Enabled = True
        Me.BtnCsh.Enabled = True
    End Sub
    ''' <summary>
    ''' Fills the grid with what remains on the card: voucher lines still usable, plus one cash line
    ''' when the member has a stored balance.
    ''' </summary>
    Public Sub BindCardNew(ByVal Cardno As String)
        Dim strSql As String : Dim DsCard As DataSet
        ' fzfje is always 0 and feeds the read-only column bound to it.
        strSql = "select distinct cast('0' as numeric(18,2)) as fzfje,fno,Fdjh,Fpackno,Fmcardno,Fitemno,Fitemtype,Fitemname, "
        strSql += "Fqty as fsl,Fprice,Fremark,Fvalidlimit,convert(char(10),flimitdate,120)as Flimitdate,"
        strSql += "Fdiscrate,Fdiscmoney,Famoney,Fbmoney,fpackname,flimittype,fvaliddays," & vbCrLf
        strSql += "fxllx,fminmoney,fmaxmoney,fcalctype,Fsetno "
        strSql = strSql + "from Tb_card_itemdetail with(nolock)       " & vbCrLf
        strSql = strSql + "where fcmpno='" & strCmpno & "' and Fqty>0 and fmcardno='" & Replace(Cardno, "'", "''") & "' "
        strSql += "and (fitemtype='工时券' or fitemtype='代金券')" & vbCrLf
        ' Rows with fvalidlimit 'F' are always kept, while 'T' rows are kept only when their limit
        ' date, compared as yyyy-mm-dd text, is today or later.
        strSql += "and (fvalidlimit='F' or (fvalidlimit='T' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120))) " & vbCrLf
        strSql += " union " & vbCrLf
        ' Builds a cash row whose quantity is the member's fmoney at price 1, for example a
        ' balance of 200 showing as quantity 200; it appears only when fmoney is above 0.
        strSql += "select cast('0' as numeric(18,2)) as fzfje,fno=-1,Fdjh='',Fpackno='XTCZ0001',Fmcardno,Fitemno='XJ000001',Fitemtype='现金',Fitemname='预充值', " & vbCrLf
        strSql += "fmoney as fsl,Fprice=1,Fremark='会员储值',Fvalidlimit='T',Flimitdate='2050-12-31'," & vbCrLf
        strSql += "Fdiscrate=0.00,Fdiscmoney=0.00,Famoney=0.00,Fbmoney=0.00,fpackname='现金储值',flimittype='指定日期',fvaliddays=0," & vbCrLf
        strSql += "fxllx='',fminmoney=0.00,fmaxmoney=0.00,fcalctype='按次',Fsetno='' " & vbCrLf
        strSql += "from Tb_card_member with(nolock)     " & vbCrLf
        strSql += "where fcmpno='" & strCmpno & "' and fmoney>0 and fmcardno='" & Replace(Cardno, "'", "''") & "' " & vbCrLf
        ' Union removes duplicate rows, and the combined result is sorted by item type and then
        ' limit date.
        strSql += "order by Fitemtype,Flimitdate"
        DsCard = GetDatasetNoSchema(strSql)
        subBindGrid(Me.DgvCardPack, DsCard.Tables(0))
    End Sub
End Class
