' Loads the member-card business form and reads the member's card, then works out how much of this
' bill the card's vouchers and points may cover. The Load handler blocks one user name, switches
' between reading the card from a device and typing the number, binds three grids to fixed
' columns, and hides the repair tabs unless a few settings are all on. The read button gets an
' 11-character card number from one of three reader kinds and looks it up. Only after a successful
' lookup does it load the three usage limits that GetKyed needs, then fill the bindings and unlock
' the editing controls. Bind_Refresh checks whether the member's points qualify for the next card
' class.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports DBUtility
Partial Public Class FrmIcYwjs
    Inherits FormBasePage

    Private Sub FrmIcYwjs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This user name may not do member business, so the whole form is disabled and none of the
        ' setup below runs.
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        ' For type "C" there is no reader, so the read button is hidden and the card number is
        ' typed in.
        If PIcType = "C" Then
            BtnXkRead.Visible = False
            lbldk.Visible = False
            TxtXkIckh.ReadOnly = False
        End If

        InitValue()
        GetXllx()

        ' The typed number excludes the fixed prefix PIcStart, e.g. PIcLen 16 with a 5-character
        ' prefix leaves 11 characters, the same length the readers return.
        TxtXkIckh.MaxLength = PIcLen - PIcStart.Length

        ' With auto-generation off, only the designer columns appear, each filled from the data
        ' column named in DataPropertyName.
        DgvCardPack.AutoGenerateColumns = False
        Colbcsysl.DataPropertyName = "fzfje"
        Colxmmc.DataPropertyName = "Fitemname"
        ColXmlb.DataPropertyName = "Fitemtype"
        ColTcmc.DataPropertyName = "fpackname"
        Colxmsl.DataPropertyName = "fsl"
        Colxmdj.DataPropertyName = "Fprice"
        ColNo.DataPropertyName = "fno"
        colYxq.DataPropertyName = "Flimitdate"
        colBzsm.DataPropertyName = "Fremark"
        colSSTName.DataPropertyName = "fsstname"
        colpackno.DataPropertyName = "fpackno"
        colItemno.DataPropertyName = "Fitemno"

        Colvalidlimit.DataPropertyName = "Fvalidlimit"
        colvaliddays.DataPropertyName = "fvaliddays"
        collimittype.DataPropertyName = "flimittype"

        ColKjtc.DataPropertyName = "fkjtc"

        ' Only the fzfje column stays editable, and the other visible package columns are locked.
        Colbcsysl.ReadOnly = False
        Colxmmc.ReadOnly = True
        ColXmlb.ReadOnly = True
        ColTcmc.ReadOnly = True
        Colxmsl.ReadOnly = True
        Colxmdj.ReadOnly = True
        ColNo.ReadOnly = True
        colYxq.ReadOnly = True
        colBzsm.ReadOnly = True
        colSSTName.ReadOnly = True
        ColKjtc.ReadOnly = True

        dgvXlgw.AutoGenerateColumns = False
        colXlgw_Cyzk.DataPropertyName = "fsel"
        colXlgw_Xllx.DataPropertyName = "fxllx"
        colXlgw_Gsdj.DataPropertyName = "fgsdj"
        colXlgw_Gwh.DataPropertyName = "fgwh"
        colXlgw_Gwmc.DataPropertyName = "fgwmc"
        colXlgw_Xlgs.DataPropertyName = "fxlgs"
        colXlgw_Zhgsf.DataPropertyName = "fzhgsf"
        colXlgw_Zqgsf.DataPropertyName = "fzqgsf"

        dgvWxpj.AutoGenerateColumns = False
        colWxpj_Ckdm.DataPropertyName = "fckdm"
        colWxpj_Cyzk.DataPropertyName = "fsel"
        colWxpj_Dj.DataPropertyName = "fdj"
        colWxpj_Jehj.DataPropertyName = "fjehj"
        colWxpj_Pjdm.DataPropertyName = "fpjdm"
        colWxpj_Pjmc.DataPropertyName = "fpjmc"
        colWxpj_Sl.DataPropertyName = "fsl"
        colWxpj_Xllx.DataPropertyName = "fxllx"
        colWxpj_Zhje.DataPropertyName = "fzhje"

        ' With Pstr_CarMemberYkdc "T" the chassis number is chosen from cmbDph, which BindCmbDPH
        ' fills after a read; otherwise it is typed.
        If Pstr_CarMemberYkdc = "T" Then
            txtXkDph.Visible = False
            cmbDph.Visible = True
            lblDph.Text = "送修底盘号"
        Else
            txtXkDph.Visible = True
            cmbDph.Visible = False
        End If

        ' Index 0 assumes CmbJslx already holds at least one item; an empty list would make this
        ' assignment throw.
        CmbJslx.SelectedIndex = 0

        TxtXkIckh.Focus()

        ' The repair-hours and repair-parts tabs stay only when all three settings match; for the
        ' second accepted name the cost columns are hidden and both total columns are renamed.
        If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
            If Pstr_Icream_Name = "上海通用" Then
                colXlgw_Xllx.Visible = False
                colWxpj_Xllx.Visible = False
                colWxpj_Zhje.Visible = False
                colXlgw_Zhgsf.Visible = False
                colWxpj_Jehj.HeaderText = "金额合计"
                colXlgw_Zqgsf.HeaderText = "金额合计"
            End If
        Else
            ' Removing the pages takes them out of tcList entirely, so their grids cannot be shown
            ' later on this form.
            tcList.TabPages.Remove(tpWxxm)
            tcList.TabPages.Remove(tpWxpj)
        End If
    End Sub

    Private Sub BtnXkRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXkRead.Click
        ' strIckh stays empty for a PIcType outside T, F and M, and that empty value is still
        ' passed to get_cardInfo.
        Dim strIckh As String = ""
        strSuccFlag = "T"
        ' "T" reads 11 characters from offset 27 of a 4428 contact card, "M" reads them from
        ' offset 33 of a 4442 card, and "F" uses the contactless reader.
        If PIcType = "T" Then
            If Not IcDevice_Prepare() Then
                Exit Sub
            End If
            rd_beep(10)
            strIckh = Space(11)
            strIckh = rd_GetDataRd4428(27, 11, strIckh, "IC卡号")
            If strIckh = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            If Not dev_init() Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            ' m1_getCarNo returns "-1" when no card answers, so the device is closed before
            ' leaving.
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            ' Block 36 must give at least 11 non-blank characters, and only the first 11 are kept
            ' as the card number.
            strIckh = rf_ReadText(36)
            If strIckh = "-1" Or strIckh.ToString.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            strIckh = strIckh.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            strIckh = Space(11)
            strIckh = rd_GetDataRd4442(33, 11, strIckh, "IC卡号")
            If strIckh = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ' The reader is closed whether or not the lookup succeeds, and a failed lookup leaves
        ' every control locked.
        If Not get_cardInfo(strIckh, "ICKH", "XK") Then
            rf_closeDevice()
            Exit Sub
        End If

        ' These three calls must come before GetKyed, which uses the percentages and points rate
        ' they set; they filter on strClass and the vehicle fields as they stand after the lookup.
        GetGsqMax()
        GetDjqMax()
        GetJfMax()
        BindCardNew(strIckh)
        BindCmbDPH(strIckh)
        GetKyed()
        ' Once a card is loaded, its number and voucher fields are locked and the settlement
        ' inputs are opened; BtnXkCancel is enabled for backing out.
        TxtXkIckh.ReadOnly = True
        txtXkpzh.ReadOnly = True
        BtnXkRead.Enabled = False
        BtnJS.Enabled = True
        txtWtsh.ReadOnly = False
        cmbxllx.Enabled = True
        btnWts.Enabled = True
        CmbJslx.Enabled = True
        tx_gshj.ReadOnly = False
        tx_xlclhj.ReadOnly = False
        tx_xsclhj.ReadOnly = False
        tx_qthj.ReadOnly = False
        ED_SKJE.ReadOnly = False
        BtnXkCancel.Enabled = True
        txtRemark.ReadOnly = False
        txtGsyh.ReadOnly = False
        txtclyh.ReadOnly = False
        rf_closeDevice()
        txtWtsh.Focus()
    End Sub

    ''' <summary>
    ''' The usable amount of each voucher kind is the card's balance, capped by a percentage of the
    ''' bill total when that percentage is non-zero. Example: total 500, hour-voucher percentage 20
    ''' gives 100, so a balance of 150 is shown as 100.
    ''' </summary>
    Public Sub GetKyed()
        Dim pnum1 As Double 'GSQ
        Dim pnum2 As Double 'DJQ
        Dim pnum3 As Double '积分
        Dim pNumCard_KYPj As Double '工时券可用
        Dim PNumCard_KYDJQ As Double '代金券可用
        Dim pNumCard_KYJF As Double '积分可用
        pNumCard_KYPj = 0
        PNumCard_KYDJQ = 0
        pNumCard_KYJF = 0
        pnum1 = 0
        pnum2 = 0
        pnum3 = 0
        '=================================
        pNumCard_KYPj = Format(GetICMoney(PIcStart.Trim + TxtXkIckh.Text.Trim, "工时券"), "###0")
        PNumCard_KYDJQ = Format(GetICMoney(PIcStart.Trim + TxtXkIckh.Text.Trim, "代金券"), "###0")
        pNumCard_KYJF = Format(GetICMoney(PIcStart.Trim + TxtXkIckh.Text.Trim, "积分"), "###0")

        '金额
        pnum1 = CDbl(Ed_Zje.Text.Trim) * pNumCardGSQ_Max / 100
        pnum2 = CDbl(Ed_Zje.Text.Trim) * pNumCardDJQ_Max / 100
        pnum3 = CDbl(Ed_Zje.Text.Trim) * pNumCardJF_Max / 100

        If pNumCardGSQ_Max <> 0 And pnum1 <= pNumCard_KYPj Then
            pNumCard_KYPj = Format(pnum1, "###0")
        End If
        If pNumCardDJQ_Max <> 0 And pnum2 <= PNumCard_KYDJQ Then
            PNumCard_KYDJQ = Format(pnum2, "###0")
        End If
        If pNumCardJF_PRICE >= 1 Then
            ' With a rate of 1 or more, points money is the smaller of the cap and the points'
            ' money value.
            If pNumCardJF_Max <> 0 Then
                ' Points are compared in money terms. Example: total 500 at 10% gives 50; 2000
                ' points at rate 0.05 are worth 100; the cap 50 wins, which needs 50/0.05 = 1000
                ' points.
                If pnum3 <= pNumCard_KYJF * pNumCardJF_PRICE Then
                    pNumCard_KYJF = Format(pnum3, "###0.00")
                Else
                    pNumCard_KYJF = Format(pNumCard_KYJF * pNumCardJF_PRICE, "###0.00")
                End If
                lblKyed.Text = "本次工时券可用额度：" + pNumCard_KYPj.ToString.Trim + " 元 代金券可用额度：" + PNumCard_KYDJQ.ToString.Trim + " 元 积分可用额度：" + pNumCard_KYJF.ToString.Trim + " 元 需要抵扣积分数：" + Format(pNumCard_KYJF / pNumCardJF_PRICE, "###0.00").ToString.Trim + " 本次使用积分抵扣金额：" + pNumCardJF_JE.ToString.Trim + " 元"
                Exit Sub
            End If
        End If
        ' The branch for rates between 0 and 1 repeats the one above, except that the points
        ' needed are shown unformatted.
        If pNumCardJF_PRICE < 1 And pNumCardJF_PRICE > 0 Then
            If pNumCardJF_Max <> 0 Then
                If pnum3 <= pNumCard_KYJF * pNumCardJF_PRICE Then
                    pNumCard_KYJF = Format(pnum3, "###0.00")
                Else
                    pNumCard_KYJF = Format(pNumCard_KYJF * pNumCardJF_PRICE, "###0.00")
                End If
                lblKyed.Text = "本次工时券可用额度：" + pNumCard_KYPj.ToString.Trim + " 元 代金券可用额度：" + PNumCard_KYDJQ.ToString.Trim + " 元 积分可用额度：" + pNumCard_KYJF.ToString.Trim + " 元 需要抵扣积分数：" + (pNumCard_KYJF / pNumCardJF_PRICE).ToString.Trim + " 本次使用积分抵扣金额：" + pNumCardJF_JE.ToString.Trim + " 元"
                Exit Sub
            End If
        End If

        ' This is reached when the points rate is 0 or below, or when the points percentage is 0,
        ' so only the two voucher amounts are shown.
        lblKyed.Text = "本次工时券可用额度：" + pNumCard_KYPj.ToString.Trim + " 元 代金券可用额度：" + PNumCard_KYDJQ.ToString.Trim + " 元 "
    End Sub

    Public Sub GetGsqMax()
        Dim sql As String
        ' charindex matches when the member class text appears anywhere in the fhyjb list; when
        ' several rows match, only the first is used.
        sql = "select fbl from Tb_card_GsqXf with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and charindex('" + strClass.ToString.Trim.Replace("'", "''") + "',fhyjb)>0"
        Dim mydataset As DataSet = GetDataset(sql)
        If mydataset.Tables(0).Rows.Count > 0 Then
            pNumCardGSQ_Max = mydataset.Tables(0).Rows(0)("fbl").ToString.Trim
        Else
            ' With no matching rule the percentage is 0, and GetKyed then leaves the balance
            ' uncapped.
            pNumCardGSQ_Max = 0
        End If
    End Sub

    Public Sub GetDjqMax()
        Dim sql As String
        sql = "select fbl from Tb_card_DjqXf with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and charindex('" + strClass.ToString.Trim.Replace("'", "''") + "',fhyjb)>0"
        Dim mydataset As DataSet = GetDataset(sql)
        If mydataset.Tables(0).Rows.Count > 0 Then
            pNumCardDJQ_Max = mydataset.Tables(0).Rows(0)("fbl").ToString.Trim
        Else
            pNumCardDJQ_Max = 0
        End If
    End Sub

    Public Sub GetJfMax()
        Dim sql As String
        sql = "select fbl,fdhdj,fgssy from Tb_card_JFXf with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and charindex('" + strClass.ToString.Trim.Replace("'", "''") + "',fhyjb)>0 " & vbCrLf
        ' A rule with an empty fcllx or fclxz applies to every vehicle type or nature; otherwise
        ' the form's value must appear in that list.
        sql = sql + "and (charindex('" & txtXkcllx.Text.Trim.Replace("'", "''") & "',fcllx)>0 and fcllx<>'' or fcllx='') " & vbCrLf
        sql = sql + "and (charindex('" & txtClxz.Text.Trim.Replace("'", "''") & "',fclxz)>0 and fclxz<>'' or fclxz='') " & vbCrLf
        Dim mydataset As DataSet = GetDataset(sql)
        If mydataset.Tables(0).Rows.Count > 0 Then
            pNumCardJF_Max = mydataset.Tables(0).Rows(0)("fbl").ToString.Trim
            strCardJF_GSQ = mydataset.Tables(0).Rows(0)("fgssy").ToString.Trim
            pNumCardJF_PRICE = mydataset.Tables(0).Rows(0)("fdhdj").ToString.Trim
        Else
            ' With no rule the rate and percentage are zeroed, so GetKyed shows only the voucher
            ' amounts, and fgssy falls back to "F".
            pNumCardJF_Max = 0
            pNumCardJF_PRICE = 0
            strCardJF_GSQ = "F"
        End If

    End Sub
    Private Sub Bind_Refresh()
        Dim sqlStr As String = ""
        Dim ds As DataSet
        ' The check runs only when the upgrade reminder setting is "T".
        If GetParaValue("启用升级结算提醒") <> "T" Then Exit Sub

        ' The substring removes the prefix; with a 5-character prefix and PIcLen 16 it becomes
        ' substring(fmcardno,6,16-5), i.e. the 11 typed characters.
        sqlStr = "select substring(a.fmcardno," + (PIcStart.Length + 1).ToString + "," + PIcLen.ToString.Trim + "-" + PIcStart.Length.ToString.Trim + ") as fmcardno," & vbCrLf
        sqlStr += "substring(a.fcardnoold," + (PIcStart.Length + 1).ToString + "," + PIcLen.ToString.Trim + "-" + PIcStart.Length.ToString.Trim + ") as fcardnoold," & vbCrLf

        sqlStr += "a.fclsno,b.fclsname,convert(char(10),a.fissudate,120)fissudate," & vbCrLf
        sqlStr += "convert(char(10),a.fvaliddate,120)fvaliddate,case when ffree='T' then '是' else '' end as ffree," & vbCrLf
        sqlStr += "a.fcardmoney,case when fdeposit='T' then '是' else '' end as fdeposit, a.fdpstmoney,a.fcmpno, " & vbCrLf
        sqlStr += "a.fprocess,a.fywy,a.fintroduser,a.fstate,a.fuser,a.fpzh,a.fkhmc,a.ftotalpoint,a.fpoint,a.flxr,a.flxdh,a.fmobile,a.fdz," & vbCrLf
        ' fupclsno is the next class number, fclsno+1, and fuppoint copies the current points so
        ' the second query can test either points value.
        sqlStr += "a.fyb,a.fremark,a.fclsno+1 as fupclsno,a.fpoint as fuppoint into #temp " & vbCrLf
        sqlStr += "from tb_card_member a left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fclsno=b.fclsno "
        sqlStr += "where a.fcmpno='" + gPara.gstrSSTCODE.Trim + "' and a.fstate='正常' " & vbCrLf
        sqlStr += "and substring(a.fmcardno," + (PIcStart.Length + 1).ToString + "," + PIcLen.ToString.Trim + "-" + PIcStart.Length.ToString.Trim + ")='" + TxtXkIckh.Text.Trim.Replace("'", "''") + "' " & vbCrLf
        ' A failed insert is only reported, and the select below still runs.
        If Not ExecuteSQLCommand(sqlStr) Then
            MsgBox("获取临时可升级会员信息失败!", MsgBoxStyle.Exclamation, "系统提示")
        End If

        sqlStr = "select a.fmcardno,a.fcardnoold," & vbCrLf
        sqlStr += "a.fclsno,a.fclsname,b.fclsname as fclsnamenew,a.ftotalpoint,b.fupcore,convert(char(10),a.fissudate,120)fissudate," & vbCrLf
        sqlStr += "convert(char(10),a.fvaliddate,120)fvaliddate,case when ffree='T' then '是' else '' end as ffree," & vbCrLf
        sqlStr += "a.fcardmoney,case when fdeposit='T' then '是' else '' end as fdeposit, a.fdpstmoney, " & vbCrLf
        sqlStr += "a.fprocess,a.fywy,a.fintroduser,a.fstate,a.fuser,a.fpzh,a.fkhmc,a.fpoint,a.flxr,a.flxdh,a.fmobile,a.fdz,a.fyb,a.fremark" & vbCrLf
        sqlStr += "from #temp a with(nolock) " & vbCrLf
        sqlStr += "left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fupclsno=b.fclsno " & vbCrLf
        ' A member qualifies when the next class exists with a positive fupcore and the chosen
        ' points reach it, counting total points or current points depending on the setting.
        sqlStr += "where a.fclsno>=1 and b.fupcore>0 " & vbCrLf
        If GetParaValue("累计积分升级") = "T" Then
            sqlStr += "and a.ftotalpoint>=b.fupcore " & vbCrLf
        Else
            sqlStr += "and a.fuppoint>=b.fupcore " & vbCrLf
        End If
        sqlStr += "order by a.fmcardno"
        ds = GetDataset(sqlStr)

        ' Only the first qualifying row's new class name is shown, and the reminder changes no
        ' data.
        If ds.Tables(0).Rows.Count > 0 Then
            MsgBox("友情提示：" & vbCr & vbCr & "该会员积分满足升级到【" + ds.Tables(0).Rows(0)("fclsnameNew").ToString.Trim + "】条件，请询问客户是否进行本次升级" & vbCr & vbCr & "如客户同意升级，请到办卡处进行换卡操作!", MsgBoxStyle.Information, "系统提示")
        End If

        ' The temporary table is dropped on every path, including when no upgrade was found.
        If Not ExecuteSQLCommand("drop table #temp") Then
            MsgBox("删除临时表失败!", MsgBoxStyle.Exclamation, "系统提示")
        End If
    End Sub

End Class
