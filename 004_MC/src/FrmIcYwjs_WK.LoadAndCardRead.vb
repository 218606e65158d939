' Runs the member card settlement form: loading sets up the grids and checks the user, and the
' read button takes a card number from one of three reader types before opening the settlement
' fields. After a card is found, the read handler loads three per-class caps from configuration
' tables into shared fields: a labour voucher percentage, a cash voucher percentage, and a points
' percentage with its point price. GetKyed combines these caps with the card balances and the
' total in Ed_Zje to build the available-amount text. The cap loaders read strClass and the
' vehicle text boxes, so they run only after get_cardInfo succeeds. Bind_Refresh checks, through a
' temporary table, whether the member's points qualify for the next class.
Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

    Private Sub FrmIcYwjs_WK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The superuser is refused ("the superuser cannot do member business") and the whole form
        ' is disabled. The method exits before any setup, so the grids and the settlement type
        ' combo stay unconfigured.
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        ' At load the read button is hidden and the card number box is writable, so the number is
        ' typed in.
        BtnXkRead.Visible = False
        lbldk.Visible = False
        TxtXkIckh.ReadOnly = False

        Call InitValue()
        Call GetXllx()
        ' Stored card numbers are PIcStart followed by the typed part, as GetKyed shows, so the
        ' box allows only the remainder. For example, PIcLen 12 with a one-character prefix gives
        ' 11 characters.
        TxtXkIckh.MaxLength = PIcLen - PIcStart.Length

        ' With auto-generation off, only the designer columns appear, each bound by field name. In
        ' this grid only the fzfje column stays editable.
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

        ' The repair hours grid binds its designer columns by field name in the same way.
        dgvXlgw.AutoGenerateColumns = False
        colXlgw_Cyzk.DataPropertyName = "fsel"
        colXlgw_Xllx.DataPropertyName = "fxllx"
        colXlgw_Gsdj.DataPropertyName = "fgsdj"
        colXlgw_Gwh.DataPropertyName = "fgwh"
        colXlgw_Gwmc.DataPropertyName = "fgwmc"
        colXlgw_Xlgs.DataPropertyName = "fxlgs"
        colXlgw_Zhgsf.DataPropertyName = "fzhgsf"
        colXlgw_Zqgsf.DataPropertyName = "fzqgsf"

        ' The parts grid binds by field name in the same way.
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

        ' When this setting is "T", the chassis number is chosen from a combo instead of typed,
        ' and the label reads "chassis number sent for repair". BindCmbDPH fills that combo after
        ' a card read.
        If Pstr_CarMemberYkdc = "T" Then
            txtXkDph.Visible = False
            cmbDph.Visible = True
            lblDph.Text = "送修底盘号"
        Else
            txtXkDph.Visible = True
            cmbDph.Visible = False
        End If

        ' Index 0 needs at least one item in the combo, otherwise setting it throws.
        CmbJslx.SelectedIndex = 0

        TxtXkIckh.Focus()

        ' The repair item and parts tabs stay only when all three settings match. For the "上海通用"
        ' name, the repair type and settlement columns are hidden and the totals are relabelled
        ' "amount total".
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
            tcList.TabPages.Remove(tpWxxm)
            tcList.TabPages.Remove(tpWxpj)
        End If
    End Sub

    Private Sub BtnXkRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXkRead.Click
        Dim strIcKH As String = ""

        strSuccFlag = "T"
        ' PIcType picks the reader: "T" and "M" use contact readers with different read functions
        ' and offsets, and "F" uses a contactless reader. Any other value reads nothing and passes
        ' an empty number on.
        If PIcType = "T" Then
            If Not IcDevice_Prepare() Then Exit Sub
            Call rd_beep(10)
            ' The read functions get an 11-character buffer to fill.
            strIcKH = Space(11)
            strIcKH = rd_GetDataRd4428(27, 11, strIcKH, "IC卡号")
            ' In VB, comparing a String with Nothing is also true for an empty string, so both
            ' results count as a failed read.
            If strIcKH = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            If Not dev_init() Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            ' After a successful init, each failure path closes the contactless device before
            ' exiting.
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            strIcKH = rf_ReadText(36)
            ' The text must hold at least 11 non-space characters. Its first 11 characters,
            ' trimmed, become the card number.
            If strIcKH = "-1" Or strIcKH.ToString.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            strIcKH = strIcKH.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            Call rd_beep(10)
            strIcKH = Space(11)
            strIcKH = rd_GetDataRd4442(33, 11, strIcKH, "IC卡号")
            If strIcKH = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ' If the card lookup fails, the form stays in its unlocked, pre-read state.
        If Not get_cardInfo(strIcKH, "ICKH", "XK") Then
            rf_closeDevice()
            Exit Sub
        End If
        ' The caps must load here because GetKyed reads them. GetJfMax filters by the vehicle type
        ' and nature boxes as they stand at this point.
        Call GetGsqMax()
        Call GetDjqMax()
        Call GetJfMax()
        Call BindCardNew(strIcKH)
        Call BindCmbDPH(strIcKH)

        ' After a successful read, the card number and plate are locked and reading is disabled.
        ' Editing moves to the settlement fields and the cancel button.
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

        ' The device is also closed on success, whatever the reader type.
        rf_closeDevice()

        txtWtsh.Focus()
    End Sub

    '可用额度计算
    '1.以工时券,代金券最大抵扣为标准计算可用金额，不足取整，
    '2.以积分最大抵用额*抵用单价计算可用金额，不足按实际积分余额

    Public Sub GetKyed()
        ' b_ values start as card balances and end as usable amounts. d_ values are the percentage
        ' caps applied to the total.
        Dim b_Bckyed, b_Dkqkyed, b_Jfkyed As Double
        Dim d_Gsq, d_Djq, d_Jf As Double

        b_Bckyed = 0 : b_Dkqkyed = 0 : b_Jfkyed = 0
        d_Gsq = 0 : d_Djq = 0 : d_Jf = 0

        ' Format "###0" rounds each balance to a whole number, and the string converts back to
        ' Double. For example, 123.6 becomes 124.
        b_Bckyed = Format(GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "工时券"), "###0")
        b_Dkqkyed = Format(GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "代金券"), "###0")
        b_Jfkyed = Format(GetICMoney(PIcStart.Trim & TxtXkIckh.Text.Trim, "积分"), "###0")
        ' Ed_Zje must hold a number or CDbl throws. For example, a total of 500 with a 20 percent
        ' labour voucher cap gives 100.
        d_Gsq = CDbl(Ed_Zje.Text.Trim) * pNumCardGSQ_Max / 100
        d_Djq = CDbl(Ed_Zje.Text.Trim) * pNumCardDJQ_Max / 100
        d_Jf = CDbl(Ed_Zje.Text.Trim) * pNumCardJF_Max / 100         '积分可用额度金额

        ' A cap of 0 means no limit, so the balance is used. Otherwise the lower value wins: a
        ' balance of 150 against a cap of 100 gives 100, while a balance of 80 stays 80.
        If pNumCardGSQ_Max <> 0 And d_Gsq <= b_Bckyed Then b_Bckyed = Format(d_Gsq, "###0")
        If pNumCardDJQ_Max <> 0 And d_Djq <= b_Dkqkyed Then b_Dkqkyed = Format(d_Djq, "###0")

        ' Both branches compute the same amount and differ only in how the points figure is
        ' formatted. A price of 0 or less, or a points cap of 0, falls through to the text without
        ' points.
        If pNumCardJF_PRICE >= 1 Then
            ' With a point value of 1 or more, the cap is the smaller of the percentage amount
            ' and the balance's cash value.
            If pNumCardJF_Max <> 0 Then
                ' For example, a total of 500 with a 10 percent cap gives 50. A balance of 1000
                ' points at price 0.1 is worth 100, so 50 yuan is usable and needs 500 points.
                If d_Jf <= b_Jfkyed * pNumCardJF_PRICE Then
                    b_Jfkyed = Format(d_Jf, "###0.00")
                Else
                    b_Jfkyed = Format(b_Jfkyed * pNumCardJF_PRICE, "###0.00")
                End If
                lblKyed.Text = "本次工时券可用额度：" & b_Bckyed.ToString.Trim & " 元 " & _
                               "代金券可用额度：" & b_Dkqkyed.ToString.Trim & " 元 " & _
                               "积分可用额度：" & b_Jfkyed.ToString.Trim & " 元 " & _
                               "需要抵扣积分数：" & Format((b_Jfkyed / pNumCardJF_PRICE), "###0.00").ToString.Trim & " " & _
                               "本次使用积分抵扣金额：" & pNumCardJF_JE.ToString.Trim & " 元"
                Exit Sub
            End If
        ElseIf pNumCardJF_PRICE < 1 And pNumCardJF_PRICE > 0 Then
            ' For prices between 0 and 1, the points needed are shown unformatted, and the values
            ' can have more decimal places.
            If pNumCardJF_Max <> 0 Then
                If d_Jf <= b_Jfkyed * pNumCardJF_PRICE Then
                    b_Jfkyed = Format(d_Jf, "###0.00")
                Else
                    b_Jfkyed = Format(b_Jfkyed * pNumCardJF_PRICE, "###0.00")
                End If
                lblKyed.Text = "本次工时券可用额度：" & b_Bckyed.ToString.Trim & " 元 " & _
                               "代金券可用额度：" & b_Dkqkyed.ToString.Trim & " 元 " & _
                               "积分可用额度：" & b_Jfkyed.ToString.Trim & " 元 " & _
                               "需要抵扣积分数：" & (b_Jfkyed / pNumCardJF_PRICE).ToString.Trim & " " & _
                               "本次使用积分抵扣金额：" & pNumCardJF_JE.ToString.Trim & " 元"
                Exit Sub
            End If
        End If

        ' This text is reached only when no points part applies.
        lblKyed.Text = "本次工时券可用额度：" & b_Bckyed.ToString.Trim & " 元 " & _
                       "代金券可用额度：" & b_Dkqkyed.ToString.Trim & " 元 "
    End Sub

    ''' <summary>
    ''' The first row wins: the current company's row whose fhyjb contains the member class as a
    ''' substring. With no row, the cap is 0, which GetKyed reads as no limit.
    ''' </summary>
    Public Sub GetGsqMax()
        Dim ds As DataSet
        Dim strSql As String

        strSql = "select fbl from Tb_card_GsqXf with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & _
                "and charindex('" & strClass.ToString.Trim & "',fhyjb)>0"
        ds = GetDataset(strSql)

        If ds.Tables(0).Rows.Count > 0 Then
            pNumCardGSQ_Max = ds.Tables(0).Rows(0).Item("fbl").ToString.Trim
        Else
            pNumCardGSQ_Max = 0
        End If
    End Sub

    ''' <summary>
    ''' This uses the same lookup and no-row fallback as GetGsqMax, applied to the cash voucher cap.
    ''' </summary>
    Public Sub GetDjqMax()
        Dim ds As DataSet
        Dim strSql As String

        strSql = "select fbl from Tb_card_DjqXf with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & _
                "and charindex('" & strClass.ToString.Trim & "',fhyjb)>0"
        ds = GetDataset(strSql)

        If ds.Tables(0).Rows.Count > 0 Then
            pNumCardDJQ_Max = ds.Tables(0).Rows(0).Item("fbl").ToString.Trim
        Else
            pNumCardDJQ_Max = 0
        End If
    End Sub

    ''' <summary>
    ''' Besides company and class, a row must match the vehicle type and nature boxes. With no row,
    ''' points get a 0 cap and 0 price, so GetKyed shows no points part, and strCardJF_GSQ becomes
    ''' "F".
    ''' </summary>
    Public Sub GetJfMax()
        Dim ds As DataSet
        Dim strSql As String

        strSql = "select fbl,fdhdj,fgssy from Tb_card_JFXf with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & _
                 "and charindex('" & strClass.ToString.Trim & "',fhyjb)>0 " & vbCrLf
        ' SQL AND binds tighter than OR, so a row matches when its fcllx is empty or contains the
        ' box text. An empty fcllx therefore applies to every vehicle type.
        strSql = strSql & "and (charindex('" & txtXkcllx.Text.Trim.Replace("'", "''") & "',fcllx)>0 and fcllx<>'' or fcllx='') " & vbCrLf
        ' Vehicle nature follows the same rule: an empty fclxz matches any nature.
        strSql = strSql & "and (charindex('" & txtClxz.Text.Trim.Replace("'", "''") & "',fclxz)>0 and fclxz<>'' or fclxz='') " & vbCrLf

        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            pNumCardJF_Max = ds.Tables(0).Rows(0).Item("fbl").ToString.Trim
            strCardJF_GSQ = ds.Tables(0).Rows(0).Item("fgssy").ToString.Trim
            pNumCardJF_PRICE = ds.Tables(0).Rows(0).Item("fdhdj").ToString.Trim
        Else
            pNumCardJF_Max = 0
            pNumCardJF_PRICE = 0
            strCardJF_GSQ = "F"
        End If
    End Sub

    '刷新会员升级提醒
    Private Sub Bind_Refresh()
        Dim ds As DataSet
        Dim strSql As String = ""

        ' The reminder runs only when the setting "enable upgrade settlement reminder" is "T".
        If GetParaValue("启用升级结算提醒") <> "T" Then Exit Sub
        ' SUBSTRING drops the prefix so the stored number can be compared with the typed box. For
        ' example, a prefix length of 2 and PIcLen 12 give substring(x,3,12-2).
        strSql = "select substring(a.fmcardno," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") as fmcardno," & vbCrLf
        strSql = strSql & "substring(a.fcardnoold," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") as fcardnoold," & vbCrLf
        strSql = strSql & "a.fclsno,b.fclsname,convert(char(10),a.fissudate,120)fissudate," & vbCrLf
        strSql = strSql & "convert(char(10),a.fvaliddate,120)fvaliddate,case when ffree='T' then '是' else '' end as ffree," & vbCrLf
        strSql = strSql & "a.fcardmoney,case when fdeposit='T' then '是' else '' end as fdeposit, a.fdpstmoney,a.fcmpno, " & vbCrLf
        strSql = strSql & "a.fprocess,a.fywy,a.fintroduser,a.fstate,a.fuser,a.fpzh,a.fkhmc,a.ftotalpoint,a.fpoint,a.flxr,a.flxdh,a.fmobile,a.fdz," & vbCrLf
        ' The temp table stores the next class number as fclsno+1 and copies the current points as
        ' fuppoint for the comparison below.
        strSql = strSql & "a.fyb,a.fremark,a.fclsno+1 as fupclsno,a.fpoint as fuppoint into #temp " & vbCrLf
        strSql = strSql & "from tb_card_member a left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fclsno=b.fclsno "
        strSql = strSql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fstate='正常' " & vbCrLf
        strSql = strSql & "and substring(a.fmcardno," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ")='" & TxtXkIckh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        If Not ExecuteSQLCommand(strSql) Then
            MsgBox("获取临时可升级会员信息失败!", MsgBoxStyle.Exclamation, "系统提示")
        End If

        ' The next class is joined through fupclsno. Classes with no positive upgrade score, and
        ' members below class 1, are excluded.
        strSql = "select a.fmcardno,a.fcardnoold," & vbCrLf
        strSql = strSql & "a.fclsno,a.fclsname,b.fclsname as fclsnamenew,a.ftotalpoint,b.fupcore,convert(char(10),a.fissudate,120)fissudate," & vbCrLf
        strSql = strSql & "convert(char(10),a.fvaliddate,120)fvaliddate,case when ffree='T' then '是' else '' end as ffree," & vbCrLf
        strSql = strSql & "a.fcardmoney,case when fdeposit='T' then '是' else '' end as fdeposit, a.fdpstmoney, " & vbCrLf
        strSql = strSql & "a.fprocess,a.fywy,a.fintroduser,a.fstate,a.fuser,a.fpzh,a.fkhmc,a.fpoint,a.flxr,a.flxdh,a.fmobile,a.fdz,a.fyb,a.fremark" & vbCrLf
        strSql = strSql & "from #temp a with(nolock) " & vbCrLf
        strSql = strSql & "left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fupclsno=b.fclsno " & vbCrLf
        strSql = strSql & "where a.fclsno>=1 and b.fupcore>0 " & vbCrLf

        ' The setting "cumulative points upgrade" chooses between lifetime and current points.
        If GetParaValue("累计积分升级") = "T" Then
            strSql = strSql & "and a.ftotalpoint>=b.fupcore " & vbCrLf
        Else
            strSql = strSql & "and a.fuppoint>=b.fupcore " & vbCrLf
        End If
        strSql = strSql & "order by a.fmcardno"

        ds = GetDataset(strSql)
        ' Only the first row's new class name appears in the reminder, which asks staff to offer
        ' the upgrade at the card desk.
        If ds.Tables(0).Rows.Count > 0 Then
            MsgBox("友情提示：" & vbCr & vbCr & _
                   "该会员积分满足升级到【" & ds.Tables(0).Rows(0).Item("fclsnameNew").ToString.Trim & "】条件，请询问客户是否进行本次升级" & vbCr & vbCr & _
                   "如客户同意升级，请到办卡处进行换卡操作!", MsgBoxStyle.Information, "系统提示")
        End If

        ' SELECT INTO fails when #temp already exists in the session, so the table is dropped for
        ' the next call.
        If Not ExecuteSQLCommand("drop table #temp") Then
            MsgBox("删除临时表失败!", MsgBoxStyle.Exclamation, "系统提示")
        End If
    End Sub

End Class
