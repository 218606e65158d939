' Returns a membership card from the lost state (挂失) to normal (正常). The operator finds the card
' by plate number, by typed card number, or by reading it on an IC reader, and get_cardInfo loads
' it only if it is in the 挂失 state. A successful load fills the display boxes, caches the
' balances, class and validity date in form fields, locks both lookup boxes, and enables the
' unhang and cancel buttons. BtnJg_Click checks the fee and remark, then in one transaction sets
' the card to 正常 and writes a Tb_card_operate row from the cached values. The database stores card
' numbers with the PIcStart prefix, but the form shows and takes them without it.
Imports DBUtility

Public Class FrmIcOperateJG
    Inherits FormBasePage

    ''' <summary>
    ''' get_cardInfo sets these four balances from the loaded card, and BtnJg_Click writes them
    ''' unchanged into the operation record.
    ''' </summary>
    Dim dblGsmoney As Double = 0 '可用购水金额
    Dim dblDjmoney As Double = 0 '可用冻结金额
    Dim dblPoint As Double = 0 '累计积分
    Dim dblKnje As Double = 0 '总金额
    ''' <summary>
    ''' The outcome of the last lookup, "T" or "F". The Validating handlers read this flag instead
    ''' of get_cardInfo's return value, so each handler resets it to "T" before calling.
    ''' </summary>
    Dim strSuccFlag As String = "T" '获取会员卡是否成功

    Dim strClass As String = ""
    Dim strOldClass As String = ""
    ''' <summary>
    ''' The card's validity date as the ten-character text from CONVERT style 120, such as
    ''' "2020-01-31". It is copied into the fvaliddate column of the operation record.
    ''' </summary>
    Dim strYxq As String = ""

    ''' <summary>
    ''' Enter moves focus to the next control as Tab does, except in the remark box, where the key
    ''' is left alone.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If e.KeyChar = Chr(13) And Me.ActiveControl.Name <> "TxtJgRemark" Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        Else
        End If
    End Sub

    Private Sub FrmIcOperateJG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The super user may not run member business, so the whole form is disabled and no other
        ' setup runs.
        If (gPara.gstrUserName.Trim = "超级用户") Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If
        Me.CmbJgSxf.Text = "否"
        ' The box holds only the part of the card number after the prefix. With a PIcLen of 12 and
        ' a two-character PIcStart, at most 10 characters can be typed.
        Me.TxtJgIckh.MaxLength = PIcLen - PIcStart.Length
        ' Type "C" has no card reader, so the read button and its label are hidden.
        If PIcType = "C" Then
            Me.BtnJgRead.Visible = False
            Me.lbldk.Visible = False
        End If
        Me.TxtJgPzh.Focus()
    End Sub

    '获取会员卡信息,将数据填到文本中
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String, ByVal strParaFromFlag As String) As Boolean
        Dim strSql As String
        ' "ICKH" matches the full stored card number, so the caller must pass it with the prefix.
        ' Any other flag matches the plate number fPZH. Both queries are limited to the current
        ' company code and join the vehicle table from the database named by gstrSvwName.
        If strFlag = "ICKH" Then
            strSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            strSql += " convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf
            strSql += " a.fstate, a.fuser, c.fpzh, c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq, " & vbCrLf
            strSql += " c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname from tb_card_member a with(nolock) " & vbCrLf
            strSql += " left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql += " left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh where a.fmcardno='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf
        Else
            strSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, "
            strSql += " convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess,"
            strSql += " a.fstate, a.fuser, c.fpzh, c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq, "
            strSql += " c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname from tb_card_member a with(nolock) "
            strSql += " left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno "
            strSql += " left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh where a.fPZH='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
        End If
        ' Nothing below runs unless the caller is "JG". For any other caller the method returns
        ' True without filling anything.
        Dim ds As DataSet = GetDataset(strSql)

        Dim strStateNew As String
        Select Case strParaFromFlag
            Case "JG"
                ' If several cards share a plate, only the first returned row is used. A card that
                ' is missing or not in the 挂失 state sets the flag to "F" and returns False. A lost
                ' card shows its state as a notice and continues.
                If strFlag = "PZH" Then
                    If ds.Tables(0).Rows.Count = 0 Then
                        Me.TxtJgPzh.Text = ""
                        Me.TxtJgPzh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录!", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                    strStateNew = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                    If strStateNew = "挂失" Then
                        strSuccFlag = "T"
                        MsgBox("该卡是" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length) & ":[" & strStateNew & "]状态!", MsgBoxStyle.Exclamation, "系统提示")
                    Else
                        Me.TxtJgIckh.Text = ""
                        Me.TxtJgIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("该卡是" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length) & ":[" & strStateNew & "]状态!", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                End If

                If strFlag = "ICKH" Then
                    If ds.Tables(0).Rows.Count = 0 Then
                        Me.TxtJgIckh.Text = ""
                        Me.TxtJgIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Length) & "]的记录!", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                    strStateNew = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                    If strStateNew = "挂失" Then
                        strSuccFlag = "T"
                        MsgBox("该卡是" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length) & ":[" & strStateNew & "]状态!", MsgBoxStyle.Exclamation, "系统提示")
                    Else
                        Me.TxtJgIckh.Text = ""
                        Me.TxtJgIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("该卡是" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length) & ":[" & strStateNew & "]状态!", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                End If
                ' The display number drops the prefix. For example, with PIcStart "AB", the stored
                ' "AB12345" shows as "12345".
                Me.TxtJgIckh.Text = ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length)
                ' The class box holds "number|name". BtnJg_Click later takes the part before the
                ' bar as the class number.
                Me.TxtJgClass.Text = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim & "|" & ds.Tables(0).Rows(0).Item("fclsname").ToString.Trim
                Me.TxtJgPzh.Text = ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim
                Me.TxtJgDph.Text = ds.Tables(0).Rows(0).Item("fdph").ToString.Trim
                Me.TxtJgCllx.Text = ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                Me.TxtJgLzrq.Text = ds.Tables(0).Rows(0).Item("flzrq").ToString.Trim
                Me.TxtJgKhmc.Text = ds.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
                Me.TxtJgLxr.Text = ds.Tables(0).Rows(0).Item("flxr").ToString.Trim
                Me.TxtJgLxdh.Text = ds.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                Me.TxtJgMobile.Text = ds.Tables(0).Rows(0).Item("fmobile").ToString.Trim
                strYxq = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                strStateNew = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                strOldClass = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim
                strClass = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim
                ' These assignments convert the column text to Double implicitly.
                dblGsmoney = ds.Tables(0).Rows(0).Item("fGsmoney").ToString.Trim
                dblDjmoney = ds.Tables(0).Rows(0).Item("fDjmoney").ToString.Trim
                dblPoint = ds.Tables(0).Rows(0).Item("fpoint").ToString.Trim
                dblKnje = ds.Tables(0).Rows(0).Item("fmoney").ToString.Trim
                Me.CmbJgSxf.Enabled = True

        End Select

        Return True
    End Function

    Private Sub BtnJgRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJgRead.Click
        Dim ichao_card_no As String = ""
        strSuccFlag = "T"
        ' "T" and "M" read 11 characters from a contact reader through two different read
        ' routines. "F" uses a contactless reader, and a read shorter than 11 characters counts as
        ' a failure. For any other type, the number stays empty.
        If PIcType = "T" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            ichao_card_no = Space(11)
            ichao_card_no = rd_GetDataRd4428(27, 11, ichao_card_no, "IC卡号")
            If ichao_card_no = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            If Not dev_init() Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            ichao_card_no = rf_ReadText(36)
            If ichao_card_no = "-1" Or ichao_card_no.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            ' Only the first 11 characters of the contactless read are kept as the card number.
            ichao_card_no = ichao_card_no.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            ichao_card_no = Space(11)
            ichao_card_no = rd_GetDataRd4442(33, 11, ichao_card_no, "IC卡号")
            If ichao_card_no = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ' The reader returns the full stored number, so no prefix is added here. The device is
        ' closed on both the failure path and the success path.
        If Not get_cardInfo(ichao_card_no, "ICKH", "JG") Then
            rf_closeDevice()
            Exit Sub
        End If

        ' After a card loads, both lookup boxes are locked so that the record being unhung cannot
        ' change before BtnJg_Click. Cancel unlocks them again.
        Me.TxtJgUser.Text = gPara.gstrUserName
        Me.CmbJgSxf.Enabled = True
        Me.CmbJgSxf.Text = "否"
        Me.TxtJgSxf.ReadOnly = True
        Me.TxtJgRemark.ReadOnly = False
        Me.dtpJgrq.Enabled = True
        Me.TxtJgIckh.ReadOnly = True
        Me.TxtJgPzh.ReadOnly = True
        Me.BtnJgRead.Enabled = False
        Me.BtnJg.Enabled = True
        Me.BtnJgCancel.Enabled = True
        rf_closeDevice()
    End Sub

    Private Sub BtnJg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJg.Click
        Dim i As Double = 0
        Dim strPZH As String
        Dim strDjh As String = "", strSql As String = "", strTime As String = ""
        ' Moving focus off the active box raises its Validating event, so a plate or card number
        ' that was typed but not yet checked gets loaded before the checks below.
        Me.toolStrip1.Focus()
        If Me.TxtJgPzh.Text.Trim = "" And Me.TxtJgIckh.Text.Trim = "" Then
            MsgBox("解挂牌照号和会员卡号不能同时为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtJgPzh.Focus()
            Exit Sub
        End If

        ' A fee is required only when the fee option is "是". When the option is anything else, the
        ' fee box has been cleared and the fee recorded is 0.
        If Me.CmbJgSxf.Text.Trim = "是" Then
            If Me.TxtJgSxf.Text.Trim = "" Then
                MsgBox("请输入解挂的费用!", MsgBoxStyle.Exclamation, "系统提示")
                Me.TxtJgSxf.Focus()
                Exit Sub
            End If
        End If

        ' An empty fee is recorded as 0. A numeric fee is kept with its cents, so "12.5" stays
        ' 12.5, and one of 0 or less is rejected.
        If Me.TxtJgSxf.Text.Trim = "" Then
            i = 0
        ElseIf Not IsNumeric(Me.TxtJgSxf.Text.Trim) Then
            MsgBox("收费金额输入错误!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtJgSxf.Focus()
            Exit Sub
        Else
            i = Me.TxtJgSxf.Text.Trim
            If i <= 0 Then
                MsgBox("收费金额要大于0!", MsgBoxStyle.Exclamation, "系统提示")
                Me.TxtJgSxf.Focus()
                Exit Sub
            End If
        End If

        If Me.TxtJgRemark.Text.Trim.Trim = "" Then
            MsgBox("请输入解挂备注说明!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtJgRemark.Focus()
            Exit Sub
        End If

        ' Confirmation is asked only when both the plate and the card number are filled, which is
        ' the state a successful load leaves.
        If Me.TxtJgPzh.Text <> "" And Me.TxtJgIckh.Text <> "" Then
            If MsgBox("确认要解挂[" & Me.TxtJgIckh.Text & "]的会员卡?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        strPZH = Me.TxtJgPzh.Text.Trim
        ' This text is stored as the operation's remark and also goes to the system log. For card
        ' 12345, a fee of 0 and the remark "ok", it reads 会员卡号[12345;收费[0];解挂说明[ok].
        strTime = "会员卡号[" & Me.TxtJgIckh.Text.Trim & ";收费[" & i.ToString & "];解挂说明[" & Me.TxtJgRemark.Text.Trim & "]"

        Try

            ' The document number is created before the transaction begins. The state update and
            ' the operation insert then run inside the transaction.
            strDjh = F_CreatMaxDjh("解挂IC卡")
            subBeginTransaction()
            ' The update matches the prefixed card number within the current company and sets the
            ' state back to 正常.
            strSql = "update tb_card_member set fstate='正常' where fmcardno='" & PIcStart.Trim & Replace(Me.TxtJgIckh.Text, "'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
            subExcuteSQL(strSql)

            strSql = "insert into Tb_card_operate(fmcardno,Foperno,Fcardnonew,Fopertype,Fdate,Fuser,fcmpno,fsxf," & vbCrLf
            ' The operation row takes its class, validity date and balances from the values cached
            ' at lookup, not from the database at this moment. The new-card column is left empty.
            strSql += "Fclsno,fvaliddate,Fgsmoney,Fdjmoney,Fpoint,Fknmoney,Fremark) values ('" & PIcStart.Trim & Replace(Me.TxtJgIckh.Text, "'", "''") & "','" & strDjh & "',''," & vbCrLf
            strSql += "'解挂',getdate(),'" & gPara.gstrUserName.Trim & "','" & gPara.gstrSSTCODE.Trim & "'," & i & ", " & vbCrLf
            strSql += "'" & Me.TxtJgClass.Text.Trim.Split("|")(0) & "','" & strYxq.Trim & "'," & dblGsmoney & "," & dblDjmoney & "," & vbCrLf
            strSql += "" & dblPoint & "," & dblKnje & ",'" & Replace(strTime, "'", "''") & "')" & vbCrLf
            subExcuteSQL(strSql)

            subEndTransaction()

            MsgBox("解挂成功!", MsgBoxStyle.Information, "系统提示")
            WriteSysLog("会员办卡管理", strTime, "解挂IC卡")
        Catch ex As Exception
            MsgBox("IC卡解挂失败!", MsgBoxStyle.Information, "系统提示")
            WriteErrorTextNew("IC卡解挂", ex.ToString.Trim & vbCrLf & strSql)
            Exit Sub
        End Try

        ' After success, the form returns to its start state: fields are cleared, both lookup
        ' boxes are editable, and the read button is active.
        Me.TxtJgIckh.Text = ""
        Me.TxtJgClass.Text = ""
        Me.TxtJgPzh.Text = ""
        Me.TxtJgDph.Text = ""
        Me.TxtJgCllx.Text = ""
        Me.TxtJgLzrq.Text = ""
        Me.TxtJgKhmc.Text = ""
        Me.TxtJgLxr.Text = ""
        Me.TxtJgLxdh.Text = ""
        Me.TxtJgMobile.Text = ""


        Me.TxtJgRemark.Text = ""
        Me.TxtJgSxf.Text = ""
        Me.TxtJgRemark.ReadOnly = True
        Me.dtpJgrq.Enabled = False
        Me.BtnJg.Enabled = False
        Me.BtnJgRead.Enabled = True
        Me.BtnJgCancel.Enabled = False
        Me.TxtJgSxf.ReadOnly = True
        Me.CmbJgSxf.Enabled = False
        Me.TxtJgIckh.ReadOnly = False
        Me.TxtJgPzh.ReadOnly = False
        ' Without a reader, the clear button is made available again for the next card.
        If PIcType = "C" Then
            Me.BtnJg.Enabled = True
            Me.TxtJgIckh.ReadOnly = False
            Me.TxtJgPzh.ReadOnly = False
            Me.BtnJgRead.Enabled = False
        End If
        rf_closeDevice()
        Me.TxtJgPzh.Focus()
    End Sub

    ''' <summary>
    ''' Cancel discards the loaded card and restores the start state, the same as after a successful
    ''' unhang. Without a reader (type "C"), the read button stays off.
    ''' </summary>
    Private Sub BtnJgCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJgCancel.Click
        Me.BtnJgRead.Enabled = True
        Me.BtnJgCancel.Enabled = False
        Me.TxtJgPzh.ReadOnly = False
        Me.TxtJgIckh.ReadOnly = False
        Me.TxtJgRemark.ReadOnly = True
        Me.TxtJgSxf.ReadOnly = True

        Me.TxtJgIckh.Text = ""
        Me.TxtJgClass.Text = ""
        Me.TxtJgRemark.Text = ""
        Me.TxtJgUser.Text = ""
        Me.TxtJgRemark.Text = ""
        Me.CmbJgSxf.Enabled = False
        Me.TxtJgSxf.Text = ""

        Me.TxtJgPzh.Text = ""
        Me.TxtJgCllx.Text = ""
        Me.TxtJgDph.Text = ""
        Me.TxtJgLxdh.Text = ""
        Me.TxtJgLzrq.Text = ""
        Me.TxtJgMobile.Text = ""
        Me.TxtJgKhmc.Text = ""
        Me.TxtJgLxr.Text = ""

        If PIcType = "C" Then
            Me.BtnJgRead.Enabled = False
        End If
        Me.TxtJgPzh.Focus()
    End Sub

    Private Sub TxtJgPzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtJgPzh.Validating
        ' A read-only box means a card is already loaded, so the lookup is skipped. The same
        ' applies in TxtJgIckh_Validating.
        If Me.TxtJgPzh.ReadOnly = True Then
            Exit Sub
        End If
        strSuccFlag = "T"
        ' The typed plate is passed through QuanJiaoConvert and written back to the box before the
        ' lookup uses it.
        Me.TxtJgPzh.Text = QuanJiaoConvert(Me.TxtJgPzh.Text.Trim)
        If Me.TxtJgPzh.Text.Trim <> "" Then
            ' On failure the plate box is cleared. e.Cancel is never set, so focus still moves on.
            Call get_cardInfo(Me.TxtJgPzh.Text.Trim, "PZH", "JG")
            If strSuccFlag = "F" Then
                Me.TxtJgPzh.Text = ""
                Exit Sub
            End If

            ' On success, both lookup boxes are locked and unhang and cancel are enabled, the same
            ' as after a read from the reader.
            Me.TxtJgRemark.ReadOnly = False
            Me.BtnJgRead.Enabled = False
            Me.BtnJg.Enabled = True
            Me.BtnJgCancel.Enabled = True
            Me.TxtJgIckh.ReadOnly = True
            Me.TxtJgPzh.ReadOnly = True '牌照号也不能改了
            Me.TxtJgIckh.ReadOnly = True
            Me.TxtJgPzh.ReadOnly = True
            Me.TxtJgUser.Text = gPara.gstrUserName
        End If
    End Sub

    Private Sub TxtJgIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtJgIckh.Validating
        If Me.TxtJgIckh.ReadOnly = True Then
            Exit Sub
        End If
        Me.TxtJgIckh.Text = QuanJiaoConvert(Me.TxtJgIckh.Text.Trim)
        strSuccFlag = "T"
        If Me.TxtJgIckh.Text.Trim.Trim <> "" Then
            ' The typed number has no prefix, so PIcStart is added before the lookup matches the
            ' stored card number.
            Call get_cardInfo(PIcStart.Trim & Me.TxtJgIckh.Text.Trim, "ICKH", "JG") '获取记录
            If strSuccFlag = "F" Then
                Me.TxtJgIckh.Text = ""
                Exit Sub
            End If

            Me.TxtJgRemark.ReadOnly = False
            Me.BtnJgRead.Enabled = False
            Me.BtnJg.Enabled = True
            Me.BtnJgCancel.Enabled = True
            Me.TxtJgIckh.ReadOnly = True
            Me.TxtJgPzh.ReadOnly = True '牌照号也不能改了
            Me.TxtJgIckh.ReadOnly = True
            Me.TxtJgPzh.ReadOnly = True
            Me.TxtJgUser.Text = gPara.gstrUserName
        End If
    End Sub

    Private Sub CmbJgSxf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJgSxf.SelectedIndexChanged
        ' Only "是" opens the fee box. Any other choice locks it and clears it, so a stale amount
        ' cannot be charged.
        If Me.CmbJgSxf.Text.Trim = "是" Then
            Me.TxtJgSxf.ReadOnly = False
        Else
            Me.TxtJgSxf.ReadOnly = True
            Me.TxtJgSxf.Text = ""
        End If

    End Sub

    Private Sub TxtJgSxf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJgSxf.KeyPress
        ' Only letters are blocked. Digits, signs and punctuation still get through, so
        ' BtnJg_Click still checks the amount with IsNumeric and rejects values of 0 or less.
        If Char.IsLetter(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub BtnYeQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYeQuery.Click
        '查询卡内余额明细
        If Me.TxtJgIckh.Text.Trim = "" Then
            Exit Sub
        End If
        ' The balance detail dialog opens with the prefixed card number, and only after GetIsIc
        ' accepts that number. With an empty card box, nothing happens.
        If GetIsIc(PIcStart.Trim & Me.TxtJgIckh.Text) = True Then
            Dim newFrm As New FrmIcGiftMx("查看卡内信息", PIcStart.Trim & Me.TxtJgIckh.Text.Trim)
            newFrm.ShowDialog()
        End If
    End Sub
End Class
