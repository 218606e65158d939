' Loads a work order and its member card into the form, checks that the card may be used, and
' moves the form between order entry and the unlocked state that enables BtnJS. An order number is
' typed, or picked through BtnRead, and txtWtsh_Validating fills the order's rates, totals and
' card deductions from the first order row whose ffjsbz is not 'T'. It then passes the order's
' card number to get_cardInfo, which rejects missing, expired or non-normal cards and fills the
' holder fields and class-level balances such as lnOldPoint, lnMoney and khh. get_cardInfo and its
' callers share strSuccFlag, which separates a missing or non-normal card from an expired one.
' BtnXkCancel_Click and a failed order lookup call InitValue and reopen order entry.
Imports System.Data.SqlClient
Imports DBUtility.DbHelperSQL
Imports System.Math
Partial Public Class FrmIcFYwjs
    Inherits FormBasePage
    ''' <summary>
    ''' Returns the form to order entry, undoing the lock-and-enable steps of a successful lookup;
    ''' InitValue clears whatever the lookups filled in.
    ''' </summary>
    Private Sub BtnXkCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXkCancel.Click
        BtnXkCancel.Enabled = False
        BtnJS.Enabled = False
        BtnRead.Enabled = True
        Me.txtRemark.ReadOnly = True
        Me.txtWtsh.ReadOnly = False
        InitValue()
        txtWtsh.Focus()
    End Sub
    '验证  牌照号是否录入
    Private Sub txtXkpzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtXkpzh.Validating
        ' Successful lookups set ReadOnly on this box, so revalidating an already loaded plate
        ' does not query again.
        If txtXkpzh.ReadOnly = True Then Exit Sub
        If Not txtXkpzh.Text.ToString.Trim = "" Then
            Dim blnCardOk As Boolean = get_cardInfo(txtXkpzh.Text.ToString.Trim, "PZH", "XK")  '得到会员卡基本信息
            ' get_cardInfo sets "F" when no card matches or the card is not normal, so the bad
            ' plate is cleared; an expired card returns False with the flag still "T", so the
            ' plate is kept.
            If strSuccFlag = "F" Then txtXkpzh.Text = "" : Exit Sub
            If Not blnCardOk Then Exit Sub
            Me.txtRemark.ReadOnly = False
            BtnJS.Enabled = True
            BtnXkCancel.Enabled = True
            ' Once the card is accepted, both card keys are locked and the order number, the four
            ' totals and ED_SKJE become editable.
            Me.TxtXkIckh.ReadOnly = True
            Me.txtXkpzh.ReadOnly = True
            txtWtsh.ReadOnly = False
            Me.tx_gshj.ReadOnly = False
            Me.tx_xlclhj.ReadOnly = False
            Me.tx_xsclhj.ReadOnly = False
            Me.tx_qthj.ReadOnly = False
            Me.ED_SKJE.ReadOnly = False
            txtWtsh.Focus()
        End If
    End Sub
    '//////////////////验证  IC卡号是否录入
    Private Sub TxtXkIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtXkIckh.Validating
        If TxtXkIckh.ReadOnly = True Then Exit Sub
        If Not TxtXkIckh.Text.ToString.Trim.Trim = "" Then
            ' Stored card numbers carry the PIcStart prefix, so it is prepended to the typed
            ' number; this first call is used only for the strSuccFlag it leaves behind.
            Call get_cardInfo(PIcStart.Trim + TxtXkIckh.Text.ToString.Trim, "ICKH", "XK")  '得到会员卡基本信息
            If strSuccFlag = "F" Then TxtXkIckh.Text = "" : Exit Sub
            ' The lookup runs again and its return value alone decides whether the form is
            ' unlocked.
            If Not get_cardInfo(PIcStart.Trim + TxtXkIckh.Text.ToString.Trim, "ICKH", "XK") Then Exit Sub
            Me.txtRemark.ReadOnly = False
            BtnJS.Enabled = True
            BtnXkCancel.Enabled = True
            Me.txtXkpzh.ReadOnly = True
            txtWtsh.Focus()
        End If
    End Sub
    '///////////敬告系统客服，更改此程序，请充分验证，全程测试，不要有误差浪费客户金钱：
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String, ByVal strParaFromFlag As String) As Boolean
        Dim strSql, strState As String
        strSuccFlag = "T"
        ' The two queries differ only in the WHERE column: fmcardno for a card number, fPZH for a
        ' plate.
        If strFlag = "ICKH" Then
            strSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf
            strSql += "a.fstate,a.fuser,c.fpzh,c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq," & vbCrLf
            strSql += "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.Fmoney,b.fclsname,a.fljfy " & vbCrLf
            strSql += "from tb_card_member a with(nolock) " & vbCrLf
            strSql += "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            ' The vehicle table lives in the database named by gPara.gstrSvwName; both joins are
            ' left joins, so a card with no class or vehicle row still returns, with those columns
            ' empty.
            strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " & vbCrLf
            ' Ordering by fstate makes row 0 the first card by state text; when several cards
            ' share a plate, only that one is checked and loaded.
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
        Dim ds As DataSet = GetDataset(strSql)

        ' Only "XK" checks and loads anything; any other value skips straight to Return True after
        ' the query.
        Select Case strParaFromFlag
            Case "XK"
                Dim gstrValiddate As String = ""

                If strFlag = "PZH" Then
                    ' No matching card: clear and refocus the plate, flag "F", and reject.
                    If ds.Tables(0).Rows.Count = 0 Then txtXkpzh.Text = "" : txtXkpzh.Focus() : strSuccFlag = "F" : MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示") : Return False
                    gstrValiddate = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                    ' fvaliddate is compared with the date from GetDateTime, so a card valid
                    ' through today passes; expiry returns False without setting "F".
                    If CDate(gstrValiddate) < GetDateTime().Date Then MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示") : Return False
                    strState = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                    ' Any state other than 正常 is refused; Exit Function returns the Boolean
                    ' default False. The message shows the card number with its first
                    ' PIcStart.Length characters cut off, so stored numbers must be at least that
                    ' long.
                    If strState <> "正常" Then TxtXkIckh.Text = "" : TxtXkIckh.Focus() : strSuccFlag = "F" : MsgBox("该卡是" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & ":[" & strState & "]状态,请查看！", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示") : Exit Function
                End If
                If strFlag = "ICKH" Then
                    ' The message drops the prefix the caller added, showing the number as the
                    ' operator typed it.
                    If ds.Tables(0).Rows.Count = 0 Then TxtXkIckh.Text = "" : TxtXkIckh.Focus() : strSuccFlag = "F" : MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示") : Return False
                    gstrValiddate = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                    If CDate(gstrValiddate) < GetDateTime().Date Then MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示") : Return False
                    strState = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                    If strState <> "正常" Then TxtXkIckh.Text = "" : TxtXkIckh.Focus() : strSuccFlag = "F" : MsgBox("该卡是:" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "[" & strState & "]状态,请核对!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示") : Exit Function
                End If

                ' Both branches end here with an accepted card; TxtXkIckh shows the number without
                ' the prefix, even when the lookup was by plate.
                Me.TxtXkIckh.Text = ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
                ' The class box shows number and name joined by a bar, for example "01|" followed
                ' by the class name.
                Me.TxtXkClass.Text = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim + "|" + ds.Tables(0).Rows(0).Item("fclsname").ToString.Trim
                Me.txtXkpzh.Text = ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim
                Me.txtXkDph.Text = ds.Tables(0).Rows(0).Item("fdph").ToString.Trim

                Me.txtXkcllx.Text = ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                Me.TxtXklzrq.Text = ds.Tables(0).Rows(0).Item("flzrq").ToString.Trim
                Me.TxtXkkhmc.Text = ds.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
                Me.txtXklxr.Text = ds.Tables(0).Rows(0).Item("flxr").ToString.Trim

                Me.TxtXklxdh.Text = ds.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                Me.txtxkmobile.Text = ds.Tables(0).Rows(0).Item("fmobile").ToString.Trim
                ' Each balance is rounded to two places by formatting and converting back; for
                ' example 12.3456 becomes "12.35" and then 12.35.
                lnOldPoint = CDbl(Format(CType(ds.Tables(0).Rows(0).Item("fpoint").ToString.Trim, Double), "###0.00"))
                lnljfy = CDbl(Format(CType(ds.Tables(0).Rows(0).Item("fljfy").ToString.Trim, Double), "###0.00"))
                lnGsmoney = CDbl(Format(CType(ds.Tables(0).Rows(0).Item("fgsmoney").ToString.Trim, Double), "###0.00"))
                lnDjmoney = CDbl(Format(CType(ds.Tables(0).Rows(0).Item("fdjmoney").ToString.Trim, Double), "###0.00"))
                lnMoney = CDbl(Format(CType(ds.Tables(0).Rows(0).Item("fmoney").ToString.Trim, Double), "###0.00"))
                ' khh, ldValiddate and strClass are class-level fields set only here and left for
                ' other members of the form to use.
                khh = ds.Tables(0).Rows(0).Item("fkhh").ToString.Trim
                ldValiddate = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                strClass = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim
        End Select
        Return True
    End Function
    
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub BtnYeQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYeQuery.Click
        ' The history form is keyed by plate, so nothing opens until a card lookup or order has
        ' filled txtXkpzh.
        If (txtXkpzh.Text.Trim = "") Then Exit Sub
        Dim fmSearch As New frmquery_servicehis(txtXkpzh.Text.Trim, "", "")
        fmSearch.ShowDialog()
        fmSearch.Dispose()
    End Sub
    '输入委托单_验证  会员卡号是否录入
    Private Sub txtWtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWtsh.Validating
        ' Skipped when empty, and when ReadOnly, which is set after an order has loaded so the
        ' same order is not reloaded.
        If txtWtsh.Text = "" Then Exit Sub
        If txtWtsh.ReadOnly = True Then Exit Sub
        ' The typed text is passed through QuanJiaoConvert before it is used in any query.
        txtWtsh.Text = QuanJiaoConvert(txtWtsh.Text)
        Dim strSql As String
        Dim ds As DataSet
        Dim ldblStdyYhlBm, ldblXlclyhlBm, ldblXsclyhlBm As Double
        Dim ldGsf, ldClf As Double


        ' With Pstr_CarMemberYkdc "T", an order also matches a card through Tb_card_car by chassis
        ' number (fdph), as well as through the member table by plate.
        If Pstr_CarMemberYkdc = "T" Then
            strSql = "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbCrLf
            strSql += "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcyzk_gsf,b.fcyzk_clf,b.fyhje " & vbCrLf
            strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts a with(nolock) " & vbCrLf
            strSql += "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbCrLf
            strSql += "join Tb_card_car c with(nolock) on a.fdph=c.fdph and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
            strSql += "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "'  " & vbCrLf
            ' UNION drops rows that are identical in both halves, so an order found both by
            ' chassis and by plate yields one row when the columns match.
            strSql += " union " & vbCrLf
            strSql += "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbCrLf
            strSql += "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcyzk_gsf,b.fcyzk_clf,b.fyhje " & vbCrLf
            strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts a with(nolock) " & vbCrLf
            strSql += "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbCrLf
            strSql += "join Tb_card_member c with(nolock) on a.fpzh=c.fpzh and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
            strSql += "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "'  "
            ds = GetDataset(strSql)
        Else
            strSql = "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbCrLf
            strSql += "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcyzk_gsf,b.fcyzk_clf,b.fyhje " & vbCrLf
            strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts a with(nolock) " & vbCrLf
            strSql += "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbCrLf
            strSql += "join Tb_card_member c with(nolock) on a.fpzh=c.fpzh and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
            strSql += "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "'  "
            ds = GetDataset(strSql)
        End If

        ' Only the first returned row is used, even if the order matched several cards.
        If ds.Tables(0).Rows.Count > 0 Then
            txtYJsdjh.Text = ds.Tables(0).Rows(0).Item("fjsdjh").ToString.Trim()
            TxtXkIckh.Text = ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
            ' Type "0" loads the order's three discount rates and two discount amounts; the rates
            ' also go into the class-level gsyhl, xlclyhl and xsclyhl.
            If ds.Tables(0).Rows(0).Item("fjslx").ToString.Trim() = "0" Then
                CmbJslx.Text = "维修保养"
                txtGsyhl.Text = ds.Tables(0).Rows(0).Item("fgsyhl").ToString.Trim()
                txtPjyhl.Text = ds.Tables(0).Rows(0).Item("fxlclyhl").ToString.Trim()
                txtXsyhl.Text = ds.Tables(0).Rows(0).Item("fxsclyhl").ToString.Trim()
                txtGsyh.Text = Format(CType(ds.Tables(0).Rows(0).Item("fyzxcost").ToString.Trim(), Double), "###0.00")
                txtclyh.Text = Format(CType(ds.Tables(0).Rows(0).Item("fyxlcost").ToString.Trim(), Double), "###0.00")
                ldblStdyYhlBm = Format(CType(txtGsyhl.Text.ToString.Trim(), Double), "###0.00")
                ldblXlclyhlBm = Format(CType(txtPjyhl.Text.ToString.Trim(), Double), "###0.00")
                ldblXsclyhlBm = Format(CType(txtXsyhl.Text.ToString.Trim(), Double), "###0.00")
                gsyhl = Format(CType(txtGsyhl.Text.ToString.Trim(), Double), "###0.00")
                xlclyhl = Format(CType(txtPjyhl.Text.ToString.Trim(), Double), "###0.00")
                xsclyhl = Format(CType(txtXsyhl.Text.ToString.Trim(), Double), "###0.00")
                ldGsf = Format(CType(txtGsyh.Text.ToString.Trim(), Double), "###0.00")
                ldClf = Format(CType(txtclyh.Text.ToString.Trim(), Double), "###0.00")
            Else
                CmbJslx.Text = "钣金油漆"
                ' Any other type shows all rates and discounts as zero.
                txtGsyhl.Text = "0.00"
                txtPjyhl.Text = "0.00"
                txtXsyhl.Text = "0.00"
                txtGsyh.Text = "0.00"
                txtclyh.Text = "0.00"
                ldblStdyYhlBm = 0
                ldblXlclyhlBm = 0
                ldblXsclyhlBm = 0
                ldGsf = 0
                ldClf = 0
            End If


            ' The four card deductions recorded on the order are kept in class-level fields as
            ' well as shown; the fcardGsq value fills two boxes.
            pNumCardGSQ = Format(CType(ds.Tables(0).Rows(0).Item("fcardGsq").ToString.Trim(), Double), "###0.00")
            pNumCardDJQ = Format(CType(ds.Tables(0).Rows(0).Item("fcardDjq").ToString.Trim(), Double), "###0.00")
            pNumCardJE = Format(CType(ds.Tables(0).Rows(0).Item("fcardJE").ToString.Trim(), Double), "###0.00")
            pNumCardJF = Format(CType(ds.Tables(0).Rows(0).Item("fcardJF").ToString.Trim(), Double), "###0.00")
            txt_cardGsq.Text = CStr(pNumCardGSQ)
            txt_cardGsqDk.Text = CStr(pNumCardGSQ)
            txt_cardDjq.Text = CStr(pNumCardDJQ)
            txt_CardXj.Text = CStr(pNumCardJE)
            txt_CardJf.Text = CStr(pNumCardJF)

            ' The deduction total is their plain sum, for example 100 + 50 + 30 + 0 gives
            ' "180.00".
            txtDkhj.Text = Format(pNumCardGSQ + pNumCardDJQ + pNumCardJE + pNumCardJF, "###0.00")
            ED_GSF.Text = ds.Tables(0).Rows(0).Item("fgsf").ToString.Trim()
            ED_XLPJJE.Text = ds.Tables(0).Rows(0).Item("fclf").ToString.Trim()
            ED_XSPJJE.Text = ds.Tables(0).Rows(0).Item("fxse").ToString.Trim()
            tx_ssqthj.Text = ds.Tables(0).Rows(0).Item("fqtf").ToString.Trim()
            txtql.Text = ds.Tables(0).Rows(0).Item("fql").ToString.Trim()
            tx_gshj.Text = Format(CType(ds.Tables(0).Rows(0).Item("fzxcost").ToString.Trim(), Double), "###0.00")
            tx_xlclhj.Text = Format(CType(ds.Tables(0).Rows(0).Item("fxlcost").ToString.Trim(), Double), "###0.00")
            tx_xsclhj.Text = Format(CType(ds.Tables(0).Rows(0).Item("fxscost").ToString.Trim(), Double), "###0.00")
            tx_qthj.Text = Format(CType(ds.Tables(0).Rows(0).Item("fqtf").ToString.Trim(), Double), "###0.00")
            ' The order total adds the four formatted totals, for example 120.00 + 80.50 + 0.00 +
            ' 10.00 gives "210.50".
            Ed_Zje.Text = Format(CType(tx_gshj.Text.ToString.Trim(), Double) + CType(tx_xlclhj.Text.ToString.Trim(), Double) + CType(tx_xsclhj.Text.ToString.Trim(), Double) + CType(tx_qthj.Text.ToString.Trim(), Double), "###0.00").ToString.Trim

            Ed_bcyszk.Text = ds.Tables(0).Rows(0).Item("fzje").ToString.Trim  '工单金额
            ED_SKJE.Text = ds.Tables(0).Rows(0).Item("fyszk").ToString.Trim
            ED_YHJE.Text = Format(CType(ds.Tables(0).Rows(0).Item("fyhje").ToString.Trim(), Double), "###0.00") '优惠金额
            txtRemark1.Text = ds.Tables(0).Rows(0).Item("fremark").ToString.Trim()
            ' The card is checked only after the order fields are filled. get_cardInfo overwrites
            ' the plate and holder boxes with the card's own data; a rejected card clears the
            ' order and resets the form.
            If Not get_cardInfo(PIcStart.Trim + TxtXkIckh.Text.ToString.Trim, "ICKH", "XK") Then
                txtWtsh.Text = ""
                InitValue()
                Exit Sub
            End If

            If Pstr_CarMemberYkdc = "T" Then
                ' With the multi-vehicle option, the car row for this order's chassis number and
                ' this card replaces the vehicle and contact fields that get_cardInfo filled from
                ' the card's plate.
                strSql = "select * from Tb_card_car with(nolock) where fdph='" & ds.Tables(0).Rows(0).Item("fdph").ToString.Trim().Replace("'", "''") & "' and fmcardno='" & (PIcStart.Trim + TxtXkIckh.Text.Trim).Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                Dim dsXkAct As DataSet = GetDataset(strSql)
                ' The override applies only when exactly one car row matches; zero or several keep
                ' the data from get_cardInfo.
                If dsXkAct.Tables(0).Rows.Count = 1 Then
                    txtXkDph.Text = dsXkAct.Tables(0).Rows(0).Item("fdph").ToString.Trim : txtXkpzh.Text = dsXkAct.Tables(0).Rows(0).Item("fpzh").ToString.Trim : txtXkcllx.Text = dsXkAct.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                    TxtXklzrq.Text = Format(dsXkAct.Tables(0).Rows(0).Item("flzrq"), "yyyy-MM-dd")
                    txtXklxr.Text = dsXkAct.Tables(0).Rows(0).Item("flxr").ToString.Trim : txtxkmobile.Text = dsXkAct.Tables(0).Rows(0).Item("fmobile").ToString.Trim : TxtXklxdh.Text = dsXkAct.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                End If
            End If

            ' The order's detail rows are kept in the class-level dsJzxx for later use by the rest
            ' of the form.
            strSql = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx with(nolock) where fjsdjh='" & txtYJsdjh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
            dsJzxx = GetDataset(strSql)

            BtnXkCancel.Enabled() = True
            BtnJS.Enabled() = True
            txtRemark.ReadOnly = False
            ' Locking the order number makes later Validating events return early until
            ' BtnXkCancel_Click unlocks it.
            txtWtsh.ReadOnly = True
            BtnRead.Enabled() = False
        Else
            ' Reached when no settleable row matched. No order row gives the "does not exist"
            ' message; an order row gives the "reversed" message when its reversal flag is set, and
            ' otherwise the missing-card message.
            strSql = "select fjsdjh,ffjsbz from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts with(nolock) where fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "'  "
            ds = GetDataset(strSql)
            If ds.Tables(0).Rows.Count = 0 Then
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】不存在", MsgBoxStyle.Exclamation, "系统提示")
            ElseIf ds.Tables(0).Rows(0)("ffjsbz").ToString.Trim = "T" Then
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】已被撤销结算", MsgBoxStyle.Exclamation, "系统提示")
            Else
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】未找到对应的会员卡信息", MsgBoxStyle.Exclamation, "系统提示")
            End If
            ' Whatever the message, the order number is cleared and the form reset, so no partial
            ' data from a failed lookup remains.
            txtWtsh.Text = ""
            InitValue()
            txtWtsh.Focus()
        End If
    End Sub


    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        ' PWTSH is cleared first, so if the picker closes without a choice the handler stops at
        ' the check below.
        PWTSH = ""
        Dim frm As New frmLookWts_PZH("", "", "")
        frm.ShowDialog()
        frm.Dispose()
        If PWTSH = "" Then Exit Sub
        txtWtsh.Text = PWTSH

        ' The Validating handler is called directly to run the same lookup as typing; it uses
        ' neither sender nor e, so Nothing is accepted.
        txtWtsh_Validating(Nothing, Nothing)

    End Sub


End Class
