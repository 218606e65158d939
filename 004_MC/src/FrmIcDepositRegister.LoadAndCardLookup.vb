' Runs the first half of a member-card deposit form. It sets the form up on load, then finds one
' member card in one of three ways: by reading a physical IC card, by typing a card number, or by
' typing a plate number. All three paths call get_cardInfo, which queries tb_card_member, rejects
' cards that are missing, not in the normal state or expired, fills the customer boxes and sets
' the shared fields strClass, intClass, strValidate and strCxdl. After a successful lookup, the
' caller runs getCardPointAndMoney, makes the card and plate boxes read-only and fires
' CmbYwType_SelectedIndexChanged. Because the boxes are then locked, the focus handlers skip any
' further lookup. Before that, the plate box resolves a vehicle through TxtPzh_Validated, and
' frmLookCl serves as the picker whenever a choice is needed.
Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage

    Private Sub FrmIcDepositRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ds As DataSet
        Dim strData As String

        ' A session under this one user name cannot use the form at all: the whole form is
        ' disabled and none of the setup below runs.
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        ' Builds "|name1|name2..." from every user in sys_user. The query below uses this list in
        ' place of an empty fsuitablePerson.
        strData = ""
        ds = GetDataset("select fname from sys_user with(nolock)")
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            strData = strData & "|" & ds.Tables(0).Rows(i).Item("fname").ToString.Trim
        Next
        ' Keeps only the operations whose pipe-separated fsuitablePerson list contains the current
        ' user, and an empty list counts as every user. Example: user b with fsuitablePerson "a|c"
        ' gives "|a|c|", which does not contain "|b|", so the row is dropped. With an empty list
        ' the searched text becomes "||a|b|", which does contain "|b|", so the row is kept.
        strSql = " select fopername from tb_card_operation with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' " & vbCrLf
        strSql = strSql & " and charindex('|" & gPara.gstrUserName.Trim.Replace("'", "''") & "|'," & vbCrLf
        strSql = strSql & " '|' + case when fsuitablePerson='' then '" & strData.Replace("'", "''") & "' else fsuitablePerson end + '|' )>0 order by fno " & vbCrLf

        subAddCmb(strSql, CmbYwType, False)

        ' With auto-generation off, the grid shows only the designer columns, and each is bound by
        ' name below. A field renamed in the package query must be renamed here too, or its column
        ' stays blank.
        DgvTcxs.AutoGenerateColumns = False
        Colxh.DataPropertyName = "fno"
        Coltcbh.DataPropertyName = "fpackno"
        Colxmbh.DataPropertyName = "Fitemno"
        Colxmlb.DataPropertyName = "Fitemtype"
        Colxmmc.DataPropertyName = "Fitemname"
        Coldj.DataPropertyName = "fprice"
        Colxmsl.DataPropertyName = "Fqty"
        Colzqje.DataPropertyName = "Fbmoney"
        Colyhbl.DataPropertyName = "Fdiscrate"
        Colyhje.DataPropertyName = "Fdiscmoney"
        Colzhje.DataPropertyName = "Famoney"
        Colyxqxz.DataPropertyName = "Fvalidlimit"
        collimittype.DataPropertyName = "flimittype"
        Colvaliddays.DataPropertyName = "fvaliddays"
        Colxfjzrq.DataPropertyName = "Flimitdate"
        Colbzsm.DataPropertyName = "Fremark"
        Colcalctype.DataPropertyName = "fcalctype"
        Colxgbz.DataPropertyName = "fxgbz"
        Colminmoney.DataPropertyName = "fminmoney"
        Colmaxmoney.DataPropertyName = "fmaxmoney"
        Colcalcmoney.DataPropertyName = "fcalcmoney"
        Colsetno.DataPropertyName = "fsetno"
        colYxq.DataPropertyName = "fyxq"
        colCyjflj.DataPropertyName = "fisTotalPoint"
        colSel.DataPropertyName = "fsel"

        ' strMyFlag is set to "F" just before the test, so the Else branch is the one that runs:
        ' BtnOK and BtnCommit are hidden and TxtFfdj is locked. BtnRead_Click tests the same field
        ' again later.
        strMyFlag = "F"
        If strMyFlag = "T" Then
            BtnOK.Visible = True
            BtnCommit.Visible = True
            TxtFfdj.Enabled = True
            Label10.Visible = True
            TxtFfdj.Visible = True
        Else
            BtnOK.Visible = False
            BtnCommit.Visible = False
            TxtFfdj.Enabled = False
            TxtFfdj.ReadOnly = True
        End If

        ' In mode "C" the read button is hidden, and the card box is widened into the freed space
        ' so the layout keeps its width.
        If PIcType = "C" Then ''如果是用测试功能则隐藏
            BtnRead.Visible = False
            TxtIckh.Width = TxtIckh.Width + BtnRead.Width
            BtnWrite.Text = "发放"
        End If

        ' Stored card numbers are PIcStart followed by the typed part, so the user may type only
        ' the remaining PIcLen minus prefix-length characters. For example, an 11-character total
        ' with a two-character prefix leaves 9.
        TxtIckh.MaxLength = PIcLen - PIcStart.Length

    End Sub

    Private Sub TxtPzh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPzh.KeyDown

        If TxtPzh.ReadOnly Then
            Exit Sub
        End If

        ' The text passes through QuanJiaoConvert on every key press, not only on F2, so strPzh
        ' always holds the converted, trimmed plate.
        TxtPzh.Text = QuanJiaoConvert(TxtPzh.Text.Trim)
        strPzh = TxtPzh.Text.Trim
        Dim frmLcl As frmLookCl
        Try
            If e.KeyValue = Keys.F2 And TxtPzh.ReadOnly = False Then
                ' F2 opens the vehicle picker seeded with the current text. The chosen plate is
                ' read back from PWTSH after the dialog closes, and Validated is called by hand to
                ' fill the vehicle boxes from it.
                frmLcl = New frmLookCl(strPzh, "", "F", "")
                frmLcl.ShowDialog()
                frmLcl.Dispose()
                strPzh = PWTSH
                TxtPzh.Text = strPzh
                TxtPzh_Validated(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub TxtPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.Validated
        Dim ds As DataSet
        Dim frmLcl As frmLookCl

        If TxtPzh.ReadOnly Then
            Exit Sub
        End If

        If TxtPzh.Text.Trim <> "" Then
            TxtPzh.Text = QuanJiaoConvert(TxtPzh.Text.Trim)
            strSql = "select fdph,ffdjh,fcllx,convert(char(10),flzrq,120) as flzrq,fkhmc,flxr,flxdz,flxdh,fdhqh,fmobile,fyb " & vbCrLf
            ' A LIKE with leading and trailing wildcards matches partial plates. This is why more
            ' than one row can come back. When the exact plate exists, only that plate is returned.
            Me.strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh like '%" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "%'"
            Me.strSql = strSql & " and (fpzh='" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "' or not exists(select 1 from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh='" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "'))"
            ds = GetDataset(strSql)
            ' Exactly one matching vehicle fills the vehicle boxes straight away.
            If ds.Tables(0).Rows.Count = 1 Then
                TxtDph.Text = ds.Tables(0).Rows(0).Item("fdph").ToString.Trim
                TxtCllx.Text = ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                TxtKhmc.Text = ds.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
                TxtLxr.Text = ds.Tables(0).Rows(0).Item("flxr").ToString.Trim
                TxtLxdh.Text = ds.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                Txtmobile.Text = ds.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                ' Several matches open the picker. The recursive call then queries again with the
                ' chosen plate, which now matches exactly. If PWTSH comes back empty, the
                ' recursive call skips the query.
                frmLcl = New frmLookCl(TxtPzh.Text.Trim, "", "F", "")
                frmLcl.ShowDialog()
                frmLcl.Dispose()
                strPzh = PWTSH
                TxtPzh.Text = strPzh
                TxtPzh_Validated(Nothing, Nothing)
            Else
                ' With no match, the plate and every vehicle box are cleared and the method
                ' returns before CmbYwType is enabled. CmbYwType is enabled only for empty text or
                ' a resolved vehicle.
                MsgBox("系统中不存在牌照号为[" & TxtPzh.Text.ToString.Trim & "]的车辆!", MsgBoxStyle.Exclamation, "系统提示")
                TxtPzh.Focus()
                TxtPzh.Text = ""
                TxtDph.Text = "" : TxtCllx.Text = "" : TxtKhmc.Text = ""
                TxtLxr.Text = "" : TxtLxdh.Text = "" : Txtmobile.Text = ""
                Exit Sub
            End If
        End If
        CmbYwType.Enabled = True

    End Sub

    '根据卡号或者牌照号是否存在，也就是根据strFlag='ICKH or strFlag='PZH'
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String) As Boolean

        Dim strValidDate As String
        ' strSuccFlag starts at "T" and becomes "F" on each rejection below. The LostFocus
        ' handlers read this flag, while BtnRead_Click uses the return value.
        strSuccFlag = "T"
        ' Both branches select the same columns, so everything after the query reads the same
        ' fields. The card branch matches the full stored fmcardno, and the plate branch matches
        ' fPZH.
        If strFlag = "ICKH" Then
            Me.strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf
            Me.strSql = Me.strSql & "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf
            Me.strSql = Me.strSql & "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf
            Me.strSql = Me.strSql & "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf
            Me.strSql = Me.strSql & "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname " & vbCrLf
            Me.strSql = Me.strSql & "from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            Me.strSql = Me.strSql & " where a.fmcardno='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & strCmpno & "'"
        Else
            Me.strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf
            Me.strSql = Me.strSql & "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf
            Me.strSql = Me.strSql & "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf
            Me.strSql = Me.strSql & "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf
            Me.strSql = Me.strSql & "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname  " & vbCrLf
            Me.strSql = Me.strSql & " from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno "
            Me.strSql = Me.strSql & " where a.fPZH='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & strCmpno & "'"
        End If
        ' dstmp is a shared field and is overwritten by the vehicle-type query further down. Only
        ' the first row is ever read, so if several members share a plate, the first one returned
        ' wins.
        dstmp = GetDataset(strSql)
        If strFlag = "PZH" Then
            ' A plate with no member card clears the plate box and returns focus to it, so the
            ' user can type again.
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtPzh.Text = ""
                TxtPzh.Focus()
                strSuccFlag = "F"
                MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False

            End If

            strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
            ' The state must equal the normal-state text exactly after trimming. Any other value
            ' is reported and rejected. The card number in the message has the PIcStart prefix
            ' removed.
            If strState <> "正常" Then
                TxtPzh.Text = ""
                TxtPzh.Focus()
                strSuccFlag = "F"
                MsgBox("该卡" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) _
                & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                Return False

            End If
        End If

        If strFlag = "ICKH" Then
            ' The not-found message strips the prefix from the searched number, so it shows what
            ' the user typed or what the card held after the prefix.
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtIckh.Text = ""
                TxtIckh.Focus()
                strSuccFlag = "F"
                MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录！", MsgBoxStyle.Exclamation, "系统提示")

                Return False
            End If
            '卡状态是否正确 fstate
            strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
            If strState <> "正常" Then
                TxtIckh.Text = ""
                TxtIckh.Focus()
                strSuccFlag = "F"
                MsgBox("该卡" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) _
                & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                Return False

            End If

        End If

        '是否过期
        strValidDate = String.Empty

        ' fvaliddate arrives already as yyyy-MM-dd from CONVERT style 120. Both sides are
        ' formatted the same, zero-padded, way, so comparing the strings compares the dates. A
        ' card that expires today still passes, and only days strictly before today fail.
        strValidDate = dstmp.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim

        If Format(CDate(strValidDate), "yyyy-MM-dd") < Format(GetDateTime(), "yyyy-MM-dd") Then
            strSuccFlag = "F"
            MsgBox("该卡[" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) _
            & "]已于" & Format(CDate(strValidDate), "yyyy-MM-dd") & "过期!", MsgBoxStyle.Critical, "系统提示")
            Return False
        End If

        ' The card box gets the number without its prefix, which matches how TxtIckh_LostFocus
        ' adds the prefix back. TxtPzh is refilled from the member row even for a card lookup.
        TxtIckh.Text = dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
        TxtPzh.Text = dstmp.Tables(0).Rows(0).Item("fpzh").ToString.Trim
        TxtDph.Text = dstmp.Tables(0).Rows(0).Item("fdph").ToString.Trim
        TxtCllx.Text = dstmp.Tables(0).Rows(0).Item("fcllx").ToString.Trim
        TxtKhmc.Text = dstmp.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
        TxtLxr.Text = dstmp.Tables(0).Rows(0).Item("flxr").ToString.Trim
        TxtLxdh.Text = dstmp.Tables(0).Rows(0).Item("flxdh").ToString.Trim
        Txtmobile.Text = dstmp.Tables(0).Rows(0).Item("fmobile").ToString.Trim
        strValidate = dstmp.Tables(0).Rows(0).Item("fValiddate").ToString.Trim
        ' TxtClass shows "fclsno|fclsname". The bare class number is kept in strClass and intClass
        ' for later checks, such as the class-"0" warning in BtnRead_Click.
        TxtClass.Text = dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim & "|" & dstmp.Tables(0).Rows(0).Item("fclsname").ToString.Trim
        strClass = dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim
        intClass = CType(strClass, Integer)

        ' Looks up fcrmcxdl for the vehicle type in the gstrSvwName database. If no row matches,
        ' strCxdl keeps whatever value it had from an earlier card.
        dstmp = GetDataset("select fcrmcxdl from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx where fcllx='" & TxtCllx.Text.ToString.Trim.Replace("'", "''") & "'")
        If dstmp.Tables(0).Rows.Count > 0 Then
            strCxdl = dstmp.Tables(0).Rows(0).Item("fcrmcxdl").ToString.Trim
        End If

        Return True

    End Function

    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        Dim strCmpno As String = gPara.gstrSSTCODE
        ' PIcType picks the reader. "T" and "M" use the contact reader, each with its own read
        ' call, and "F" uses the contactless reader.
        If PIcType = "T" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            rd_beep(10)
            ' An 11-character buffer is passed in, and the call's result replaces it. In VB,
            ' comparing a String to Nothing is also true for "", so an empty read counts as a
            ' failure too.
            strCardno = Space(11)
            strCardno = rd_GetDataRd4428(27, 11, strCardno, "IC卡号")

            If strCardno = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then '如果是非接触式IC卡
            If Not dev_init() Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            ' m1_getCarNo and rf_ReadText signal failure with "-1". The device is closed on each
            ' failed step so it is not left open.
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            strCardno = rf_ReadText(36)

            ' At least 11 characters must come back. Only the first 11, trimmed, are used as the
            ' card number.
            If strCardno = "-1" Or strCardno.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            Else
                strCardno = strCardno.Substring(0, 11).Trim
            End If
        ElseIf PIcType = "M" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            rd_beep(10)
            strCardno = Space(11)
            strCardno = rd_GetDataRd4442(33, 11, strCardno, "IC卡号")

            If strCardno = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If


        ' The number read from the card is matched against fmcardno as it is, while the typed path
        ' adds PIcStart first. On rejection the device is closed before returning.
        If Not get_cardInfo(strCardno, "ICKH") Then
            rf_closeDevice()
            Exit Sub

        End If

        ' A class "0" card only triggers a warning. The read still succeeds and the form
        ' continues.
        If strClass.ToString.Trim = "0" Then
            MsgBox("该卡是礼品卡,只可以发[工时券]和[代金券]！", MsgBoxStyle.Exclamation, "系统提示")
        End If
        getCardPointAndMoney()
        ' Making both identity boxes read-only makes the LostFocus and Validated handlers return
        ' early, so the card cannot be looked up again until they are unlocked. Only this path
        ' enables BtnWrite, the package buttons and cmbPackage.
        TxtIckh.ReadOnly = True
        TxtPzh.ReadOnly = True
        BtnLookPackage.Enabled = True
        BtnRead.Enabled = False
        BtnCancel.Enabled = True
        BtnWrite.Enabled = True
        TxtDjh.ReadOnly = True
        NumericUpDown1.Enabled = False
        CmbYwType.Enabled = True
        TxtConsumeMoney.ReadOnly = True
        ' The business-type handler is fired by hand so anything that depends on the selected type
        ' is refreshed for the newly loaded card.
        CmbYwType_SelectedIndexChanged(Nothing, Nothing)
        TxtRemark.ReadOnly = False
        TxtFfdj.ReadOnly = True

        rf_closeDevice()

        ' This applies only when strMyFlag is "T". With the value set in Load, this block is
        ' skipped and BtnWrite stays enabled.
        If strMyFlag = "T" Then
            BtnWrite.Enabled = False
            BtnOK.Enabled = True
        End If

        btnMx.Enabled = True
        cmbPackage.Enabled = True

    End Sub

    Private Sub TxtPzh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.LostFocus
        '用牌照号读会员信息
        If TxtPzh.ReadOnly Then
            Exit Sub
        End If
        If TxtPzh.Text.ToString.Trim <> "" Then
            get_cardInfo(TxtPzh.Text.ToString.Trim, "PZH")
            ' This checks strSuccFlag, not the return value. The not-found, wrong-state and
            ' expired branches of get_cardInfo set it to "F".
            If strSuccFlag = "F" Then
                Exit Sub
            End If
            ' Unlike the read button, the plate and card-number paths set the business type to one
            ' fixed entry before firing its handler. They also leave BtnWrite and the package
            ' controls as they were.
            getCardPointAndMoney()
            BtnRead.Enabled = False
            BtnCancel.Enabled = True
            TxtPzh.ReadOnly = True
            TxtIckh.ReadOnly = True
            TxtRemark.ReadOnly = False
            CmbYwType.Text = "维修保养"
            CmbYwType_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub TxtIckh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtIckh.LostFocus
        '用卡号读会员信息
        If TxtIckh.ReadOnly Then
            Exit Sub
        End If
        If TxtIckh.Text.ToString.Trim.Trim <> "" Then
            ' Adds the trimmed PIcStart in front of the typed number so it matches the stored
            ' fmcardno. This reverses the Substring that removes the prefix for display.
            get_cardInfo(PIcStart.Trim & TxtIckh.Text.ToString.Trim, "ICKH")
            If strSuccFlag = "F" Then
                Exit Sub
            End If
            getCardPointAndMoney()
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

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Rebinds fTree's list view before closing, so the list reflects any changes made here.
        fTree.BindListView()
        Me.Close()
        Me.Dispose()
    End Sub


End Class
