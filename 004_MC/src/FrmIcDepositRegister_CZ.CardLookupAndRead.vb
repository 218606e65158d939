' Finds a member card from a card reader, a typed card number or a typed plate number, checks it,
' and loads it into the deposit form. Every path ends in get_cardInfo. It queries the card row and
' rejects cards that are missing, not in the normal state, or expired. It then fills the text
' boxes and the shared fields strClass, intClass, strValidate and strCxdl, and sets strSuccFlag,
' which the LostFocus handlers read instead of the return value. After a successful load, the
' callers call getCardPointAndMoney, make the card number and plate boxes read-only so a later
' focus change does not reload, and run CmbYwType_SelectedIndexChanged directly. Card numbers are
' matched in fmcardno with the PIcStart prefix and shown in TxtIckh without it.
Partial Public Class FrmIcDepositRegister_CZ
    Inherits FormBasePage

    ''' <summary>
    ''' strFlag "ICKH" looks the card up by fmcardno, so strCardPara must already carry the PIcStart
    ''' prefix; any other flag looks it up by fpzh. The function returns True only after the row
    ''' passes the state and validity checks.
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String) As Boolean

        Dim strValiddate As String
        ' Set to T on every call. Each rejection below sets F before returning, so callers can
        ' read the outcome from strSuccFlag.
        strSuccFlag = "T"

        '得到卡基本资料
        If strFlag = "ICKH" Then
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf
            strSql += "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf
            strSql += "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf
            strSql += "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname " & vbCrLf
            strSql += "from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            ' Single quotes in the input are doubled. strCmpno limits the match to the current
            ' company, and the class join also matches fcmpno, so a class number used by several
            ' companies resolves to this company's class name.
            strSql = strSql & " where a.fmcardno='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & strCmpno & "'"
        Else
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf
            strSql += "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf
            strSql += "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf
            strSql += "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname  " & vbCrLf
            strSql += " from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno "
            strSql = strSql & " where a.fPZH='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & strCmpno & "'"
        End If

        dstmp = GetDataset(strSql)

        ' On each failure the typed box is cleared and focused so the user can enter another
        ' value.
        If strFlag = "PZH" Then
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtPzh.Text = ""
                TxtPzh.Focus()
                strSuccFlag = "F"
                MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            End If

            '检查卡的状态(是否可读卡)
            strState = dstmp.Tables(0).Rows(0)("fstate").ToString.Trim()
            ' Any state other than 正常 blocks the card. The message strips the first
            ' PIcStart.Trim.Length characters from fmcardno so the number appears as the user sees
            ' it.
            If strState <> "正常" Then
                TxtPzh.Text = ""
                TxtPzh.Focus()
                strSuccFlag = "F"
                MsgBox("该卡" & dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
        End If

        If strFlag = "ICKH" Then
            '检查结果集
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtIckh.Text = ""
                TxtIckh.Focus()
                strSuccFlag = "F"
                ' strCardPara still has the prefix here, so it is cut off again for the message.
                MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            End If


            '检查卡的状态(是否可读卡)
            strState = dstmp.Tables(0).Rows(0)("fstate").ToString.Trim()
            If strState <> "正常" Then
                TxtIckh.Text = ""
                TxtIckh.Focus()
                strSuccFlag = "F"
                MsgBox("该卡" & dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
        End If


        strValiddate = String.Empty
        strValiddate = dstmp.Tables(0).Rows(0)("fvaliddate").ToString.Trim
        ' Both dates are formatted as yyyy-MM-dd, so plain string comparison orders them by day. A
        ' card whose validity day equals today compares equal and still passes; only a strictly
        ' earlier day is rejected.
        If Format(CDate(strValiddate), "yyyy-MM-dd") < Format(GetDateTime, "yyyy-MM-dd") Then
            strSuccFlag = "F"
            MsgBox("该卡[" & dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "]已于" & Format(CDate(strValiddate), "yyyy-MM-dd") & "过期!", MsgBoxStyle.Critical, "系统提示")
            Return False
        Else
            '显示卡资料
            TxtIckh.Text = dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)   '卡号
            TxtPzh.Text = dstmp.Tables(0).Rows(0)("fpzh").ToString.Trim
            TxtDph.Text = dstmp.Tables(0).Rows(0)("fdph").ToString.Trim
            TxtCllx.Text = dstmp.Tables(0).Rows(0)("fcllx").ToString.Trim
            TxtKhmc.Text = dstmp.Tables(0).Rows(0)("fkhmc").ToString.Trim
            TxtLxr.Text = dstmp.Tables(0).Rows(0)("flxr").ToString.Trim
            TxtLxdh.Text = dstmp.Tables(0).Rows(0)("flxdh").ToString.Trim
            Txtmobile.Text = dstmp.Tables(0).Rows(0)("fmobile").ToString.Trim
            strValidate = dstmp.Tables(0).Rows(0)("fValiddate").ToString.Trim
            ' TxtClass shows "number|name". The name part is empty when the left join finds no
            ' class row.
            TxtClass.Text = dstmp.Tables(0).Rows(0)("fclsno").ToString.Trim + "|" + dstmp.Tables(0).Rows(0)("fclsname").ToString.Trim
            strClass = dstmp.Tables(0).Rows(0)("fclsno").ToString.Trim
            intClass = CInt(strClass)
            '从车辆表取出储值信息
            dstmp = GetDataset("select fcrmcxdl from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx where fcllx='" & Replace(TxtCllx.Text.ToString.Trim, "'", "''") & "'")
            ' When no tb_cllx row matches, strCxdl keeps the value it already had.
            If dstmp.Tables(0).Rows.Count > 0 Then
                strCxdl = dstmp.Tables(0).Rows(0)("fcrmcxdl").ToString.Trim
            End If

            Return True
        End If
    End Function

    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        ' PIcType selects the reader. T and M use the contact reader with the 4428 and 4442 read
        ' routines and different arguments; F uses the contactless reader.
        If PIcType = "T" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            Call rd_beep(10)
            ' The 11-space buffer is handed to the read routine. Nothing coming back means the
            ' card could not be read.
            strCardno = Space(11)
            strCardno = rd_GetDataRd4428(27, 11, strCardno, "IC卡号")
            If strCardno = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

        ElseIf PIcType = "F" Then

            If dev_init() = False Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                ' Once the contactless device has been opened, it is closed on every failure.
                Call rf_closeDevice()
                Exit Sub
            End If

            strCardno = rf_ReadText(36)
            ' The text read must have at least 11 characters after trimming, and only its first 11
            ' are kept. For example, a longer block yields its leading 11 characters, trimmed
            ' again.
            If strCardno = "-1" Or strCardno.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Call rf_closeDevice()
                Exit Sub
            End If
            strCardno = strCardno.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            '兼容对于接触式的M1卡
            If IcDevice_Prepare() = False Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            Call rd_beep(10)
            strCardno = Space(11)
            strCardno = rd_GetDataRd4442(33, 11, strCardno, "IC卡号")
            If strCardno = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ' The number read from the card is looked up as is, whereas TxtIckh_LostFocus prepends
        ' PIcStart to typed digits. rf_closeDevice is called here and at the end whatever PIcType
        ' is.
        If get_cardInfo(strCardno, "ICKH") = False Then
            Call rf_closeDevice()
            Exit Sub
        End If


        ' Class 0 only produces a warning; loading continues.
        If strClass.ToString.Trim = "0" Then
            MsgBox("该卡是礼品卡,只可以发[工时券]和[代金券]！", MsgBoxStyle.Exclamation, "系统提示")
        End If

        '获取可用储值和积分
        Call getCardPointAndMoney()
        ' The movement grid is filled from the number exactly as it was read.
        Call bindDgvTcxs(strCardno)

        TxtIckh.ReadOnly = True
        TxtPzh.ReadOnly = True
        BtnLookPackage.Enabled = True
        BtnRead.Enabled = False
        BtnCancel.Enabled = True
        BtnWrite.Enabled = True

        '只读
        TxtDjh.ReadOnly = True
        NumericUpDown1.Enabled = False
        CmbYwType.Enabled = True
        TxtConsumeMoney.ReadOnly = True
        ' Called directly so the handler's logic runs for the current selection without the user
        ' changing it.
        CmbYwType_SelectedIndexChanged(Nothing, Nothing)
        TxtRemark.ReadOnly = False
        TxtFfdj.ReadOnly = True

        Call rf_closeDevice()

        ' When strMyFlag is T, BtnOK is enabled in place of BtnWrite.
        If strMyFlag = "T" Then
            BtnWrite.Enabled = False
            BtnOK.Enabled = True
        End If

        btnMx.Enabled = True
        cmbPackage.Enabled = True
    End Sub

    Private Sub TxtPzh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.LostFocus
        ' A read-only box means a card is already loaded, so losing focus must not reload it.
        If TxtPzh.ReadOnly = True Then Exit Sub
        If Not TxtPzh.Text.ToString.Trim = "" Then     '允许牌照为空
            ' The return value is ignored; strSuccFlag, reset inside get_cardInfo, tells whether
            ' the load failed.
            get_cardInfo(TxtPzh.Text.ToString.Trim, "PZH")
            If strSuccFlag = "F" Then Exit Sub

            '获取可用储值和积分
            Call getCardPointAndMoney()

            '按钮设置
            BtnRead.Enabled = False
            BtnCancel.Enabled = True

            '只读
            TxtPzh.ReadOnly = True
            TxtIckh.ReadOnly = True

            TxtRemark.ReadOnly = False
            ' The type is set to 维修保养 before the handler runs, so a typed lookup always starts
            ' from that type.
            CmbYwType.Text = "维修保养"
            CmbYwType_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub TxtIckh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtIckh.LostFocus
        If TxtIckh.ReadOnly = True Then Exit Sub

        If Not TxtIckh.Text.ToString.Trim.Trim = "" Then
            ' Typed digits lack the prefix, so PIcStart is added before the lookup to match
            ' fmcardno.
            get_cardInfo(PIcStart.Trim + TxtIckh.Text.ToString.Trim, "ICKH")
            If strSuccFlag = "F" Then Exit Sub

            '获取可用储值和积分
            Call getCardPointAndMoney()

            '按钮设置
            BtnRead.Enabled = False
            BtnCancel.Enabled = True
            TxtIckh.ReadOnly = True
            TxtPzh.ReadOnly = True
            TxtIckh.ReadOnly = True
            TxtPzh.ReadOnly = True
            TxtRemark.ReadOnly = False
            CmbYwType.Text = "维修保养"
            CmbYwType_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnExit.Click
        ' fTree's list view is rebound before this form closes and is disposed.
        fTree.BindListView()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnKnls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnls.Click
        Dim frm As frmIcTcls

        If TxtIckh.Text.Trim = "" Then Exit Sub
        ' frmIcTcls receives the full card number with the prefix. Nothing happens when no card
        ' number has been entered.
        frm = New frmIcTcls(PIcStart.Trim & TxtIckh.Text.ToString.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The card's cash movements (deposits with what was given with them, and spending), as
    ''' frmIChycz lists them in the same grid.
    ''' </summary>
    Private Sub bindDgvTcxs(ByVal cardNo As String)
        Dim dsGrid As DataSet
        Try
            ' Temp tables live for the session, and SELECT INTO fails when the table already
            ' exists, so both are dropped before each rebuild.
            DropTable("#temp_card_itemdetail1")
            DropTable("#temp_card_itemdetail2")

            ' First set: cash rows that are pre-deposits (fitemname 预充值) or spending (fconsumetype
            ' 消费). Only rows with a document number are kept, because fdjh is the join key below.
            strSql = " select fdjh,fconsumetype,fqty,fconsumetime,fremark  into #temp_card_itemdetail1  from tb_card_itemdetail_flow  " & vbCrLf
            strSql += " where fitemtype='现金'  and(fitemname='预充值' or fconsumetype='消费') " & vbCrLf
            strSql &= " and fmcardno='" & cardNo.Replace("'", "''") & "' and isnull(fdjh,'')<>''  " & vbCrLf
            strSql += " order by fconsumetype,fconsumetime " & vbCrLf
            ' If either build step fails, the method returns without touching the grid.
            If Not ExecuteSQLCommand(strSql) Then Exit Sub

            ' Second set: the other cash 储值 rows, which hold the amounts given with a deposit
            ' under the same document number.
            strSql = " select fdjh,fconsumetype,fqty,fconsumetime,fremark into #temp_card_itemdetail2 from tb_card_itemdetail_flow  " & vbCrLf
            strSql &= " where fitemtype='现金' and fconsumetype='储值' and fitemname<>'预充值' and fmcardno='" & cardNo.Replace("'", "''") & "' and isnull(fdjh,'')<>'' " & vbCrLf
            strSql += " order by fconsumetype,fconsumetime " & vbCrLf
            If Not ExecuteSQLCommand(strSql) Then Exit Sub

            ' Each first-set row gets fzsje from the second-set row with the same fdjh, or 0.00
            ' when there is none. For example, a deposit document with fqty 1000 and a matching 储值
            ' row of 200 shows 1000 and 200, while a spending row shows 0.00. If several rows
            ' match, the first-set row repeats once per match.
            strSql = " select  a.fdjh,a.fconsumetype,a.fqty,isnull(b.fqty,0.00) as fzsje,a.fconsumetime,a.fremark " & vbCrLf
            strSql += " from #temp_card_itemdetail1 a left join #temp_card_itemdetail2 b on a.fdjh=b.fdjh  " & vbCrLf
            strSql += " order by a.fconsumetype,a.fconsumetime desc" & vbCrLf

            dsGrid = GetDataset(strSql)
            ' With no rows the grid is not rebound and keeps what it showed before. An exception
            ' likewise leaves the grid untouched and shows no message.
            If dsGrid.Tables(0).Rows.Count = 0 Then
                Exit Sub
            Else
                subBindGrid(DgvTcxs, dsGrid.Tables(0))
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
