''' <summary>
''' Marks a member card as lost. The operator names a card by plate number or by card number, the
''' form looks it up, and a confirmed loss updates the card's state and writes an operation record.
''' Pressing Enter moves focus, which fires the Validating handlers. These call get_cardInfo, which
''' fills the display boxes and keeps the card's class, valid date and balance figures in form
''' fields. A successful lookup locks both key boxes and enables the loss button, so BtnLost_Click
''' works on the card last loaded, and BtnGsCancel_Click unlocks the boxes for the next card.
''' </summary>
Public Class FrmIcOperateGS
    ''' <summary>
    ''' Balance, point and amount figures read at lookup time. BtnLost_Click copies them unchanged
    ''' into the operation record, as a snapshot of the card at the moment it was reported lost.
    ''' </summary>
    Dim dblGsmoney As Double = 0
    Dim dblDjmoney As Double = 0
    Dim dblPoint As Double = 0
    Dim dblKnje As Double = 0
    ''' <summary>
    ''' Lookup outcome flag. The Validating handlers set it to "T" before calling get_cardInfo, and
    ''' every rejection in get_cardInfo sets it to "F". The handlers test this flag afterwards
    ''' instead of the Boolean result.
    ''' </summary>
    Dim strSuccFlag As String = "T"
    Dim strClass As String = ""
    Dim strOldClass As String = ""
    ''' <summary>
    ''' Valid-until date as text. SQL convert style 120 into char(10) gives the yyyy-mm-dd form, and
    ''' that text is written back as-is into the fvaliddate column of the operation record.
    ''' </summary>
    Dim strYxq As String = ""
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter acts like Tab everywhere except the lost-remark box, where the key is not turned
        ' into a focus move. Moving focus this way is what fires the Validating lookups on the
        ' plate and card boxes.
        If e.KeyChar = ChrW(13) And Not Me.ActiveControl.Name = "TxtLostRemark" Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub
    Private Sub FrmIcOperateGS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The login named 超级用户 is refused: the whole form is disabled and the rest of the setup is
        ' skipped.
        If gPara.gstrUserName.Trim() = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
            Me.Enabled = False
            Return
        End If
        Me.CmbGssfsf.Text = "否"
        ' Stored card numbers carry the PIcStart prefix, but the operator types only the rest. The
        ' box therefore allows PIcLen minus the prefix length; for example, a total length of 10
        ' with a 2-character prefix allows 8 characters.
        Me.TxtGsickh.MaxLength = PIcLen - PIcStart.Length
        Me.TxtGspzh.Focus()
    End Sub
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String, ByVal strParaFromFlag As String) As Boolean
        Dim strSql As String
        ' Both queries return the same columns. The ICKH form matches the prefixed card number and
        ' the other matches the plate number, and quotes are doubled in every value placed into
        ' the SQL text. Vehicle details come from tb_cl in the database named by gstrSvwName,
        ' joined on the plate, so a card with no matching vehicle row still returns with those
        ' columns empty.
        If strFlag = "ICKH" Then
            strSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            strSql = strSql & " convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf
            strSql = strSql & " a.fstate, a.fuser, c.fpzh, c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq, " & vbCrLf
            strSql = strSql & " c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname from tb_card_member a with(nolock) " & vbCrLf
            strSql = strSql & " left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql = strSql & " left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c with(nolock) on a.fpzh=c.fpzh " & vbCrLf
            strSql = strSql & "where a.fmcardno='" & (PIcStart.Trim() & strCardPara).Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Replace("'", "''") & "'"
        Else
            strSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            strSql = strSql & " convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf
            strSql = strSql & " a.fstate, a.fuser, c.fpzh, c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq, " & vbCrLf
            strSql = strSql & " c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname from tb_card_member a with(nolock) " & vbCrLf
            strSql = strSql & " left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql = strSql & " left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " & vbCrLf
            strSql = strSql & "where a.fPZH='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Replace("'", "''") & "'"
        End If
        Dim ds As DataSet
        Dim cardState As String
        ds = GetDataset(strSql)
        ' Only the GS caller is handled. Any other strParaFromFlag runs the query and returns True
        ' without touching the form.
        Select Case strParaFromFlag
            Case "GS"
                If strFlag = "PZH" Then '根据牌照号读取会员信息
                    If ds.Tables(0).Rows.Count = 0 Then
                        Me.TxtGspzh.Text = ""
                        Me.TxtGspzh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    Else
                        ' Only the state 正常 may be reported lost. Any other state, including one
                        ' already 挂失, is rejected and the stored state is shown.
                        cardState = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                        If cardState <> "正常" Then
                            Me.TxtGsickh.Text = ""
                            Me.TxtGsickh.Focus()
                            strSuccFlag = "F"
                            ' The number shown drops the PIcStart prefix, matching what the
                            ' operator types.
                            MsgBox("该卡是" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length) & ":[" & cardState & "]状态!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                            Return False
                        End If
                    End If
                End If

                If strFlag = "ICKH" Then  '根据IC卡号读取会员信息
                    If ds.Tables(0).Rows.Count = 0 Then
                        Me.TxtGsickh.Text = ""
                        Me.TxtGsickh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在卡号为[" & strCardPara & "]的记录!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    Else
                        cardState = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                        If cardState <> "正常" Then
                            Me.TxtGsickh.Text = ""
                            Me.TxtGsickh.Focus()
                            strSuccFlag = "F"
                            MsgBox("该卡是:" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length) & "[" & cardState & "]状态!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                            Return False
                        End If
                    End If
                End If

                ' Reached once a row exists for a PZH or ICKH lookup. Class number 0 is refused,
                ' and the message describes it as a gift card.
                If ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim = "0" Then
                    MsgBox("该卡[" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length) & "]是[礼品卡]不能做挂失操作!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                    strSuccFlag = "F"
                    Return False
                End If
                ' The card number is shown without its prefix. The class box holds "code|name",
                ' which BtnLost_Click splits to recover the code.
                Me.TxtGsickh.Text = ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Length)
                Me.TxtGsclass.Text = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim & "|" & ds.Tables(0).Rows(0).Item("fclsname").ToString.Trim
                Me.TxtGspzh.Text = ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim
                Me.TxtGsDph.Text = ds.Tables(0).Rows(0).Item("fdph").ToString.Trim
                Me.TxtGscllx.Text = ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                Me.TxtGsLzrq.Text = ds.Tables(0).Rows(0).Item("flzrq").ToString.Trim
                Me.TxtGsKhmc.Text = ds.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
                Me.TxtGsLxr.Text = ds.Tables(0).Rows(0).Item("flxr").ToString.Trim
                Me.TxtGsLxdh.Text = ds.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                Me.TxtGsMobile.Text = ds.Tables(0).Rows(0).Item("fmobile").ToString.Trim
                strYxq = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                cardState = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                strOldClass = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim
                strClass = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim
                ' The column text is converted to Double implicitly on assignment. These four
                ' values are kept only for the operation record.
                dblGsmoney = ds.Tables(0).Rows(0).Item("fGsmoney").ToString.Trim
                dblDjmoney = ds.Tables(0).Rows(0).Item("fDjmoney").ToString.Trim
                dblPoint = ds.Tables(0).Rows(0).Item("fpoint").ToString.Trim
                dblKnje = ds.Tables(0).Rows(0).Item("fmoney").ToString.Trim
                ' The fee choice becomes available only after a card has loaded.
                Me.CmbGssfsf.Enabled = True
        End Select
        Return True
    End Function

    Private Sub BtnLost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLost.Click
        Dim Sql, strMcard, Reason, Remark, Oper As String
        Dim intSxf As Double
        Dim strBillCode As String = ""
        Reason = ""
        Oper = "挂失"
        ' Full stored card number, rebuilt from the prefix and the displayed digits. Both the
        ' update and the insert key on it.
        strMcard = PIcStart & Me.TxtGsickh.Text.Trim
        If Me.TxtGspzh.Text.Trim = "" And Me.TxtGsickh.Text.Trim = "" Then
            MsgBox("挂失牌照号和会员卡号不能同时为空!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Me.TxtGspzh.Focus()
            Exit Sub
        End If
        ' A reason is required even though the fee is optional; the remark may stay empty.
        If Me.TxtLostReason.Text.Trim.Trim = "" Then
            MsgBox("请输入挂失原因!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Me.TxtLostReason.Focus()
            Exit Sub
        End If

        If Me.CmbGssfsf.Text.Trim() = "是" Then
            If Me.TxtGssxf.Text.Trim = "" Then
                MsgBox("请输入手续费!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
                Me.TxtGssxf.Focus()
                Exit Sub
            End If
        End If

        ' The fee goes into a Double, so its cents are kept as typed (12.50 stays 12.5). Text
        ' that is not a number throws here, outside the Try block. Choosing 否 has already cleared
        ' the fee text, so 0 is recorded.
        If Me.CmbGssfsf.Text.Trim() = "" Then intSxf = 0 Else intSxf = IIf(Me.TxtGssxf.Text.Trim() = "", "0", Me.TxtGssxf.Text.Trim())

        ' Confirmation is asked only when both boxes hold text. If the lookup found no vehicle
        ' row, the plate box is empty, so such a card is marked lost without this prompt.
        If Me.TxtGspzh.Text <> "" And Me.TxtGsickh.Text <> "" Then
            If MsgBox("确认要挂失[" & Me.TxtGsickh.Text.Trim & "]的会员卡?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' The summary text is built once and used for both the Fremark column and the system log
        ' entry.
        Reason = "会员卡号[" & Me.TxtGsickh.Text.Trim() & "];挂失人[" & gPara.gstrUserName.Trim() & "];挂失原因[" & Me.TxtLostReason.Text.Trim() & "];收费[" & intSxf.ToString() & "];挂失说明[" & Me.TxtLostRemark.Text.Trim() & "]"
        Try
            ' The bill number is drawn before the transaction opens, so it is taken even if the
            ' later statements fail.
            strBillCode = F_CreatMaxDjh("挂失IC卡")
            ' The state change and the operation record are written inside one transaction, and
            ' subEndTransaction is reached only if both statements run without throwing.
            subBeginTransaction()
            Sql = "update tb_card_member set fstate='挂失' where fmcardno='" & strMcard.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "'"
            subExcuteSQL(Sql)

            Sql = "insert into Tb_card_operate(fmcardno,Foperno,Fcardnonew,Fopertype,Fdate,Fuser,Freason,fcmpno,fsxf," & vbCrLf
            ' Fcardnonew is empty because a loss issues no replacement card. Freason gets the
            ' typed reason alone, while Fremark gets the full summary.
            Sql = Sql & "Fclsno,fvaliddate,Fgsmoney,Fdjmoney,Fpoint,Fknmoney,Fremark) values ('" & strMcard.Replace("'", "''") & "','" & strBillCode.Replace("'", "''") & "','', " & vbCrLf
            Sql = Sql & "'挂失',getdate(),'" & gPara.gstrUserName.Trim.Replace("'", "''") & "','" & Me.TxtLostReason.Text.Trim().Replace("'", "''") & "','" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "'," & CStr(intSxf) & ", " & vbCrLf
            ' The class code is the part before '|' in the class box. The numeric snapshot values
            ' are concatenated without quotes, in their default string form.
            Sql = Sql & "'" & Me.TxtGsclass.Text.Trim.Split("|"c)(0).Replace("'", "''") & "','" & strYxq.Replace("'", "''") & "'," & dblGsmoney & "," & dblDjmoney & "," & vbCrLf
            Sql = Sql & dblPoint & "," & dblKnje & ",'" & Reason.Replace("'", "''") & "')" & vbCrLf
            subExcuteSQL(Sql)
            subEndTransaction()
            WriteSysLog("会员办卡管理", Reason, "挂失IC卡")
            MsgBox("挂失成功!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
        Catch ex As Exception
            MsgBox("IC卡挂失失败！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
            WriteErrorTextNew("IC卡挂失", ex.ToString.Trim & vbCrLf & Sql)
            Exit Sub
        End Try

        ' After success the key boxes stay read-only, the loss button is disabled and cancel is
        ' enabled. Starting on the next card therefore goes through BtnGsCancel_Click first.
        Me.TxtGsickh.Text = ""
        Me.TxtGsclass.Text = ""
        Me.TxtGspzh.Text = ""
        Me.TxtGsDph.Text = ""
        Me.TxtGscllx.Text = ""
        Me.TxtGsLzrq.Text = ""
        Me.TxtGsKhmc.Text = ""
        Me.TxtGsLxr.Text = ""
        Me.TxtGsLxdh.Text = ""
        Me.TxtGsMobile.Text = ""
        Me.TxtLostReason.Text = ""
        Me.TxtLostRemark.Text = ""
        Me.TxtLostReason.ReadOnly = True
        Me.TxtLostRemark.ReadOnly = True
        Me.BtnLost.Enabled = False
        Me.BtnGsCancel.Enabled = True
        Me.dtpGsgsrq.Enabled = False
        Me.TxtGssxf.Text = "0.00"
        Me.TxtGssxf.ReadOnly = True
        Me.CmbGssfsf.Enabled = False
        rf_closeDevice()
    End Sub

    ''' <summary>
    ''' Resets the form for a new lookup. Both key boxes become editable again, the display boxes
    ''' and the fee are cleared, and both action buttons stay disabled until the next successful
    ''' lookup.
    ''' </summary>
    Private Sub BtnGsCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnGsCancel.Click
        Me.TxtGssxf.ReadOnly = True
        Me.TxtGspzh.ReadOnly = False
        Me.TxtGsickh.ReadOnly = False
        Me.TxtLostRemark.ReadOnly = True
        Me.TxtLostReason.ReadOnly = True
        Me.TxtGsickh.Text = ""
        Me.TxtGsclass.Text = ""
        Me.TxtLostReason.Text = ""
        Me.TxtGsUser.Text = ""
        Me.TxtLostRemark.Text = ""
        Me.CmbGssfsf.Enabled = False
        Me.TxtGssxf.Text = ""
        Me.TxtGspzh.Text = ""
        Me.TxtGscllx.Text = ""
        Me.TxtGsDph.Text = ""
        Me.TxtGsLxdh.Text = ""
        Me.TxtGsLzrq.Text = ""
        Me.TxtGsMobile.Text = ""
        Me.TxtGsKhmc.Text = ""
        Me.TxtGsLxr.Text = ""
        Me.BtnLost.Enabled = False
        Me.BtnGsCancel.Enabled = False
        Me.TxtGspzh.Focus()
    End Sub

    Private Sub TxtGspzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtGspzh.Validating
        ' Once a card is loaded both key boxes are read-only, so leaving them again does not
        ' repeat the lookup.
        If Me.TxtGspzh.ReadOnly = True Then Exit Sub
        Me.TxtGspzh.Text = QuanJiaoConvert(Me.TxtGspzh.Text.Trim())
        ' Reset before each lookup so that an earlier failure does not block this one.
        strSuccFlag = "T"
        If Not Me.TxtGspzh.Text.Trim() = "" Then
            ' The return value is ignored; the outcome is read from strSuccFlag.
            get_cardInfo(Me.TxtGspzh.Text.Trim(), "PZH", "GS")
            If strSuccFlag = "F" Then
                Me.TxtGspzh.Text = ""
                Exit Sub
            End If
            Me.TxtGsUser.Text = gPara.gstrUserName
            Me.CmbGssfsf.Text = "否"
            ' Loss and cancel become available only here, after a lookup that left strSuccFlag at
            ' T.
            Me.BtnLost.Enabled = True
            Me.BtnGsCancel.Enabled = True
            Me.TxtGsickh.ReadOnly = True
            Me.TxtGspzh.ReadOnly = True
            Me.TxtGsickh.ReadOnly = True
            Me.TxtGspzh.ReadOnly = True
            Me.TxtLostRemark.ReadOnly = False
            Me.TxtLostReason.ReadOnly = False
        End If
    End Sub

    Private Sub TxtGsickh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtGsickh.Validating
        ' Same flow as the plate box, but the lookup keys on the card number, with the PIcStart
        ' prefix added inside get_cardInfo.
        If Me.TxtGsickh.ReadOnly = True Then Exit Sub
        Me.TxtGsickh.Text = QuanJiaoConvert(Me.TxtGsickh.Text.Trim())
        strSuccFlag = "T"
        If Not Me.TxtGsickh.Text.Trim().Trim() = "" Then
            get_cardInfo(Me.TxtGsickh.Text.Trim(), "ICKH", "GS")
            If strSuccFlag = "F" Then
                Me.TxtGsickh.Text = ""
                Exit Sub
            End If

            Me.TxtGsUser.Text = gPara.gstrUserName
            Me.CmbGssfsf.Text = "否"
            Me.BtnLost.Enabled = True
            Me.BtnGsCancel.Enabled = True
            Me.TxtGsickh.ReadOnly = True
            Me.TxtGspzh.ReadOnly = True
            Me.TxtGsickh.ReadOnly = True
            Me.TxtGspzh.ReadOnly = True
            Me.TxtLostRemark.ReadOnly = False
            Me.TxtLostReason.ReadOnly = False
        End If
    End Sub

    Private Sub CmbGssfsf_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGssfsf.SelectedIndexChanged
        ' Only 是 opens the fee box; any other choice locks it and clears the fee.
        If Me.CmbGssfsf.Text.Trim() = "是" Then
            Me.TxtGssxf.ReadOnly = False
        Else
            Me.TxtGssxf.ReadOnly = True
            Me.TxtGssxf.Text = ""
        End If
    End Sub

    Private Sub TxtGssxf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtGssxf.KeyPress
        ' Only letters are rejected. Digits, '.', '-' and other symbols still get through, so the
        ' text can still fail the Double conversion in BtnLost_Click.
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtGssxf_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtGssxf.Validating
        ' The fee text also passes through QuanJiaoConvert when focus leaves the box, before
        ' BtnLost_Click reads it.
        Me.TxtGssxf.Text = QuanJiaoConvert(Me.TxtGssxf.Text)
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub BtnYeQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYeQuery.Click
        ' Details open only when a card number is present and GetIsIc returns True for the
        ' prefixed number. The dialog is modal.
        If Me.TxtGsickh.Text.Trim().Length > 0 Then
            If GetIsIc(PIcStart.Trim() & Me.TxtGsickh.Text.Trim()) Then
                Dim FrmID As New FrmIcGiftMx("查看卡内信息", PIcStart.Trim() & Me.TxtGsickh.Text.Trim())
                FrmID.ShowDialog()
            End If
        End If
    End Sub
End Class
