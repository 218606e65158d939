Imports DBUtility
Imports SendMessage

''' <summary>
''' Runs a point-redemption desk for member cards. A card is read on a reader or typed in, its
''' record and balances are loaded, a matching redemption rule is picked, and the operator turns
''' points into a reward of that rule's type. IcInfo fills the "before" boxes and calls Icjfkf,
''' which sets the shared rule fields strDhfs, douDhdj and strDay. TxtdhJf_Validating then fills the
''' "change" and "after" boxes from those fields. btnDh_Click saves everything in one transaction
''' from the "after" boxes, then writes the new balances back to the physical card, and
''' BtnCancel_Click resets all fields and boxes for the next card.
''' </summary>
Public Class FrmIcMemberJlkf
    ''' <summary>
    ''' Holds the member query result from IcInfo; only the row at index 0 is read.
    ''' </summary>
    Dim dstmp As DataSet
    ''' <summary>
    ''' Validity date text of the loaded card, set in IcInfo and written into the first operation
    ''' log row in btnDh_Click.
    ''' </summary>
    Dim strValidate As String = ""
    Dim strState As String = ""
    ''' <summary>
    ''' Class number of the loaded card; Icjfkf filters rules by it, and btnDh_Click inserts it
    ''' unquoted into SQL, so it holds a plain number once a card is loaded.
    ''' </summary>
    Dim strClsno As String = ""
    ''' <summary>
    ''' Reward type from the chosen rule; the literals "工时券", "现金" and "代金券" decide which balance
    ''' receives the reward in TxtdhJf_Validating and which item codes btnDh_Click issues.
    ''' </summary>
    Dim strDhfs As String
    ''' <summary>
    ''' Reward amount per point, from the rule's fdj; it is zero when no rule matches, so any
    ''' preview computed then shows a zero reward.
    ''' </summary>
    Dim douDhdj As Double = 0
    ''' <summary>
    ''' Expiry date for the issued reward item, taken from the rule, or a fixed literal when the
    ''' reward is cash.
    ''' </summary>
    Dim strDay As String = ""
    ''' <summary>
    ''' The four strWrite fields snapshot the "after" balances in btnDh_Click, so the card writes
    ''' done after the transaction use exactly the values that were saved.
    ''' </summary>
    Dim strWritePoint As String = ""
    Dim strWriteGSQ As String = ""
    Dim strWriteDJQ As String = ""
    Dim strWriteMoney As String = ""
    ''' <summary>
    ''' Enter (character 13) moves focus to the next tab-stop control and wraps at the end, so the
    ''' operator can step through the fields with Enter.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub
    ''' <summary>
    ''' The super-user account is blocked: the whole form is disabled and the rest of the setup is
    ''' skipped.
    ''' </summary>
    Private Sub FrmIcMemberJlkf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '检查是否为超级用户
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If
        ' Columns are bound by name to the fields selected in Icjfkf, so renaming a field in that
        ' query needs the matching DataPropertyName changed here.
        dgvExchangeItem.AutoGenerateColumns = False
        ColJfB.DataPropertyName = "fjf_b"
        ColJfE.DataPropertyName = "fjf_e"
        ColDhfs.DataPropertyName = "fdhfs"
        ColPrice.DataPropertyName = "fdj"
        colday.DataPropertyName = "fday"
        Colbzsm.DataPropertyName = "fremark"
        ' Type "C" cards are entered by typing, so the read button is hidden and the number box
        ' takes over its width.
        If PIcType = "C" Then
            BtnRead.Visible = False
            TxtIckh.Width = TxtIckh.Width + BtnRead.Width
        End If
        ' The operator types only the part after the prefix PIcStart; for example, PIcLen 12 with
        ' prefix "8" allows 11 characters.
        TxtIckh.MaxLength = PIcLen - PIcStart.Length
        TxtIckh.Focus()

    End Sub
    '读卡
    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        Dim strIckh As String = ""
        ' Each reader type fetches the number in its own way. A PIcType other than "T", "F" or "M"
        ' leaves strIckh empty, and IcInfo then reports that no record exists.
        If PIcType = "T" Then
            '初始化接触式IC卡
            If IcDevice_Prepare() = False Then
                MsgBox("读取IC卡失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            '读IC卡号
            rd_beep(10)
            strIckh = Space(11)
            ' The read call's return value replaces the blank buffer; Nothing means the read
            ' failed.
            strIckh = rd_GetDataRd4428(27, 11, strIckh, "IC卡号")
            If strIckh = Nothing Then
                MsgBox("无法读取IC卡卡号,请确认IC卡是否损坏!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            '初始化非接触式IC卡
            If dev_init() = False Then
                MsgBox("读取[IC]卡失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            If m1_getCarNo() = "-1" Then
                rf_closeDevice()
                MsgBox("读取[IC]卡失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            '读IC卡卡号
            strIckh = rf_ReadText(36)
            ' A result of "-1", or fewer than 11 non-blank characters, counts as a failed read;
            ' otherwise the first 11 characters, trimmed, are the number.
            If strIckh = "-1" Or strIckh.Trim.Length < 11 Then
                rf_closeDevice()
                MsgBox("读取[IC卡卡号]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            strIckh = strIckh.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            '初始化接触式IC卡
            If IcDevice_Prepare() = False Then
                MsgBox("读取IC卡失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            '读IC卡号
            rd_beep(10)
            strIckh = Space(11)
            strIckh = rd_GetDataRd4442(33, 11, strIckh, "IC卡号")
            If strIckh = Nothing Then
                MsgBox("无法读取IC卡卡号,请确认IC卡是否损坏!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
        End If
        ' The number read from the card is passed on as is, without PIcStart in front, so it must
        ' already match the stored number.
        IcInfo(strIckh)
        ' The device is closed after loading for every reader type, including the contact types.
        rf_closeDevice()
        TxtdhJf.Focus()
    End Sub
    Private Sub TxtIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtIckh.Validating
        '检查是否为CPU卡
        If PIcType <> "C" Then Exit Sub

        ' ''获取卡片信息
        Dim cardNo As String = ""
        ' Only "C" cards load on leaving this box; other types load through BtnRead_Click. A
        ' loaded card makes the box read-only, which stops the record from reloading every time
        ' focus leaves.
        If TxtIckh.ReadOnly Then Exit Sub
        If TxtIckh.Text.Trim = "" Then Exit Sub
        ' MaxLength already caps typed length, so only too-short input is rejected. For example,
        ' with 11 required, "12345" clears the box and returns focus to it.
        If TxtIckh.Text.Trim.Length < PIcLen - PIcStart.Trim.Length And TxtIckh.Text.Trim.Length > 0 Then
            TxtIckh.Text = ""
            MsgBox("会员卡号长度必须为" & (PIcLen - PIcStart.Length).ToString.Trim & "!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            TxtIckh.Focus()
            Exit Sub
        End If
        ' The prefix is put back so the query matches the full stored number.
        cardNo = PIcStart.Trim & TxtIckh.Text.Trim
        IcInfo(cardNo)
        rf_closeDevice()
    End Sub
    ''' <summary>
    ''' Picks one rule whose point band holds the available points in TxtJf1. The lower bound is
    ''' inclusive and the upper exclusive, and among several matches the lowest band wins: with
    ''' bands 0–1000 and 1000–5000, 1200 points selects the second. fday comes back as today plus
    ''' the rule's day count, in yyyy-mm-dd form.
    ''' </summary>
    Function Icjfkf(ByVal Cardno As String) As Boolean
        Dim strSql As String
        Dim ds As DataSet
        strSql = "select top 1 fjf_b,fjf_e,fdhfs,fdj,convert(char(10),dateadd(day,fday,getdate()),120)as fday,fperson,fhyjb,fremark,fid " & _
                 "from Tb_card_jfdhfs where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
        ' Wrapping both sides in "|" makes this an exact match inside a "|"-separated list: class
        ' 3 matches "2|3" but not "13", and an empty fhyjb applies to every class. The operator
        ' filter below works the same way.
        If strClsno.Trim <> "" Then
            strSql = strSql & " and (charindex('|" & strClsno.Trim & "|','|'+fhyjb+'|')>0 or fhyjb='') " & vbCrLf
        End If
        strSql = strSql & " and (charindex('|" & gPara.gstrUserName.Trim & "|','|'+fperson+'|')>0 or fperson='') " & vbCrLf
        strSql = strSql & "and fjf_b<=" & TxtJf1.Text.Trim & " and fjf_e>" & TxtJf1.Text.Trim & "" & vbCrLf
        strSql = strSql & "order by fjf_b,fjf_e "
        ds = GetDataset(strSql)
        ' The grid shows the matched rule or stays empty; btnDh_Click refuses to run when it has
        ' no rows.
        subBindGrid(dgvExchangeItem, ds.Tables(0))
        ' With no match, the shared rule fields are reset so the previous card's rule cannot be
        ' applied.
        If ds.Tables(0).Rows.Count = 0 Then
            strDhfs = ""
            douDhdj = 0
            strDay = ""
            Icjfkf = False
        Else
            strDhfs = ds.Tables(0).Rows(0).Item("fdhfs").ToString.Trim
            douDhdj = CDbl(ds.Tables(0).Rows(0).Item("fdj").ToString.Trim)
            ' Cash rewards ignore the rule's day count and get a fixed far-off expiry literal
            ' instead.
            If strDhfs.Trim = "现金" Then
                strDay = "2050-01-01"
            Else
                strDay = ds.Tables(0).Rows(0).Item("fday").ToString.Trim
            End If
            lblJl.Text = "奖励" & strDhfs
            Icjfkf = True
        End If
    End Function
    '根据IC卡号查询卡片信息
    Sub IcInfo(ByVal Cardno As String)
        Dim strSql As String = String.Empty
        ' Loads the member together with its class name for the current company; the card number
        ' is quoted with doubled apostrophes.
        strSql = "select a.fmcardno,a.fclsno,a.fIssudate,a.fvaliddate,a.fGsmoney,a.fDjmoney,a.fpoint,a.fmoney,a.fProcess, " & vbCrLf
        strSql = strSql & "a.fmobile,a.fpzh,a.fkhmc,a.flxr,a.fstate,a.fyb,a.femail,a.fdz,a.flxdh,b.fclsname,a.fdph,a.fcllx,a.fpassword,a.ftotalpoint " & vbCrLf
        strSql = strSql & "from tb_card_member a with(nolock) " & vbCrLf
        strSql = strSql & "left join Tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fclsno=b.fclsno " & vbCrLf
        strSql = strSql & " where a.fmcardno='" & Replace(Cardno, "'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf
        dstmp = GetDataset(strSql)
        ' When no record exists, only a message is shown and the form keeps its previous state.
        If dstmp.Tables(0).Rows.Count = 0 Then
            MsgBox("系统中不存在该卡的记录！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")

        Else
            strValidate = dstmp.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
            ' The validity date is compared with the date part of GetDateTime. A card valid
            ' through today passes; one that ended earlier stops here before any box is filled.
            Dim dtmp1 As Date = CDate(strValidate)
            Dim dtmp2 As Date = GetDateTime()
            If dtmp1 < dtmp2.Date Then
                MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If

            strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim

            ' Any state other than "正常" also stops loading before the boxes are filled.
            If strState <> "正常" Then
                MsgBox("该卡是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            '显示当前卡片信息
            TxtIckh.Text = dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)

            ' The number box above shows the stored number with its first PIcStart-length
            ' characters cut off, so stored numbers must begin with the prefix; the lookups below
            ' add it back.
            TxtClass.Text = dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim + "|" + dstmp.Tables(0).Rows(0).Item("fclsname").ToString.Trim
            ' Each balance category is fetched by name through GetICMoney rather than read from
            ' the member row.
            Txtgsmoney.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "工时券")
            Txtdjmoney.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "代金券")
            Txtknje.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "现金")
            ' If either point value fails to convert, both are shown as 0.00.
            Try
                Txtpoint.Text = Format(Convert.ToDouble(GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "积分")), "###0.00")
                txtTotalJf.Text = Format(Convert.ToDouble(dstmp.Tables(0).Rows(0).Item("ftotalpoint").ToString.Trim), "###0.00")
            Catch ex As Exception
                Txtpoint.Text = "0.00"
                txtTotalJf.Text = "0.00"
            End Try
            ' The "1" boxes hold the before-exchange balances that TxtdhJf_Validating and
            ' btnDh_Click compute from.
            txtTotalJf1.Text = txtTotalJf.Text
            TxtJf1.Text = Txtpoint.Text
            TxtGsq1.Text = Txtgsmoney.Text
            TxtDjq1.Text = Txtdjmoney.Text
            TxtJe1.Text = Txtknje.Text
            Txtmobile.Text = dstmp.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            TxtPzh.Text = dstmp.Tables(0).Rows(0).Item("fpzh").ToString.Trim
            TxtKhmc.Text = dstmp.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
            TxtLxr.Text = dstmp.Tables(0).Rows(0).Item("flxr").ToString.Trim
            TxtLxdh.Text = dstmp.Tables(0).Rows(0).Item("flxdh").ToString.Trim
            TxtDph.Text = dstmp.Tables(0).Rows(0).Item("fdph").ToString.Trim
            TxtCllx.Text = dstmp.Tables(0).Rows(0).Item("fcllx").ToString.Trim
            ' CInt makes a non-numeric fclsno raise here and drops leading zeros, so "03" is
            ' stored as "3"; that form is what Icjfkf matches against rule lists.
            strClsno = CInt(dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim)
            ' Icjfkf needs strClsno and TxtJf1 set first, which is why it runs last.
            If Not Icjfkf(PIcStart.Trim & TxtIckh.Text.Trim) Then
                MsgBox("当前会员没有满足条件的兑换规则!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
                ' With no rule, the exchange box cannot be edited, and the empty grid also makes
                ' btnDh_Click refuse.
                TxtdhJf.ReadOnly = True
            Else
                TxtdhJf.ReadOnly = False
                TxtdhJf.Text = "0.00"
                txtJl.Text = "0.00"
            End If
            ' Locking the number box and read button keeps the loaded card fixed until
            ' BtnCancel_Click unlocks them.
            TxtIckh.ReadOnly = True
            BtnRead.Enabled = False
            btnDh.Enabled = True
            BtnCancel.Enabled = True

            btnDh.Enabled = True
            BtnCancel.Enabled = True
        End If

    End Sub
    Private Sub TxtdhJf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtdhJf.KeyPress
        ' Only digits, "." and backspace (8) get through. Pasted text raises no KeyPress, which is
        ' one reason TxtdhJf_Validating checks the value again.
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = ChrW(8) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub TxtdhJf_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtdhJf.Validating
        ' While no rule applies the box is read-only, and no preview is computed.
        If TxtdhJf.ReadOnly Then Exit Sub
        TxtdhJf.Text = QuanJiaoConvert(TxtdhJf.Text.Trim)
        If TxtdhJf.Text.Trim = "" Then
            TxtdhJf.Text = "0.00"
        Else
            ' Non-numeric input is reset to 0.00, and the preview below still runs, giving zero
            ' changes.
            If Not IsNumeric(TxtdhJf.Text.Trim) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
                TxtdhJf.Text = "0.00"
                TxtdhJf.Focus()

            End If

            ' Total earned points are not reduced by a redemption, so the total carries over
            ' unchanged.
            txtAddTotalJf.Text = "0.00"
            txtTotalJf2.Text = txtTotalJf1.Text
            ' Worked case: douDhdj 0.1, 200 points entered and 500.00 available give a reward of
            ' 20.00, a point change of -200.00 and 300.00 points after. With "代金券" and 50.00
            ' before, that balance becomes 70.00.
            txtJl.Text = Format(CDbl(TxtdhJf.Text.Trim) * douDhdj, "###0.00").Trim
            '扣分
            txtAddJf.Text = Format(CDbl(TxtdhJf.Text.Trim) * -1, "###0.00").Trim
            TxtJf2.Text = Format(CDbl(TxtJf1.Text.Trim) - CDbl(TxtdhJf.Text.Trim), "###0.00").Trim
            '工时券
            If strDhfs.Trim = "工时券" Then
                ' Each of the three branches puts the reward into its own balance and copies the
                ' other two unchanged. For any other reward type, the change and after boxes keep
                ' their earlier values.
                TxtAddGsq.Text = txtJl.Text
                TxtAddJe.Text = "0.00"
                TxtAddDjq.Text = "0.00"
                TxtDjq2.Text = TxtDjq1.Text
                TxtGsq2.Text = Format(CDbl(TxtGsq1.Text) + CDbl(TxtAddGsq.Text), "###0.00").Trim
                TxtJe2.Text = TxtJe1.Text
            End If
            '现金
            If strDhfs.Trim = "现金" Then
                TxtAddJe.Text = txtJl.Text
                TxtAddGsq.Text = "0.00"
                TxtAddDjq.Text = "0.00"
                TxtDjq2.Text = TxtDjq1.Text
                TxtGsq2.Text = TxtGsq1.Text
                TxtJe2.Text = Format(CDbl(TxtJe1.Text) + CDbl(TxtAddJe.Text), "###0.00").Trim
            End If
            '代金券
            If strDhfs.Trim = "代金券" Then
                TxtAddDjq.Text = txtJl.Text
                TxtAddJe.Text = "0.00"
                TxtAddGsq.Text = "0.00"
                TxtDjq2.Text = Format(CDbl(TxtDjq1.Text) + CDbl(TxtAddDjq.Text), "###0.00").Trim
                TxtGsq2.Text = TxtGsq1.Text
                TxtJe2.Text = TxtJe1.Text
            End If
        End If
    End Sub
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' ''卸货项目
        dgvExchangeItem.DataSource = Nothing
        ''清空业务表格
        strValidate = ""
        ' Emptying the grid makes btnDh_Click's rule check fail until a card is loaded again. The
        ' shared rule and card fields are cleared along with the boxes, so nothing from the
        ' previous card reaches the next one.
        strState = ""
        strClsno = ""
        strDay = ""
        strDhfs = ""
        douDhdj = 0
        lblJl.Text = "奖励代金券"
        TxtPzh.Text = ""
        TxtCllx.Text = ""
        TxtDjh.Text = ""
        TxtDph.Text = ""
        TxtIckh.Text = ""
        TxtKhmc.Text = ""
        TxtLxdh.Text = ""
        TxtLxr.Text = ""
        Txtmobile.Text = ""
        txtTotalJf.Text = ""
        Txtpoint.Text = ""
        Txtknje.Text = ""
        Txtgsmoney.Text = ""
        Txtdjmoney.Text = ""
        txtTotalJf1.Text = ""
        txtAddTotalJf.Text = ""
        txtTotalJf2.Text = ""
        TxtJf1.Text = ""
        txtAddJf.Text = ""
        TxtJf2.Text = ""
        TxtJe1.Text = ""
        TxtAddJe.Text = ""
        TxtJe2.Text = ""
        TxtGsq1.Text = ""
        TxtAddGsq.Text = ""
        TxtGsq2.Text = ""
        TxtDjq1.Text = ""
        TxtAddDjq.Text = ""
        TxtDjq2.Text = ""
        TxtClass.Text = ""
        TxtDjh.Text = ""
        TxtdhJf.Text = ""
        txtJl.Text = ""
        TxtdhJf.ReadOnly = True
        TxtIckh.ReadOnly = False
        btnDh.Enabled = False
        BtnCancel.Enabled = False
        BtnRead.Enabled = True
        BtnPrint.Enabled = False
        ''判断是否CPU卡
        If PIcType = "C" Then
            ' For "C" cards the read button stays disabled because their number is typed.
            BtnRead.Enabled = False
        End If

    End Sub
    Private Sub btnKnls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnls.Click
        If TxtIckh.Text.Trim = "" Then Exit Sub
        ' The history form gets the full prefixed number. It is disposed explicitly because a form
        ' shown with ShowDialog is not disposed when it closes.
        Dim frmTcls As New frmIcTcls(PIcStart.Trim & TxtIckh.Text.Trim)
        frmTcls.ShowDialog()
        frmTcls.Dispose()
    End Sub

    Private Sub btnDh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDh.Click
        ' Moving focus off the exchange box fires its Validating handler, so the reward and
        ' "after" boxes reflect the final input before they are read below.
        ToolStrip1.Focus()
        TextBox1.Focus()
        Dim strSql As String
        Dim strCardNo As String = PIcStart.Trim & TxtIckh.Text.Trim
        Dim strPzh As String = TxtPzh.Text.Trim

        Dim strVacardno As String
        Dim strConType As String
        Dim strConDjh As String

        If dgvExchangeItem.RowCount = 0 Then
            MsgBox("没有积分兑换规则!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub

        End If
        If TxtdhJf.Text.Trim = "" Then
            MsgBox("没有填写兑换积分!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            TxtdhJf.Focus()
            Exit Sub
        End If
        ' Points above the available balance are refused; an amount equal to it passes.
        If CDbl(TxtdhJf.Text) > CDbl(TxtJf1.Text.Trim) Then
            MsgBox("本次兑换积分大于卡内可兑换积分!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            TxtdhJf.Focus()
            Exit Sub
        End If
        ' The default button is No, so pressing Enter cancels the exchange.
        If MsgBox("确认进行本次积分兑换", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then Exit Sub
        ' These values are captured before the transaction and written to the card only after it
        ' ends.
        strWritePoint = TxtJf2.Text.Trim '售后本次积分
        strWriteGSQ = TxtGsq2.Text '售后本次工时券
        strWriteDJQ = TxtDjq2.Text '售后本次代金券
        strWriteMoney = TxtJe2.Text '售后本次现金
        '生成新单号
        TxtDjh.Text = F_CreatMaxDjh("会员兑换").Trim
        ' Two bill numbers are created: the exchange number, used for the exchange rows and the
        ' first log row, and one from the "储值登记" sequence, used for the second log row and the
        ' issued item.
        strVacardno = TxtDjh.Text.Trim
        strConType = "礼品兑换"
        strConDjh = F_CreatMaxDjh("储值登记")
        ' Every insert and update up to subEndTransaction runs inside one transaction. An
        ' exception shows a failure message and returns before the card is touched.
        Try
            subBeginTransaction()
            '写会员兑换表
            strSql = "insert into tb_card_exchange(fmcardno,fcmpno,fpzh,fconsumeDjh,fconsumeType,fuser)" & vbCrLf
            strSql = strSql & "values('" & Replace(PIcStart.Trim & TxtIckh.Text.Trim, "'", "''") & "','" & gPara.gstrSSTCODE.Trim.Trim & "'," & vbCrLf
            strSql = strSql & "'" & Replace(TxtPzh.Text.Trim, "'", "''") & "','" & strVacardno & "','" & strConType & "','" & gPara.gstrUserName.Trim & "')" & vbCrLf
            subExcuteSQL(strSql)
            '写消费单据明细
            strSql = "insert into tb_card_exchangedetail(fitem,fmcardno,fpzh,ftype,fprice,fValue," & vbCrLf
            strSql = strSql & "fExchangeDate,fconsumeDjh,fconsumeType,fcmpno)" & vbCrLf
            ' The detail row records the per-point price douDhdj and the number of points spent.
            strSql = strSql & "values('积分兑换" & strDhfs.Trim & "','" & Replace(strCardNo, "'", "''") & "','" & Replace(strPzh, "'", "''") &
            "','积分'," & douDhdj.ToString.Trim & "," & TxtdhJf.Text.Trim & "," & vbCrLf
            strSql = strSql & "getdate(),'" & strVacardno & "','" & strConType & "','" & gPara.gstrSSTCODE.Trim & "')"
            subExcuteSQL(strSql)
            Dim strMyBzsm As String = ""
            ' The remark describes the reward type, per-point price and points spent. LookItem
            ' then adjusts the card's points item, which needs TxtDjh to already hold the new bill
            ' number, because UpdateCardItem passes it on.
            strMyBzsm = "兑换【" & strDhfs.Trim & "】,每个积分可兑换【" & douDhdj.ToString.Trim & "】元," & _
               "参与兑换积分数量【" & TxtdhJf.Text.Trim & "】 "
            '处理IC卡软件中项目数量
            LookItem("积分", 0, douDhdj, "F", strMyBzsm)
            ''----------------------修改卡片资料-----------------------------------------
            strSql = "update tb_card_member set fpoint=" & CDbl(IIf(TxtJf2.Text.Trim = "", "0", TxtJf2.Text.Trim)) & ","
            ' The member row is set to the "after" balances; an empty box is saved as 0.
            strSql = strSql & "fgsmoney=" & CDbl(IIf(TxtGsq2.Text.Trim = "", "0", TxtGsq2.Text.Trim)) & ","
            strSql = strSql & "fdjmoney=" & CDbl(IIf(TxtDjq2.Text.Trim = "", "0", TxtDjq2.Text.Trim)) & ","
            strSql = strSql & "fmoney=" & CDbl(IIf(TxtJe2.Text.Trim = "", "0", TxtJe2.Text.Trim)) & "" & vbCrLf
            strSql = strSql & "where fmcardno='" & Replace(PIcStart.Trim & TxtIckh.Text.Trim, "'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            subExcuteSQL(strSql)
            ''------------------------流水账新增--------------------------------------
            strSql = " insert into Tb_card_operate(fmcardno, Foperno,Fopertype,Fdate, Fuser,fcmpno,"
            strSql = strSql & "fvaliddate,fclsno,fdjh,fpoint,fknmoney,fgsmoney,fdjmoney,fxllx,fgsf,fclf,fzje,fdpstType,fmoney)" & vbCrLf
            strSql = strSql & "  values('" & Replace(PIcStart.Trim & TxtIckh.Text.Trim, "'", "''") & "','" & TxtDjh.Text.Trim & "','礼品兑换',getdate(),"
            strSql = strSql & "  '" & gPara.gstrUserName.Trim.Trim & "','" & gPara.gstrSSTCODE.Trim & "',"
            strSql = strSql & "'" & strValidate.Trim & "'," & strClsno & ",'" & TxtDjh.Text.Trim & "',"
            strSql = strSql & " " & CDbl(IIf(TxtJf2.Text.Trim = "", "0", TxtJf2.Text.Trim)) & ","
            strSql = strSql & " " & CDbl(IIf(TxtJe2.Text.Trim = "", "0", TxtJe2.Text.Trim)) & ","
            strSql = strSql & " " & CDbl(IIf(TxtGsq2.Text.Trim = "", "0", TxtGsq2.Text.Trim)) & ","
            strSql = strSql & " " & CDbl(IIf(TxtDjq2.Text.Trim = "", "0", TxtDjq2.Text.Trim)) & ","
            strSql = strSql & " '',0,0,0,'兑换'," & CDbl(IIf(TxtAddJe.Text.Trim = "", "0", TxtAddJe.Text.Trim)) & ")"
            subExcuteSQL(strSql)

            ' The second log row, under the deposit bill, records the added cash, the after
            ' balances, the points spent as fconsumeMoney, and the reward's expiry strDay as its
            ' validity.
            strSql = " insert into Tb_card_operate(fmcardno,Foperno,Fopertype,Fdate,Fuser,fcmpno,fvaliddate,fclsno,fdjh,"
            strSql = strSql & "fmoney,fknmoney,fgsmoney,fdjmoney,fpoint,fconsumeMoney,ftjcs,fremark,fdpstType)"
            strSql = strSql & " values('" & Replace(PIcStart.Trim & TxtIckh.Text.Trim, "'", "''") & "','" & strConDjh & "','维修保养',getdate(),"
            strSql = strSql & "  '" & gPara.gstrUserName & "','" & gPara.gstrSSTCODE.Trim & "','" & strDay.Trim & "',"
            strSql = strSql & strClsno.Trim & ",'" & TxtDjh.Text.Trim & "',"
            strSql = strSql & " " & CDbl(IIf(TxtAddJe.Text.Trim = "", "0", TxtAddJe.Text.Trim)) & ","
            strSql = strSql & " " & CDbl(IIf(TxtJe2.Text.Trim = "", "0", TxtJe2.Text.Trim)) & ","
            strSql = strSql & " " & CDbl(IIf(TxtGsq2.Text.Trim = "", "0", TxtGsq2.Text.Trim)) & ","
            strSql = strSql & " " & CDbl(IIf(TxtDjq2.Text.Trim = "", "0", TxtDjq2.Text.Trim)) & ","
            strSql = strSql & " " & CDbl(IIf(TxtJf2.Text.Trim = "", "0", TxtJf2.Text.Trim)) & "," & TxtdhJf.Text.Trim & ",1,'来源：积分兑换','储值')" & vbCrLf
            subExcuteSQL(strSql)

            ' INSERT ... SELECT with no FROM inserts a single constant row: one issued item with
            ' quantity 1, price equal to the reward amount, expiry strDay, and pack and item codes
            ' chosen by CASE on the reward type.
            strSql = " insert into tb_card_itemdetail(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,Fitemtype,Fitemname,Fprice,Fqty," & vbCrLf
            strSql = strSql & "Fremark,Fcmpno,Fvalidlimit,Flimitdate,flimittype,fvaliddays,fopername)" & vbCrLf
            strSql = strSql & "select '" & strConDjh.Trim & "',fpackno=case when '" & strDhfs.Trim & "'='现金' then 'XJ000001' when '" & strDhfs.Trim & "'='代金券' then 'DJQ00001' when  '" & strDhfs.Trim & "'='工时券' then 'GSQ00001' end,"
            strSql = strSql & "Fpackname='" & strDhfs & "','" & Replace(PIcStart.Trim & TxtIckh.Text.Trim, "'", "''") & "',"
            strSql = strSql & "case when '" & strDhfs.Trim & "'='现金' then 'XJ000001' when '" & strDhfs.Trim & "'='代金券' then 'DJQ00001' when  '" & strDhfs.Trim & "'='工时券' then 'GSQ00001' end as fitemno," & vbCrLf
            strSql = strSql & "fitemtype='" & strDhfs & "',fitemname=case when '" & strDhfs & "'='现金' then '预充值' else '" & strDhfs & "' end ,1," & txtJl.Text.Trim & "," & vbCrLf
            strSql = strSql & " '积分兑换发放的套餐','" & gPara.gstrSSTCODE & "',fvalidlimit='T','" & strDay & "',flimittype='指定日期',fvaliddays=0,fopername='奖励扣分'" & vbCrLf
            ''流水表
            subExcuteSQL(strSql)
            ' The same item row goes into the flow table, with the operator and a "储值" consume
            ' type added.
            strSql = " insert into tb_card_itemdetail_flow(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,Fitemtype,Fitemname,Fprice,Fqty," & vbCrLf
            strSql = strSql & "Fremark,Fcmpno,Fvalidlimit,Flimitdate,flimittype,fvaliddays,fopername,fczy,fconsumetype)" & vbCrLf
            strSql = strSql & "select '" & strConDjh.Trim & "',fpackno=case when '" & strDhfs.Trim & "'='现金' then 'XJ000001' when '" & strDhfs.Trim & "'='代金券' then 'DJQ00001' when  '" & strDhfs.Trim & "'='工时券' then 'GSQ00001' end,"
            strSql = strSql & "Fpackname='" & strDhfs & "','" & Replace(PIcStart.Trim & TxtIckh.Text.Trim, "'", "''") & "',"
            strSql = strSql & "case when '" & strDhfs.Trim & "'='现金' then 'XJ000001' when '" & strDhfs.Trim & "'='代金券' then 'DJQ00001' when  '" & strDhfs.Trim & "'='工时券' then 'GSQ00001' end as fitemno," & vbCrLf
            strSql = strSql & "fitemtype='" & strDhfs & "',fitemname=case when '" & strDhfs & "'='现金' then '预充值' else '" & strDhfs & "' end ,1," & txtJl.Text.Trim & "," & vbCrLf
            strSql = strSql & " '积分兑换发放的套餐','" & gPara.gstrSSTCODE & "',fvalidlimit='T','" & strDay & "',flimittype='指定日期',fvaliddays=0,fopername='奖励扣分','" & gPara.gstrUserName.Trim & "','储值'"
            subExcuteSQL(strSql)

            subEndTransaction()
        Catch ex As Exception
            MsgBox("项目兑换失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub
        End Try
        ' Disabled right after the commit, so a second click cannot save the exchange twice while
        ' the card is written. Every reader type then writes the four after balances in the same
        ' order. Any failed step exits without the success message and leaves BtnPrint disabled.
        btnDh.Enabled = False
        ''写卡
        If PIcType = "T" Then
            ''初始化接触式IC卡
            If IcDevice_Prepare() = False Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            If Not rd_swr4428("PP", 120, 8, strWritePoint, "积分") Then Exit Sub
            If Not rd_swr4428("PP", 128, 8, strWriteGSQ, "工时券") Then Exit Sub
            If Not rd_swr4428("PP", 136, 8, strWriteDJQ, "代金券") Then Exit Sub
            If Not rd_swr4428("PP", 144, 8, strWriteMoney, "储值金额") Then Exit Sub
        ElseIf PIcType = "F" Then
            ''初始化非接触式IC卡
            If dev_init() = False Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            If m1_getCarNo() = "-1" Then
                rf_closeDevice()
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            dev_beep(10)
            ' Each contactless write closes the device and names the value that failed.
            If Not rf_WriteText(45, strWritePoint) Then
                rf_closeDevice()
                MsgBox("IC卡积分写入失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            If Not rf_WriteText(48, strWriteGSQ) Then
                rf_closeDevice()
                MsgBox("IC卡工时券写入失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            If Not rf_WriteText(49, strWriteDJQ) Then
                rf_closeDevice()
                MsgBox("IC卡代金券写入失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            If Not rf_WriteText(50, strWriteMoney) Then
                rf_closeDevice()
                MsgBox("IC卡储值金额写入失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            rf_closeDevice()
        ElseIf PIcType = "M" Then
            ''初始化接触式IC卡
            If IcDevice_Prepare() = False Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            If Not rd_swr4442("PP", 126, 8, strWritePoint, "积分") Then Exit Sub
            If Not rd_swr4442("PP", 134, 8, strWriteGSQ, "工时券") Then Exit Sub
            If Not rd_swr4442("PP", 142, 8, strWriteDJQ, "代金券") Then Exit Sub
            If Not rd_swr4442("PP", 150, 8, strWriteMoney, "储值金额") Then Exit Sub
        End If
        ' Reaching this point means the database and the card both hold the new balances.
        MsgBox("项目兑换成功!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
        BtnPrint.Enabled = True
        btnDh.Enabled = False
        TxtdhJf.ReadOnly = True

    End Sub
    '处理项目数量
    Private Sub LookItem(ByVal strMyType As String, ByVal i As Integer, ByVal dblItemPrice As Double, ByVal strFlag As String, ByVal strBzsm As String)
        '添加项目处理,直接在本地保存数据
        Dim dblValue As Double
        ' Only the "积分" type is handled; any other type changes nothing.
        Select Case strMyType
            Case "积分"   '修改本身值
                ' The quantity adjusted is the number of points entered for this exchange.
                dblValue = CDbl(Me.TxtdhJf.Text.Trim)
                UpdateCardItem(strMyType, dblValue, dblItemPrice, strFlag, strBzsm)

        End Select
    End Sub
    Private Sub UpdateCardItem(ByVal strType As String, ByVal dblValue As Double, ByVal dblItemPrice As Double, ByVal strFlag As String, ByVal strBzsm As String)
        ''获取项目信息
        Dim ds As DataSet
        ' Reads the card's items of the given type and hands them to updateItem, along with the
        ' full card number and the current bill number from TxtDjh.
        ds = QueryCardItem(strType, PIcStart.Trim & TxtIckh.Text.Trim)
        '''更新卡内项目数量
        updateItem(ds, dblValue, dblItemPrice, strFlag, PIcStart.Trim & TxtIckh.Text.Trim, TxtDjh.Text.Trim, strBzsm)
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
