' Finds one member card, shows its balances, builds a list of items to issue onto it and then
' issues them, first to the database and then to the card itself. The card comes from a contact or
' contactless reader (BtnRead_Click), from a typed number or from a vehicle plate; get_cardInfo
' loads the member row into the boxes, and ShowCardBalance then fills the current balances, locks
' the card and opens item entry. showPackageMx, btnIn_Click and btnDel_Click each change the
' shared table dsBindGridItem and then call calculate followed by calculate2, which derive the
' added and resulting balances from it. BtnWrite_Click stores those resulting balances in one
' transaction and then writes the same figures onto the card according to PIcType. Fields such as
' strSql, dstmp, strYwType, strValidate, intClass and strHyCzDjh are shared by these methods, so a
' method's result depends on which lookup ran before it.
Imports System.Data.SqlClient
Imports DBUtility.DbHelperSQL
Partial Public Class FrmIcDepositRegister_Handle              '普通卡，钱包卡一次性发放
    Inherits FormBasePage

    '将Enter换成Tab键
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus forward through the controls, including ones without TabStop and ones
        ' inside containers, and stops at the last control instead of wrapping; e.Handled is not
        ' set.
        If e.KeyChar = Chr(13) Then Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
    End Sub

#Region "页面一些特定的设置"
    ''' <summary>
    ''' Blocks the super user and otherwise fills the business-step and item-kind lists, maps the
    ''' grid columns and builds the package list before any card is chosen.
    ''' </summary>
    Private Sub FrmIcDepositRegister_Handle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '【超级用户不能开展会员业务】
        If gPara.gstrUserName.Trim = "超级用户" Then
            ' Me.Enabled = False disables every control for the life of this form, and Exit Sub
            ' skips the rest of the setup, so the lists stay empty.
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If
        strLjjf = GetParaValue("累计积分升级")
        '初始化业务类型
        strSql = " select fopername from tb_card_operation with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fopername<>'会员储值' " & vbCrLf
        strSql &= "order by fno " & vbCrLf
        subAddCmb(strSql, CmbYwType, False)
        '初始化卡物品
        subAddCmb("select fitemtype from tb_card_itemtype where fcmpno='" & gPara.gstrSSTCODE.Trim & "'  and fitemtype<>'现金' order by fpxh", Me.ckbItemType, False)
        '赠送物品
        Me.DgvTcxs.AutoGenerateColumns = False
        ' With AutoGenerateColumns off, only the designer columns appear, and each one shows the
        ' dsBindGridItem column named here; fopername only exists once btnIn_Click adds it, so
        ' colFfhj stays empty until then.
        Me.Coltcbh.DataPropertyName = "fpackno"
        Me.colFfhj.DataPropertyName = "fopername"
        Me.Colxmbh.DataPropertyName = "Fitemno"
        Me.Colxmlb.DataPropertyName = "Fitemtype"
        Me.Colxmmc.DataPropertyName = "Fitemname"
        Me.Coldj.DataPropertyName = "fprice"
        Me.Colxmsl.DataPropertyName = "Fqty"
        Me.Colbzsm.DataPropertyName = "Fremark"
        Me.colYxq.DataPropertyName = "fyxq"
        Me.colTcmc.DataPropertyName = "fpackname"
        ' Builds the package list from strTcbh, which must already be set when the form loads; it
        ' also resets dsBindGridItem.
        showPackageMx()
        strMyFlag = "F"
        ' Type "C" has no reader: the read button is hidden, the number box grows by the button's
        ' width to take its place, and the write button is relabelled 发放 (issue).
        If PIcType = "C" Then
            BtnRead.Visible = False
            Me.TxtIckh.Width = Me.TxtIckh.Width + Me.BtnRead.Width
            BtnWrite.Text = "发放"
        End If
        ' The box holds only the part of the number after the prefix PIcStart; for example, PIcLen
        ' 11 with a two-character prefix allows 9 characters.
        Me.TxtIckh.MaxLength = PIcLen - PIcStart.Length

    End Sub

    ''' <summary>
    ''' Runs QuanJiaoConvert on the plate on every key press, then opens the vehicle picker on F2
    ''' and validates the plate it returns.
    ''' </summary>
    Private Sub TxtPzh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPzh.KeyDown
        '表只读
        If TxtPzh.ReadOnly = True Then Exit Sub
        TxtPzh.Text = QuanJiaoConvert(Me.TxtPzh.Text.Trim)
        strPzh = TxtPzh.Text.Trim
        Try
            ' Key value 113 is F2.
            If e.KeyValue = 113 And TxtPzh.ReadOnly = False Then
                Dim frmcll As New frmLookCl(strPzh, "", "F", "")
                frmcll.ShowDialog()
                frmcll.Dispose()
                ' After the picker closes, PWTSH is read as the chosen plate; if it is empty, the
                ' box is emptied, and the Validated call then only reopens item entry.
                strPzh = PWTSH
                Me.TxtPzh.Text = strPzh
                TxtPzh_Validated(Nothing, Nothing)
            End If
        Catch ex As Exception
            ' Any exception is shown with its full text, and the plate box keeps whatever it held.
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Looks the plate up in tb_cl of the database named by gPara.gstrSvwName. One match fills the
    ''' vehicle and customer boxes, several matches open the picker, and none clears everything and
    ''' stops; an empty plate skips the lookup and only reopens item entry.
    ''' </summary>
    Private Sub TxtPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.Validated
        '表只读
        If TxtPzh.ReadOnly = True Then Exit Sub
        If TxtPzh.Text.Trim <> "" Then
            TxtPzh.Text = QuanJiaoConvert(Me.TxtPzh.Text.Trim)
            strSql = "select fdph,ffdjh,fcllx,convert(char(10),flzrq,120) as flzrq,fkhmc,flxr,flxdz,flxdh,fdhqh,fmobile,fyb " & vbCrLf
            ' The plate is matched with LIKE '%...%', so a partial plate can match several
            ' vehicles. Several matches open the picker below. When the exact plate exists, only
            ' that plate is returned.
            strSql &= "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh like '%" & Me.TxtPzh.Text.ToString.Trim.Replace("'", "''") & "%'"
            strSql &= " and (fpzh='" & Me.TxtPzh.Text.ToString.Trim.Replace("'", "''") & "' or not exists(select 1 from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh='" & Me.TxtPzh.Text.ToString.Trim.Replace("'", "''") & "'))"
            ' For example, typing "123" when "A123" and "B1234" exist gives two rows and opens the
            ' picker, while typing "A123" returns only "A123" even though "A1234" also exists.
            Dim dtset As DataSet = DBUtility.DbHelperSQL.Query(strSql)
            If dtset.Tables(0).Rows.Count = 1 Then
                Me.TxtDph.Text = dtset.Tables(0).Rows(0).Item("fdph").ToString.Trim
                Me.TxtCllx.Text = dtset.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                Me.TxtKhmc.Text = dtset.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
                Me.TxtLxr.Text = dtset.Tables(0).Rows(0).Item("flxr").ToString.Trim
                Me.TxtLxdh.Text = dtset.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                Me.Txtmobile.Text = dtset.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            Else
                If dtset.Tables(0).Rows.Count > 1 Then
                    Dim frmcll As New frmLookCl(Me.TxtPzh.Text.Trim, "", "F", "")
                    frmcll.ShowDialog()
                    frmcll.Dispose()
                    strPzh = PWTSH
                    Me.TxtPzh.Text = strPzh
                    ' Re-runs this handler on the picked plate; if the picker hands back a plate
                    ' that again matches several vehicles, the picker opens again.
                    TxtPzh_Validated(Nothing, Nothing)
                Else
                    ' With no match, the plate and the five boxes are cleared, and Exit Sub leaves
                    ' the entry controls as they were.
                    MsgBox("系统中不存在牌照号为[" & Me.TxtPzh.Text.ToString.Trim & "]的车辆!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.TxtPzh.Focus()
                    Me.TxtPzh.Text = ""
                    TxtDph.Text = "" : TxtCllx.Text = "" : TxtKhmc.Text = ""
                    TxtLxr.Text = "" : TxtLxdh.Text = "" : Txtmobile.Text = ""
                    Exit Sub
                End If
            End If
        End If
        ' Reached after exactly one match or with an empty plate; opens item entry.
        Me.CmbYwType.Enabled = True
        Me.ckbItemType.Enabled = True
        Me.txtXmmc.ReadOnly = False
        Me.txtSl.ReadOnly = False
        Me.dtpjzrq.Enabled = True
        Me.TxtRemark.ReadOnly = False
        btnIn.Enabled = True
    End Sub

    '读卡查询
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String) As Boolean
        ' Loads one member row either by full card number (flag "ICKH", prefix included) or by
        ' plate (any other flag), and fills the customer boxes, strValidate, strClass and
        ' intClass. On a missing row or a state other than 正常 (normal), it clears the box that was
        ' searched, sets strSuccFlag to "F" and returns False. The two checks run only for "ICKH"
        ' and "PZH"; with any other flag, an empty result reaches Rows(0) and throws.
        If strFlag = "ICKH" Then
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf &
                            "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf &
                            "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf &
                            "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf &
                            "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname" & vbCrLf &
                            "from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql &= " where a.fmcardno='" + strCardPara.Replace("'", "''") + "' and a.fcmpno='" & strCmpno & "'"
        Else
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf &
                            "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf &
                            "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf &
                            "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf &
                            "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname " & vbCrLf &
                            " from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno "
            strSql &= " where a.fPZH='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & strCmpno & "'"
        End If
        ' dstmp is a shared field, so it still holds this card's row after the call.
        dstmp = GetDataset(strSql)
        If strFlag = "PZH" Then
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtPzh.Text = ""
                Me.TxtPzh.Focus()
                strSuccFlag = "F"
                MsgBox("系统中不存在牌照号为[" + strCardPara + "]的会员卡记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            Else
                ' Only the first row is checked; if a plate has several cards, the first one
                ' returned is the one used.
                strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
                If strState <> "正常" Then
                    TxtPzh.Text = ""
                    Me.TxtPzh.Focus()
                    strSuccFlag = "F"
                    ' Substring(PIcStart.Trim.Length) drops the prefix for display; for example,
                    ' "88123456789" with prefix "88" shows "123456789".
                    MsgBox("该卡" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                    Return False
                End If
            End If
        End If
        If strFlag = "ICKH" Then
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtIckh.Text = ""
                Me.TxtIckh.Focus()
                strSuccFlag = "F"
                ' The message shows the number that was searched, with the prefix length cut off,
                ' because callers always pass the full number.
                MsgBox("系统中不存在卡号为[" + strCardPara.Substring(PIcStart.Trim.Length) + "]的记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            Else
                strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
                If strState <> "正常" Then
                    TxtIckh.Text = ""
                    Me.TxtIckh.Focus()
                    strSuccFlag = "F"
                    MsgBox("该卡" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                    Return False
                End If
            End If
        End If
        ' Both sides are formatted as yyyy-MM-dd, and strings in that format sort the same way as
        ' the dates, so the string comparison gives date order; a card valid through today passes.
        ' An empty fvaliddate makes CDate raise an exception here.
        Dim strTime As String = String.Empty
        strTime = dstmp.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
        If Format(CDate(strTime), "yyyy-MM-dd") < Format(GetDateTime, "yyyy-MM-dd") Then
            ' An expired card returns False without clearing the boxes or setting strSuccFlag.
            MsgBox("该卡[" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "]已于" & Format(CDate(strTime), "yyyy-MM-dd") & "过期!", MsgBoxStyle.Critical, "系统提示")
            Return False
        Else
            ' Writes the number back without the prefix, because ShowCardBalance and
            ' BtnWrite_Click put PIcStart in front of this box's text again.
            Me.TxtIckh.Text = dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
            Me.TxtPzh.Text = dstmp.Tables(0).Rows(0).Item("fpzh").ToString.Trim
            Me.TxtDph.Text = dstmp.Tables(0).Rows(0).Item("fdph").ToString.Trim
            Me.TxtCllx.Text = dstmp.Tables(0).Rows(0).Item("fcllx").ToString.Trim
            Me.TxtKhmc.Text = dstmp.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
            Me.TxtLxr.Text = dstmp.Tables(0).Rows(0).Item("flxr").ToString.Trim
            Me.TxtLxdh.Text = dstmp.Tables(0).Rows(0).Item("flxdh").ToString.Trim
            Me.Txtmobile.Text = dstmp.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            Me.txtfksm.Text = dstmp.Tables(0).Rows(0).Item("fremark").ToString.Trim

            ' strValidate and intClass are later stored as fvaliddate and fclsno in the operation
            ' row that BtnWrite_Click inserts.
            strValidate = dstmp.Tables(0).Rows(0).Item("fValiddate").ToString.Trim
            ' The class box shows "number|name"; a member with no matching class row gets an empty
            ' name after the bar.
            Me.TxtClass.Text = dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim & "|" & dstmp.Tables(0).Rows(0).Item("fclsname").ToString.Trim
            strClass = dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim
            ' CInt raises an exception if fclsno is empty or not a whole number.
            intClass = CInt(strClass)
            Return True
        End If
    End Function

#End Region


    ''' <summary>
    ''' Rebuilds the package list for strTcbh. Detail rows still valid today are loaded into dsItem,
    ''' an empty table with the same 22 columns is created, and the rows are copied into it by
    ''' calculation type, each type scaling quantities by the consumption amount in TxtConsumeMoney
    ''' or the count in NumericUpDown1. The totals are then recalculated.
    ''' </summary>
    Private Sub showPackageMx()
        ' Each array has 22 slots (0 to 21) in the exact column order of the empty table built
        ' below, because Rows.Add(array) fills the columns by position.
        Dim arrStr(21), arrStr1(21), arrStr2(21), arrStr3(21), arrStr4(21) As String

        Dim dBmoney, dPrice, dCalcRate, dTmpQty, dFactDiscRate, dMinMoney, dMaxMoney, dCalcMoney, dMoney As Double
        Dim dQty As Integer
        Dim I, I2, I3 As Integer
        dBmoney = CDbl(IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim))
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname," & vbCrLf
        ' charindex(fitemtype, list) > 0 tests whether the kind is in the list. For voucher,
        ' points and cash kinds, fprice takes fqty and Fqty takes fcalcrate; for example, a 积分
        ' (points) row with fqty 1 and fcalcrate 500 comes back as price 1 and quantity 500, which
        ' calculate counts as 500 points.
        strSql += "fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fqty else fprice end)," & vbCrLf
        strSql += "Fqty=(case when charindex(fitemtype,'礼品|工时券|代金券|积分|现金')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql += "Fbmoney,Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        ' flimitdate and fyxq are '' when not limited, flimitdate for a fixed date, or today plus
        ' fvaliddays for a variable date; style 120 cut to 10 characters gives yyyy-MM-dd.
        strSql += "Flimittype,Fvaliddays,convert(char(10),(case when fvalidlimit='F' then '' when flimittype='指定日期' then flimitdate " & vbCrLf
        strSql += "when flimittype='可变日期' then dateadd(d,fvaliddays,getdate()) end),120) as flimitdate," & vbCrLf
        strSql += "convert(char(10),(case when fvalidlimit='F' then '' when flimittype='指定日期' then flimitdate " & vbCrLf
        strSql += "when flimittype='可变日期' then dateadd(d,fvaliddays,getdate()) end),120) as fyxq," & vbCrLf
        strSql += " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno " & vbCrLf
        strSql += "from tb_card_packagesetdetail with(nolock)  where Fpackno='" & Replace(strTcbh, "'", "''") & "' and fcmpno='" & Replace(gPara.gstrSSTCODE.Trim, "'", "''") & "' " & vbCrLf
        ' Keeps unlimited rows, variable-date rows, and fixed-date rows whose date is today or
        ' later.
        strSql += "and (fvalidlimit='F' or (fvalidlimit='T' and (flimittype='可变日期' or (flimittype='指定日期' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120))))) " & vbCrLf
        dsItem = GetDataset(strSql)

        ' WHERE 1=2 returns no rows, only the column set, which becomes the grid's table;
        ' fopername is not among these columns, so btnIn_Click adds it.
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fcalcrate else fprice end)," & vbCrLf
        strSql += "Fqty=(case when charindex(fitemtype,'礼品')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql += "   Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        strSql += "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as flimitdate," & vbCrLf
        strSql += " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno," & vbCrLf
        strSql += "(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as fyxq " & vbCrLf
        strSql += "  from tb_card_packagesetdetail with(nolock)  where 1=2 "
        ' dsBindGridItem is replaced here, so every call drops the rows listed before, including
        ' hand-entered ones.
        dsBindGridItem = GetDataset(strSql)

        '项目消费金额计算
        dQty = CInt(IIf(NumericUpDown1.Text.ToString.Trim = "", "0", NumericUpDown1.Text.ToString.Trim))
        '按次
        Dim rows() As DataRow = dsItem.Tables(0).Select("fcalctype='按次'", "fpackno")
        If dQty > 0 Then
            For I = 0 To rows.Length - 1
                arrStr(0) = rows(I).Item("fpackno").ToString.Trim
                arrStr(1) = rows(I).Item("Fitemno").ToString.Trim
                arrStr(2) = rows(I).Item("fitemtype").ToString.Trim
                arrStr(3) = rows(I).Item("Fitemname").ToString.Trim
                arrStr(4) = CDbl(rows(I).Item("Fprice").ToString.Trim).ToString("##0.00").Trim
                ' Per-time rows multiply the quantity, base money, discount money and final money
                ' by the count, but not the price or discount rate; for example, qty 2 with count
                ' 3 gives "6.00".
                arrStr(5) = (CDbl(rows(I).Item("Fqty") * dQty)).ToString("##0.00").Trim
                arrStr(6) = rows(I).Item("Fbmoney") * dQty
                arrStr(7) = rows(I).Item("Fdiscrate")
                arrStr(8) = rows(I).Item("Fdiscmoney") * dQty
                arrStr(9) = rows(I).Item("Famoney") * dQty
                arrStr(10) = rows(I).Item("Fvalidlimit").ToString.Trim
                arrStr(11) = rows(I).Item("Flimittype").ToString.Trim
                arrStr(12) = rows(I).Item("Fvaliddays").ToString.Trim
                arrStr(13) = rows(I).Item("Flimitdate").ToString.Trim
                arrStr(14) = rows(I).Item("Fremark").ToString.Trim
                arrStr(15) = rows(I).Item("fcalctype").ToString.Trim
                arrStr(16) = rows(I).Item("fxgbz").ToString.Trim
                arrStr(17) = rows(I).Item("fminmoney").ToString.Trim
                arrStr(18) = rows(I).Item("fmaxmoney").ToString.Trim
                arrStr(19) = rows(I).Item("fcalcmoney").ToString.Trim
                arrStr(20) = rows(I).Item("fsetno").ToString.Trim
                arrStr(21) = rows(I).Item("fyxq").ToString.Trim
                dsBindGridItem.Tables(0).Rows.Add(arrStr)
                ' The grid is rebound after every added row.
                subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
            Next
        End If

        '范围
        dTmpQty = CDbl(IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim))
        ' The amount is written straight into the filter text; for example, 500 gives
        ' "fcalctype='范围' and 500>=fminmoney and 500<=fmaxmoney". Range rows are copied unchanged.
        Dim rows1() As DataRow = dsItem.Tables(0).Select("fcalctype='范围' and " & dTmpQty & ">=fminmoney and " & dTmpQty & "<=fmaxmoney", "fpackno")
        For I2 = 0 To rows1.Length - 1
            arrStr1(0) = rows1(I2).Item("fpackno").ToString.Trim
            arrStr1(1) = rows1(I2).Item("Fitemno").ToString.Trim
            arrStr1(2) = rows1(I2).Item("fitemtype").ToString.Trim
            arrStr1(3) = rows1(I2).Item("Fitemname").ToString.Trim
            arrStr1(4) = CDbl(rows1(I2).Item("Fprice").ToString.Trim).ToString("##0.00").Trim
            arrStr1(5) = CDbl(rows1(I2).Item("Fqty")).ToString("##0.00").Trim
            arrStr1(6) = rows1(I2).Item("Fbmoney")
            arrStr1(7) = rows1(I2).Item("Fdiscrate")
            arrStr1(8) = rows1(I2).Item("Fdiscmoney")
            arrStr1(9) = rows1(I2).Item("Famoney")
            arrStr1(10) = rows1(I2).Item("Fvalidlimit").ToString.Trim
            arrStr1(11) = rows1(I2).Item("Flimittype").ToString.Trim
            arrStr1(12) = rows1(I2).Item("Fvaliddays").ToString.Trim
            arrStr1(13) = rows1(I2).Item("Flimitdate").ToString.Trim
            arrStr1(14) = rows1(I2).Item("Fremark").ToString.Trim
            arrStr1(15) = rows1(I2).Item("fcalctype").ToString.Trim
            arrStr1(16) = rows1(I2).Item("fxgbz").ToString.Trim
            arrStr1(17) = rows1(I2).Item("fminmoney").ToString.Trim
            arrStr1(18) = rows1(I2).Item("fmaxmoney").ToString.Trim
            arrStr1(19) = rows1(I2).Item("fcalcmoney").ToString.Trim
            arrStr1(20) = rows1(I2).Item("fsetno").ToString.Trim
            arrStr1(21) = rows1(I2).Item("fyxq").ToString.Trim
            dsBindGridItem.Tables(0).Rows.Add(arrStr1)
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '比率
        dCalcMoney = CDbl(IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim))
        ' Rate (比率) rows must also have the amount between fminmoney and fmaxmoney.
        Dim rows2() As DataRow = dsItem.Tables(0).Select("fcalctype='比率' and " & dCalcMoney & ">=fminmoney and " & dCalcMoney & "<=fmaxmoney ", "fpackno")
        For I3 = 0 To rows2.Length - 1
            arrStr2(0) = rows2(I3).Item("fpackno").ToString.Trim
            arrStr2(1) = rows2(I3).Item("Fitemno").ToString.Trim
            arrStr2(2) = rows2(I3).Item("fitemtype").ToString.Trim
            arrStr2(3) = rows2(I3).Item("Fitemname").ToString.Trim
            arrStr2(4) = CDbl(rows2(I3).Item("Fprice").ToString.Trim).ToString("##0.00").Trim
            If arrStr2(2) = "积分" Then
                ' For points, fqty is a percentage of the amount, and \ 1 turns the result into a
                ' whole number by converting to Long; for example, 5 and 333 give 16.65, which
                ' becomes 17, shown as "17.00".
                arrStr2(5) = ((rows2(I3).Item("Fqty").ToString.Trim()) / 100 * dCalcMoney \ 1).ToString("##0.00").Trim
                arrStr2(6) = rows2(I3).Item("Fbmoney")
                arrStr2(7) = rows2(I3).Item("Fdiscrate")
                arrStr2(8) = rows2(I3).Item("Fdiscmoney")
                arrStr2(9) = rows2(I3).Item("Famoney")
            Else
                ' For other kinds, the quantity keeps two decimals, for example 10% of 250 gives
                ' "25.00". Base money is price × quantity, the discount is base × rate / 100, and
                ' the final money is base minus discount; with price 2 and rate 10 that gives 50,
                ' 5 and 45.
                arrStr2(5) = (rows2(I3).Item("Fqty").ToString.Trim() / 100 * dCalcMoney).ToString("##0.00").Trim
                arrStr2(6) = arrStr2(4) * arrStr2(5)
                arrStr2(7) = rows2(I3).Item("Fdiscrate")
                arrStr2(8) = arrStr2(6) * arrStr2(7) / 100
                arrStr2(9) = arrStr2(6) - arrStr2(8)
            End If
            arrStr2(10) = rows2(I3).Item("Fvalidlimit").ToString.Trim
            arrStr2(11) = rows2(I3).Item("Flimittype").ToString.Trim
            arrStr2(12) = rows2(I3).Item("Fvaliddays").ToString.Trim
            arrStr2(13) = rows2(I3).Item("Flimitdate").ToString.Trim
            arrStr2(14) = rows2(I3).Item("Fremark").ToString.Trim
            arrStr2(15) = rows2(I3).Item("fcalctype").ToString.Trim
            arrStr2(16) = rows2(I3).Item("fxgbz").ToString.Trim
            arrStr2(17) = rows2(I3).Item("fminmoney").ToString.Trim
            arrStr2(18) = rows2(I3).Item("fmaxmoney").ToString.Trim
            arrStr2(19) = rows2(I3).Item("fcalcmoney").ToString.Trim
            arrStr2(20) = rows2(I3).Item("fsetno").ToString.Trim
            arrStr2(21) = rows2(I3).Item("fyxq").ToString.Trim
            dsBindGridItem.Tables(0).Rows.Add(arrStr2)
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '按金额
        dMoney = CDbl(IIf(TxtConsumeMoney.Text.ToString.Trim = "", "0", TxtConsumeMoney.Text.ToString.Trim))
        ' Amount (金额) rows need the amount to reach fcalcmoney; dCalcMoney below holds the same
        ' textbox value as dMoney.
        Dim rows3() As DataRow = dsItem.Tables(0).Select("fcalctype='金额' and " & dMoney & ">=fcalcmoney ", "fpackno")
        For I3 = 0 To rows3.Length - 1
            arrStr3(0) = rows3(I3).Item("fpackno").ToString.Trim
            arrStr3(1) = rows3(I3).Item("Fitemno").ToString.Trim
            arrStr3(2) = rows3(I3).Item("fitemtype").ToString.Trim
            arrStr3(3) = rows3(I3).Item("Fitemname").ToString.Trim
            arrStr3(4) = CDbl(rows3(I3).Item("Fprice")).ToString("##0.00").Trim
            If arrStr3(2) = "积分" Then
                ' dCalcMoney \ fcalcmoney counts whole multiples; for example, 1050 and 500 give
                ' 2, and fqty 30 then gives 60 points. An fcalcmoney of 0 passes the filter and
                ' makes \ raise DivideByZeroException.
                arrStr3(5) = ((rows3(I3).Item("Fqty").ToString.Trim() * (dCalcMoney \ rows3(I3).Item("fcalcmoney").ToString.Trim())) \ 1).ToString("##0.00").Trim
                arrStr3(6) = rows3(I3).Item("Fbmoney")
                arrStr3(7) = rows3(I3).Item("Fdiscrate")
                arrStr3(8) = rows3(I3).Item("Fdiscmoney")
                arrStr3(9) = rows3(I3).Item("Famoney")
            Else
                ' Other kinds use the same multiple for the quantity, then work out the money as
                ' rate rows do.
                arrStr3(5) = (rows3(I3).Item("Fqty").ToString.Trim() * (dCalcMoney \ rows3(I3).Item("fcalcmoney").ToString.Trim())).ToString("##0.00").Trim
                arrStr3(6) = arrStr3(4) * arrStr3(5)
                arrStr3(7) = rows3(I3).Item("Fdiscrate")
                arrStr3(8) = arrStr3(6) * arrStr3(7) / 100
                arrStr3(9) = arrStr3(6) - arrStr3(8)
            End If
            arrStr3(10) = rows3(I3).Item("Fvalidlimit").ToString.Trim
            arrStr3(11) = rows3(I3).Item("Flimittype").ToString.Trim
            arrStr3(12) = rows3(I3).Item("Fvaliddays").ToString.Trim
            arrStr3(13) = rows3(I3).Item("Flimitdate").ToString.Trim
            arrStr3(14) = rows3(I3).Item("Fremark").ToString.Trim
            arrStr3(15) = rows3(I3).Item("fcalctype").ToString.Trim
            arrStr3(16) = rows3(I3).Item("fxgbz").ToString.Trim
            arrStr3(17) = rows3(I3).Item("fminmoney").ToString.Trim
            arrStr3(18) = rows3(I3).Item("fmaxmoney").ToString.Trim
            arrStr3(19) = rows3(I3).Item("fcalcmoney").ToString.Trim
            arrStr3(20) = rows3(I3).Item("fsetno").ToString.Trim
            arrStr3(21) = rows3(I3).Item("fyxq").ToString.Trim
            dsBindGridItem.Tables(0).Rows.Add(arrStr3)
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '无设置
        Dim rowsTmp() As DataRow = dsItem.Tables(0).Select("fcalctype=''", "fpackno")
        For I = 0 To rowsTmp.Length - 1
            arrStr4(0) = rowsTmp(I).Item("fpackno").ToString.Trim
            arrStr4(1) = rowsTmp(I).Item("Fitemno").ToString.Trim
            arrStr4(2) = rowsTmp(I).Item("fitemtype").ToString.Trim
            arrStr4(3) = rowsTmp(I).Item("Fitemname").ToString.Trim
            arrStr4(4) = CDbl(rowsTmp(I).Item("Fprice").ToString.Trim).ToString("##0.00").Trim
            arrStr4(5) = CDbl(rowsTmp(I).Item("Fqty")).ToString("##0.00").Trim
            arrStr4(6) = rowsTmp(I).Item("Fbmoney")
            arrStr4(7) = rowsTmp(I).Item("Fdiscrate")
            arrStr4(8) = rowsTmp(I).Item("Fdiscmoney")
            arrStr4(9) = rowsTmp(I).Item("Famoney")
            arrStr4(10) = rowsTmp(I).Item("Fvalidlimit").ToString.Trim
            arrStr4(11) = rowsTmp(I).Item("Flimittype").ToString.Trim
            arrStr4(12) = rowsTmp(I).Item("Fvaliddays").ToString.Trim
            arrStr4(13) = rowsTmp(I).Item("Flimitdate").ToString.Trim
            arrStr4(14) = rowsTmp(I).Item("Fremark").ToString.Trim
            arrStr4(15) = rowsTmp(I).Item("fcalctype").ToString.Trim
            arrStr4(16) = rowsTmp(I).Item("fxgbz").ToString.Trim
            arrStr4(17) = rowsTmp(I).Item("fminmoney").ToString.Trim
            arrStr4(18) = rowsTmp(I).Item("fmaxmoney").ToString.Trim
            arrStr4(19) = rowsTmp(I).Item("fcalcmoney").ToString.Trim
            arrStr4(20) = rowsTmp(I).Item("fsetno").ToString.Trim
            arrStr4(21) = rowsTmp(I).Item("fyxq").ToString.Trim
            dsBindGridItem.Tables(0).Rows.Add(arrStr4)
            subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        Next

        LblRecordCount.Text = "记录数:" & dsBindGridItem.Tables(0).Rows.Count.ToString.Trim
        ' calculate must run before calculate2, because calculate2 reads the "added" boxes that
        ' calculate fills.
        calculate()
        calculate2()
    End Sub
    ''' <summary>
    ''' What the listed package items add to the card, by kind (price × quantity): points, cash,
    ''' labour vouchers and cash vouchers, as the sister forms' calculate2 counts them.
    ''' </summary>
    Private Sub calculate()
        ' dblAdd is indexed in step with arrType; kinds not in arrType, such as 礼品 (gift), add
        ' nothing, and Val turns non-numeric text into 0. For example, a points row of 1 × 500 and
        ' a cash row of 1 × 100 give TxtAddJf 500 and TxtAddJe 100.
        Dim dblAdd(3) As Double
        Dim arrType() As String = {"积分", "现金", "工时券", "代金券"}
        For Each dr As DataRow In dsBindGridItem.Tables(0).Rows
            Dim k As Integer = Array.IndexOf(arrType, dr("fitemtype").ToString.Trim)
            If k >= 0 Then dblAdd(k) += Val(dr("fprice").ToString) * Val(dr("fqty").ToString)
        Next
        TxtAddJf.Text = CStr(dblAdd(0))
        ' The same points figure goes into both the added-points box and the added total-points
        ' box.
        txtAddTotalJf.Text = CStr(dblAdd(0))
        TxtAddJe.Text = CStr(dblAdd(1))
        TxtAddGsq.Text = CStr(dblAdd(2))
        TxtAddDjq.Text = CStr(dblAdd(3))
    End Sub

    ''' <summary>The card's balances after the package: what it holds plus what the items add.</summary>
    Private Sub calculate2()
        ' Val of an empty box is 0, so before a card is loaded the "after" boxes show the added
        ' amounts alone; with a card, 1200 points plus 500 added shows 1700.
        txtTotalJf2.Text = CStr(Val(txtTotalJf.Text) + Val(txtAddTotalJf.Text))
        TxtJf2.Text = CStr(Val(TxtJf.Text) + Val(TxtAddJf.Text))
        TxtJe2.Text = CStr(Val(TxtJe.Text) + Val(TxtAddJe.Text))
        TxtGsq2.Text = CStr(Val(TxtGsq.Text) + Val(TxtAddGsq.Text))
        TxtDjq2.Text = CStr(Val(TxtDjq.Text) + Val(TxtAddDjq.Text))
    End Sub
#Region "读卡、录入与发放"

    ''' <summary>
    ''' Reads the card number from the reader that PIcType names: "T" and "M" use the contact reader
    ''' routines with their own offsets, and "F" uses the contactless reader. The number is then
    ''' loaded, its balances are shown and the device is closed. For any other PIcType, no reader is
    ''' used and strCardno keeps its previous value.
    ''' </summary>
    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        If PIcType = "T" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            strCardno = rd_GetDataRd4428(27, 11, Space(11), "IC卡号")
            ' In VB, comparing a string with Nothing using = is also true for "", so an empty read
            ' counts as a failure.
            If strCardno = Nothing Then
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
            strCardno = rf_ReadText(36)
            ' A contactless read fails on "-1" or on fewer than 11 characters; only the first 11
            ' are kept as the number.
            If strCardno = "-1" Or strCardno.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            strCardno = strCardno.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            strCardno = rd_GetDataRd4442(33, 11, Space(11), "IC卡号")
            If strCardno = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If
        ' The reader supplies the full number, prefix included, which is what get_cardInfo expects
        ' for "ICKH"; the device is closed on both the failure path and the success path.
        If Not get_cardInfo(strCardno, "ICKH") Then
            rf_closeDevice()
            Exit Sub
        End If
        ShowCardBalance()
        rf_closeDevice()
    End Sub

    Private Sub TxtIckh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtIckh.LostFocus
        ' A typed card number (without the prefix) loads the card as reading it does.
        If TxtIckh.ReadOnly Or TxtIckh.Text.Trim = "" Then Exit Sub
        ' When focus moves, Validating runs before LostFocus, so a number that is too short has
        ' already been cleared and this returns without a lookup.
        If get_cardInfo(PIcStart.Trim & TxtIckh.Text.Trim, "ICKH") Then ShowCardBalance()
    End Sub

    Private Sub TxtIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtIckh.Validating
        ' A typed card number must have its full length (without the prefix) to be looked up.
        If TxtIckh.ReadOnly Or TxtIckh.Text.Trim = "" Then Exit Sub
        TxtIckh.Text = QuanJiaoConvert(TxtIckh.Text.Trim)
        ' Only numbers that are too short are rejected, since MaxLength already limits long ones;
        ' with PIcLen 11 and a two-character prefix, 9 characters are required.
        If TxtIckh.Text.Trim.Length < PIcLen - PIcStart.Trim.Length Then
            MsgBox("会员卡号长度必须为" & (PIcLen - PIcStart.Trim.Length).ToString & "!", MsgBoxStyle.Exclamation, "系统提示")
            TxtIckh.Text = ""
            ' e.Cancel is left unset, so focus still leaves; the cleared box then makes LostFocus
            ' return.
            TxtIckh.Focus()
        End If
    End Sub

    Private Sub TxtPzh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.LostFocus
        ' A plate number loads the member card registered to it.
        If TxtPzh.ReadOnly Or TxtPzh.Text.Trim = "" Then Exit Sub
        ' Validated has already run its vehicle lookup on this plate by the time LostFocus fires,
        ' so both lookups run on one change of focus.
        If get_cardInfo(TxtPzh.Text.Trim, "PZH") Then ShowCardBalance()
    End Sub

    ''' <summary>
    ''' Once a card is found: its balances fill the "当前余额" boxes, the card and plate are locked,
    ''' and the item entry opens.
    ''' </summary>
    Private Sub ShowCardBalance()
        ' Balances are read with the full number per kind through GetICMoney; if no member row is
        ' found, txtTotalJf keeps its previous text. Locking the number and plate keeps the list
        ' and the balances tied to this card until BtnCancel_Click.
        Dim strIc As String = PIcStart.Trim & TxtIckh.Text.Trim
        TxtJf.Text = CStr(GetICMoney(strIc, "积分"))
        TxtJe.Text = CStr(GetICMoney(strIc, "现金"))
        TxtGsq.Text = CStr(GetICMoney(strIc, "工时券"))
        TxtDjq.Text = CStr(GetICMoney(strIc, "代金券"))
        For Each dr As DataRow In GetDataset("select fTotalPoint from tb_card_member with(nolock) where fmcardno=@p0 and fcmpno=@p1", strIc, strCmpno).Tables(0).Rows
            txtTotalJf.Text = CStr(Val(dr("fTotalPoint").ToString))
        Next
        calculate()
        calculate2()
        TxtIckh.ReadOnly = True
        TxtPzh.ReadOnly = True
        BtnRead.Enabled = False
        BtnCancel.Enabled = True
        BtnWrite.Enabled = True
        CmbYwType.Enabled = True
        ckbItemType.Enabled = True
        txtXmmc.ReadOnly = False
        txtSl.ReadOnly = False
        dtpjzrq.Enabled = True
        TxtRemark.ReadOnly = False
        btnIn.Enabled = True
        btnDel.Enabled = True
    End Sub

    Private Sub CmbYwType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbYwType.SelectedIndexChanged
        ' Items entered from now on are issued in this business step.
        strYwType = CmbYwType.Text.Trim
    End Sub

    Private Sub ckbItemType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbItemType.SelectedIndexChanged
        ' The kind is the item's name until another one is typed.
        txtXmmc.Text = ckbItemType.Text.Trim
    End Sub

    Private Sub txtSl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSl.KeyPress
        ' Quantities take digits, backspace and one decimal point.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then Exit Sub
        ' Every other key is swallowed, and a second "." is refused; for example, after "12."
        ' another "." is dropped. Pasted text skips this check, which is why Validating also tests
        ' the value.
        e.Handled = Not (e.KeyChar = "." And InStr(txtSl.Text, ".") = 0)
    End Sub

    Private Sub txtSl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSl.Validating
        If txtSl.ReadOnly Then Exit Sub
        txtSl.Text = QuanJiaoConvert(txtSl.Text.Trim)
        ' e.Cancel keeps focus in the box until the text is numeric or empty.
        If txtSl.Text <> "" And Not IsNumeric(txtSl.Text) Then
            MsgBox("输入的数量不合法，请重新输入!", MsgBoxStyle.Exclamation, "系统提示")
            txtSl.Text = ""
            e.Cancel = True
        End If
    End Sub

    Private Sub btnIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIn.Click
        ' Adds the typed item to the list: its business step, kind, name, quantity (for points,
        ' cash and vouchers the amount, at price 1) and the date it is valid until.
        If CmbYwType.Text.Trim = "" Or ckbItemType.Text.Trim = "" Or txtXmmc.Text.Trim = "" Then
            MsgBox("发放环节、项目类别和项目名称不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        ' Val of an empty or non-numeric box is 0, so such input is refused here.
        If Val(txtSl.Text) <= 0 Then
            MsgBox("项目数量必须大于0!", MsgBoxStyle.Exclamation, "系统提示")
            txtSl.Focus()
            Exit Sub
        End If
        ' Only the date parts are compared, so today itself is allowed.
        If dtpjzrq.Value.Date < GetDateTime().Date Then
            MsgBox("有效期不能早于今天!", MsgBoxStyle.Exclamation, "系统提示")
            dtpjzrq.Focus()
            Exit Sub
        End If
        Dim dt As DataTable = dsBindGridItem.Tables(0)
        ' fopername is added once, on the first hand entry; package rows already in the table then
        ' hold DBNull there.
        If Not dt.Columns.Contains("fopername") Then dt.Columns.Add("fopername")
        Dim dr As DataRow = dt.NewRow
        For Each col As DataColumn In dt.Columns
            ' Every column is pre-filled with 0 or "" so the new row has no DBNull values.
            If col.DataType IsNot GetType(String) Then dr(col) = 0 Else dr(col) = ""
        Next
        dr("fitemtype") = ckbItemType.Text.Trim
        dr("fitemname") = txtXmmc.Text.Trim
        ' Price is 1 and quantity, base money and final money all equal the amount, so calculate
        ' counts it at face value; for example, a 代金券 (cash voucher) of 200 adds 200 to TxtAddDjq.
        dr("fprice") = 1
        dr("fqty") = Val(txtSl.Text)
        dr("fbmoney") = Val(txtSl.Text)
        dr("famoney") = Val(txtSl.Text)
        dr("fvalidlimit") = "是"
        dr("flimittype") = "指定日期"
        dr("flimitdate") = Format(dtpjzrq.Value, "yyyy-MM-dd")
        dr("fyxq") = Format(dtpjzrq.Value, "yyyy-MM-dd")
        dr("fremark") = TxtRemark.Text.Trim
        dr("fopername") = CmbYwType.Text.Trim
        dt.Rows.Add(dr)
        subBindGrid(DgvTcxs, dt)
        LblRecordCount.Text = "记录数:" & dt.Rows.Count.ToString
        calculate()
        calculate2()
        ' Only the name and quantity are cleared; the step, kind, date and remark stay for the
        ' next item.
        txtXmmc.Text = ""
        txtSl.Text = ""
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' Takes the selected item off the list.
        If DgvTcxs.CurrentRow Is Nothing Then Exit Sub
        ' Delete only marks the row, and AcceptChanges then removes it, so Rows.Count and
        ' calculate no longer see it; reading the fields of a row that is still marked deleted
        ' raises an exception.
        CType(DgvTcxs.CurrentRow.DataBoundItem, DataRowView).Row.Delete()
        dsBindGridItem.Tables(0).AcceptChanges()
        LblRecordCount.Text = "记录数:" & dsBindGridItem.Tables(0).Rows.Count.ToString
        calculate()
        calculate2()
    End Sub

    Private Sub DgvTcxs_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvTcxs.CellDoubleClick
        ' An item double-clicked before issuing goes back into the entry boxes to be changed and
        ' entered again.
        If e.RowIndex < 0 Or Not btnIn.Enabled Then Exit Sub
        Dim dr As DataRow = CType(DgvTcxs.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' A DBNull fopername on a package row gives "" through ToString.
        If dr.Table.Columns.Contains("fopername") Then CmbYwType.Text = dr("fopername").ToString
        ckbItemType.Text = dr("fitemtype").ToString
        txtXmmc.Text = dr("fitemname").ToString
        txtSl.Text = dr("fqty").ToString
        If IsDate(dr("fyxq")) Then dtpjzrq.Value = CDate(dr("fyxq"))
        TxtRemark.Text = dr("fremark").ToString
        ' Setting CurrentCell makes this row the CurrentRow, which is the row btnDel_Click
        ' removes.
        DgvTcxs.CurrentCell = DgvTcxs.Rows(e.RowIndex).Cells(e.ColumnIndex)
        btnDel_Click(Nothing, Nothing)
    End Sub

    Private Sub BtnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWrite.Click
        ' Issues the listed items: one operation row, each item into the card's items and their
        ' flow, the member's balances after the issue, then the same balances onto the card.
        Dim strIc As String = PIcStart.Trim & TxtIckh.Text.Trim
        Dim dtNow As Date = GetDateTime()
        ' An empty list stops here before a bill number is taken.
        If dsBindGridItem.Tables(0).Rows.Count = 0 Then
            MsgBox("套餐发放明细为空，不可以保存！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        If MsgBox("确认发放" & dsBindGridItem.Tables(0).Rows.Count.ToString & "项明细吗?", MsgBoxStyle.Question + vbYesNo + vbDefaultButton2, "系统提示") = MsgBoxResult.No Then Exit Sub
        ' The stored balances are the "after" figures, absolute values rather than increments,
        ' taken from the boxes calculate2 filled.
        dblNowPoint = Val(TxtJf2.Text)
        dblNowMoney = Val(TxtJe2.Text)
        dblNowGsMoney = Val(TxtGsq2.Text)
        dblNowDjMoney = Val(TxtDjq2.Text)
        dblNowTotalPoint = Val(txtTotalJf2.Text)
        ' The bill number is created before the transaction starts, and the same number ties the
        ' operation row to every item row.
        strHyCzDjh = F_CreatMaxDjh("储值登记")
        Try
            subBeginTransaction()
            strSql = "insert into Tb_card_operate(fmcardno,Foperno,Fopertype,Fdate,Fuser,fcmpno,fvaliddate,fclsno,fmoney,fknmoney,fgsmoney,fdjmoney,fpoint,fremark,fdpstType)"
            ' fmoney is the cash added (after minus before) and fknmoney the cash after; for
            ' example, 100 before and 300 after store 200 and 300.
            subExcuteSQL(strSql & " values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,'储值')", strIc, strHyCzDjh, strYwType, dtNow, strUser, strCmpno, strValidate, intClass, dblNowMoney - Val(TxtJe.Text), dblNowMoney, dblNowGsMoney, dblNowDjMoney, dblNowPoint, TxtRemark.Text.Trim)
            For Each dr As DataRow In dsBindGridItem.Tables(0).Rows
                ' @p5 fills Fqty, Fbmoney and Famoney alike. Every item is stored as limited to a
                ' fixed date, using its fyxq, and @p10 and @p11 (time and operator) only appear in
                ' the flow insert.
                Dim values() As Object = {strHyCzDjh, strIc, dr("fitemtype"), dr("fitemname"), Val(dr("fprice").ToString), Val(dr("fqty").ToString), dr("fremark"), strCmpno, dr("fyxq"), dr("fopername"), dtNow, gPara.gstrUserName.Trim}
                strSql = "Fdjh,Fmcardno,Fitemtype,Fitemname,Fprice,Fqty,Fbmoney,Famoney,Fremark,Fcmpno,Fvalidlimit,flimittype,Flimitdate,fopername"
                subExcuteSQL("insert into tb_card_itemdetail(" & strSql & ") values(@p0,@p1,@p2,@p3,@p4,@p5,@p5,@p5,@p6,@p7,'T','指定日期',@p8,@p9)", values)
                subExcuteSQL("insert into tb_card_itemdetail_flow(" & strSql & ",fconsumetime,fczy,fconsumetype) values(@p0,@p1,@p2,@p3,@p4,@p5,@p5,@p5,@p6,@p7,'T','指定日期',@p8,@p9,@p10,@p11,'储值')", values)
            Next
            ' Overwrites the member's balances with the "after" values rather than adding to them.
            subExcuteSQL("update tb_card_member set fpoint=@p0,fgsmoney=@p1,fdjmoney=@p2,fmoney=@p3,fTotalPoint=@p4 where fmcardno=@p5 and fcmpno=@p6", dblNowPoint, dblNowGsMoney, dblNowDjMoney, dblNowMoney, dblNowTotalPoint, strIc, strCmpno)
            subEndTransaction()
            ' Disabled as soon as the database part succeeds, so a card write that fails below
            ' cannot lead to the items being issued twice from this screen.
            BtnWrite.Enabled = False
        Catch ex As Exception
            ' On any exception, the message is shown and the card is not written.
            MsgBox("套餐发放失败!" & ex.Message, MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End Try

        ' Card values are the amounts × 100 as text; for example, 12.5 becomes "1250".
        strWritePoint = CStr(dblNowPoint * 100)
        strWriteGSQ = CStr(dblNowGsMoney * 100)
        strWriteDJQ = CStr(dblNowDjMoney * 100)
        strWriteMoney = CStr(dblNowMoney * 100)
        ' Contact type "T" writes four 8-wide fields at offsets 120 to 144, one per balance; the
        ' first failure stops the rest without a message here.
        If PIcType = "T" Then
            If IcDevice_Prepare() = False Then Exit Sub
            rd_beep(10)
            If Not rd_swr4428("PP", 120, 8, strWritePoint, "积分") Then Exit Sub
            If Not rd_swr4428("PP", 128, 8, strWriteGSQ, "工时券") Then Exit Sub
            If Not rd_swr4428("PP", 136, 8, strWriteDJQ, "代金券") Then Exit Sub
            If Not rd_swr4428("PP", 144, 8, strWriteMoney, "储值金额") Then Exit Sub
        ElseIf PIcType = "F" Then
            If dev_init() = False Or m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            dev_beep(10)
            ' The non-short-circuit And attempts all four writes even after one fails; any failure
            ' gives one message.
            If Not (rf_WriteText(45, strWritePoint) And rf_WriteText(48, strWriteGSQ) And rf_WriteText(49, strWriteDJQ) And rf_WriteText(50, strWriteMoney)) Then
                MsgBox("IC卡写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
        ElseIf PIcType = "M" Then
            If IcDevice_Prepare() = False Then Exit Sub
            rd_beep(10)
            ' Type "M" writes the same four values at offsets 126 to 150, 8 apart.
            If Not rd_swr4442("PP", 126, 8, strWritePoint, "积分") Then Exit Sub
            If Not rd_swr4442("PP", 134, 8, strWriteGSQ, "工时券") Then Exit Sub
            If Not rd_swr4442("PP", 142, 8, strWriteDJQ, "代金券") Then Exit Sub
            If Not rd_swr4442("PP", 150, 8, strWriteMoney, "储值金额") Then Exit Sub
        End If
        ' For PIcType "C", or any other type, no card is written and success is reported straight
        ' away.
        MsgBox("套餐发放成功!", MsgBoxStyle.Information, "系统提示")

        BtnWrite.Enabled = False
        BtnPrint.Enabled = True
        btnPrint_dj.Enabled = True
        CmbYwType.Enabled = False
        ckbItemType.Enabled = False
        txtXmmc.ReadOnly = True
        txtSl.ReadOnly = True
        dtpjzrq.Enabled = False
        TxtRemark.ReadOnly = True
        btnIn.Enabled = False
        btnDel.Enabled = False
        ' The device is closed on the success path whatever the reader type.
        rf_closeDevice()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Clears the card and the list for the next card.
        For Each txt As TextBox In New TextBox() {TxtIckh, TxtPzh, TxtDph, TxtCllx, TxtKhmc, TxtLxr, TxtLxdh, Txtmobile, TxtClass, txtfksm, txtXmmc, txtSl, TxtRemark, _
                TxtJf, TxtJe, TxtGsq, TxtDjq, txtTotalJf, TxtJf2, TxtJe2, TxtGsq2, TxtDjq2, txtTotalJf2, TxtAddJf, TxtAddJe, TxtAddGsq, TxtAddDjq, txtAddTotalJf}
            txt.Text = ""
        Next
        ' The bill number is cleared, so a later print has none.
        strHyCzDjh = ""
        ' Clearing the rows keeps the table and its fopername column; showPackageMx is not called
        ' again, so the next card starts with an empty list.
        dsBindGridItem.Tables(0).Rows.Clear()
        subBindGrid(DgvTcxs, dsBindGridItem.Tables(0))
        LblRecordCount.Text = "记录数:"
        TxtIckh.ReadOnly = False
        TxtPzh.ReadOnly = False
        BtnRead.Enabled = True
        BtnCancel.Enabled = False
        BtnWrite.Enabled = False
        BtnPrint.Enabled = False
        btnPrint_dj.Enabled = False
        CmbYwType.Enabled = False
        ckbItemType.Enabled = False
        txtXmmc.ReadOnly = True
        txtSl.ReadOnly = True
        dtpjzrq.Enabled = False
        TxtRemark.ReadOnly = True
        btnIn.Enabled = False
        btnDel.Enabled = False
        BtnRead.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub btnKnls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnls.Click
        ' Opens frmIcTcls with the full card number, prefix included, and waits for it to close.
        If TxtIckh.Text.Trim = "" Then Exit Sub
        Dim frm As New frmIcTcls(PIcStart.Trim & TxtIckh.Text.ToString.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnLsmx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLsmx.Click
        ' The member's record with its history, read-only.
        If TxtIckh.Text.Trim = "" Then Exit Sub
        Dim frm As New FrmIcDetail(PIcStart.Trim & TxtIckh.Text.Trim, "LOOK")
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPrint.Click, btnPrint_dj.Click
        ' 打印 prints the voucher, 打印小票 the receipt-printer layout; both get the bill, the card and
        ' its balances before, added and after.
        If DgvTcxs.Rows.Count = 0 Then
            MsgBox("没有发放明细,不能打印!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        Dim report As New FastReport.Report
        ' The layout is chosen by which button raised the event: the small-receipt file for
        ' btnPrint_dj, the voucher file otherwise.
        report.Load(Application.StartupPath & IIf(sender Is btnPrint_dj, "\fastreport\fst_tcff_xp.frx", "\fastreport\fst_tcff.frx"))
        ' names and values are paired by index, 20 entries each, so a new parameter needs an entry
        ' at the same position in both arrays.
        Dim names() As String = {"strTitle", "strHead", "strjsr", "strIckh", "strXsrq", "strXsdh", "strFfhj", "strBzsm", "dblKnjf", "dblGsq", "dblDjq", "dblJe", "dblKnjf1", "dblGsq1", "dblDjq1", "dblJe1", "dblKnjf2", "dblGsq2", "dblDjq2", "dblJe2"}
        Dim values() As String = {"套餐发放凭证", gPara.gstrSSTNAME.Trim, gPara.gstrUserName.Trim, TxtIckh.Text.Trim, GetDateTime().ToString.Trim, strHyCzDjh, strYwType, TxtRemark.Text.Trim, _
            TxtJf.Text.Trim, TxtGsq.Text.Trim, TxtDjq.Text.Trim, TxtJe.Text.Trim, TxtAddJf.Text.Trim, TxtAddGsq.Text.Trim, TxtAddDjq.Text.Trim, TxtAddJe.Text.Trim, TxtJf2.Text.Trim, TxtGsq2.Text.Trim, TxtDjq2.Text.Trim, TxtJe2.Text.Trim}
        For i As Integer = 0 To names.Length - 1
            ' If setting a parameter fails, it is set to "" instead and printing goes on.
            Try : report.SetParameterValue(names(i), values(i)) : Catch ex As Exception : report.SetParameterValue(names(i), "") : End Try
        Next
        ' The preview is shown modally, and the report is only disposed after it closes.
        report.Show(True)
        report.Dispose()
    End Sub

#End Region

End Class
