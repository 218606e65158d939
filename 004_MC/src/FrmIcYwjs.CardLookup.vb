' Handles member-card lookup and reset on a service-billing form. A card is found by plate number
' (txtXkpzh) or card number (TxtXkIckh) when the matching text box is validated. get_cardInfo runs
' the query, checks expiry and status, and copies the row into the on-screen fields and shared
' form fields, then calls GetKyed. On success each validating handler loads balances and bindings,
' locks both lookup boxes and unlocks the billing inputs. The cancel button undoes that: it
' relocks the inputs, clears the grids and detail tables, and reopens the lookup.
Partial Public Class FrmIcYwjs
    Inherits FormBasePage

    Private Sub BtnXkCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXkCancel.Click


        ' Reverses the enabling done by the two validating handlers, so the form returns to the
        ' state where a new card can be looked up.
        DgvCardPack.Enabled = True
        BtnXkRead.Enabled = True
        BtnXkCancel.Enabled = False
        BtnJS.Enabled = False
        BtnPrint.Enabled = False
        btnPrint_dj.Enabled = False
        btnDxfs.Enabled = False
        ' The Integer 1 converts to True; the validating handlers use 0 and 1 in the same way.
        txtRemark.ReadOnly = 1
        txtWtsh.ReadOnly = 1
        cmbxllx.Enabled = False
        btnWts.Enabled = False
        tx_gshj.ReadOnly = True
        tx_xlclhj.ReadOnly = True
        tx_xsclhj.ReadOnly = True
        tx_qthj.ReadOnly = True
        ED_SKJE.ReadOnly = True
        txtGsyh.ReadOnly = True
        txtclyh.ReadOnly = True
        cmbxllx.Enabled = False

        ' InitValue runs before the label, combo and grid resets below, so those explicit values
        ' are the ones left on screen.
        InitValue()
        lblKyed.Text = "本次可用工时券额度: 0 元  可用代金券额度: 0 元"
        CmbJslx.Text = ""
        CmbJslx.Enabled = False
        cmbDph.Enabled = False
        cmbDph.Text = Nothing

        ' When PIcType is "C", the read button and its label stay hidden and the card number box
        ' stays editable, so the number must be typed.
        If modPublic.PIcType = "C" Then
            BtnXkRead.Visible = False
            lbldk.Visible = False
            TxtXkIckh.ReadOnly = False
        End If

        txtXkpzh.Focus()

        ' Clears the form-level amounts and the two detail tables along with their grids, so
        ' nothing from the cancelled card carries into the next lookup.
        Dms_Cy_Wxgsf = 0
        Dms_Cy_Wxclf = 0

        dtWxpj = Nothing
        dtXlgw = Nothing

        dgvWxpj.DataSource = Nothing
        dgvXlgw.DataSource = Nothing

        ' Resets both tab captions to a zero discount amount.
        tpWxxm.Text = "维修项目(参与折扣:0.00)"
        tpWxpj.Text = "维修配件(参与折扣:0.00)"
    End Sub

    Private Sub txtXkpzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtXkpzh.Validating


        ' A read-only box means a card is already loaded; skipping here stops focus changes from
        ' reloading it.
        If txtXkpzh.ReadOnly = True Then Exit Sub
        ' Reset to "T" so that only a get_cardInfo failure which sets "F" (no row found or
        ' abnormal state) clears the plate text below.
        strSuccFlag = "T"

        If txtXkpzh.Text.ToString.Trim <> "" Then
            '如果校验失败,则不执行如下语句
            If Not get_cardInfo(txtXkpzh.Text.ToString.Trim, "PZH", "XK") Then
                If strSuccFlag = "F" Then
                    txtXkpzh.Text = ""
                End If
                Exit Sub
            End If

            ' These loads, and the bindings below, run only after a successful lookup. By then
            ' TxtXkIckh holds the card number found from the plate.
            GetGsqMax()
            GetDjqMax()
            GetJfMax()

            ' Both bindings take the full stored card number: PIcStart plus the number shown
            ' without its prefix.
            BindCardNew(PIcStart.Trim & Me.TxtXkIckh.Text.ToString.Trim())
            '绑定单号
            BindCmbDPH(PIcStart.Trim & Me.TxtXkIckh.Text.ToString.Trim())

            txtRemark.ReadOnly = False

            BtnXkRead.Enabled = False
            BtnJS.Enabled = True
            BtnXkCancel.Enabled = True

            ' Locks both lookup boxes so the loaded card cannot be changed until cancel reopens
            ' them.
            TxtXkIckh.ReadOnly = 1
            txtXkpzh.ReadOnly = 1

            txtWtsh.ReadOnly = 0
            cmbxllx.Enabled = 1
            btnWts.Enabled = 1
            CmbJslx.Enabled = True
            tx_gshj.ReadOnly = False
            tx_xlclhj.ReadOnly = False
            tx_xsclhj.ReadOnly = False
            tx_qthj.ReadOnly = False
            ED_SKJE.ReadOnly = False
            txtGsyh.ReadOnly = False
            txtclyh.ReadOnly = False
            txtWtsh.Focus()


        End If
    End Sub

    Private Sub TxtXkIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtXkIckh.Validating


        If TxtXkIckh.ReadOnly = True Then Exit Sub
        strSuccFlag = "T"

        ' Same flow as the plate handler, except PIcStart is prefixed to the typed number before
        ' the lookup.
        If TxtXkIckh.Text.ToString.Trim.Trim <> "" Then

            ' The return value of this first call is ignored; only strSuccFlag is tested. A
            ' missing or abnormal card sets "F" and clears the box. An expired card leaves "T", so
            ' the second call below repeats the lookup and its False ends the handler.
            get_cardInfo(PIcStart.Trim & Me.TxtXkIckh.Text.ToString.Trim(), "ICKH", "XK")
            If strSuccFlag = "F" Then
                TxtXkIckh.Text = ""
                Exit Sub
            End If
            If Not get_cardInfo(PIcStart.Trim & Me.TxtXkIckh.Text.ToString.Trim(), "ICKH", "XK") Then
                Exit Sub
            End If
            GetGsqMax()
            GetDjqMax()
            GetJfMax()
            BindCardNew(PIcStart.Trim() & Me.TxtXkIckh.Text.ToString.Trim())
            '绑定单号
            BindCmbDPH(PIcStart.Trim() & Me.TxtXkIckh.Text.ToString.Trim())

            ' Selects the first CmbJslx entry; the plate handler does not do this.
            CmbJslx.SelectedIndex = 0
            txtRemark.ReadOnly = 0
            TxtXkIckh.ReadOnly = 1
            BtnXkRead.Enabled = False
            BtnJS.Enabled = True
            BtnXkCancel.Enabled = True
            txtXkpzh.ReadOnly = 1

            txtWtsh.ReadOnly = 0
            cmbxllx.Enabled = 1
            btnWts.Enabled = 1
            CmbJslx.Enabled = True
            tx_gshj.ReadOnly = False
            tx_xlclhj.ReadOnly = False
            tx_xsclhj.ReadOnly = False
            tx_qthj.ReadOnly = False
            ED_SKJE.ReadOnly = False
            txtGsyh.ReadOnly = False
            txtclyh.ReadOnly = False
            txtWtsh.Focus()



        End If
    End Sub

    ''' <summary>
    ''' strFlag "ICKH" searches by card number, and any other value searches by plate. Only
    ''' strParaFromFlag "XK" validates the row and fills the form. For any other value nothing is
    ''' checked or filled, yet True is still returned.
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String, ByVal strParaFromFlag As String) As Boolean

        Dim fvaliddate As String = ""
        Dim Sqlstr As String
        Dim ds As DataSet
        Dim fstate As String
        Dim dtnow As Date

        '1、获取会员信息
        '根据不同判断条件进行查询
        If strFlag = "ICKH" Then
            ' The two queries differ only in the WHERE column. Single quotes in the search value
            ' are doubled so they stay literal in the SQL text. The vehicle tables come from the
            ' database named by gstrSvwName, and rows are limited to the current company code.
            ' fclxz falls back to fclyt when empty, and fmobilemsg falls back to fmobile.
            Sqlstr = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf _
                     & "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf _
                     & "a.fstate,a.fuser,c.fpzh,c.fdph,c.fcllx,case when c.fclxz='' then c.fclyt else c.fclxz end as fclxz,convert(char(10),c.flzrq,120) as flzrq," & vbCrLf _
                    & " c.ffdjh,c.fbxgsmc,c.flxdz, " & vbCrLf _
                     & "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.fTotalPoint,a.Fmoney,b.fclsname,a.fljfy,a.fpassword, convert(char(10),c.fbxdqsj,120) as fbxdqsj, " & vbCrLf _
                     & "case when isnull(a.fmobilemsg,'')='' then isnull(a.fmobile,'') else a.fmobilemsg end as fmobilemsg,isnull(d.fcrmcxdl,'') as fcxdl " & vbCrLf _
                     & "from tb_card_member a with(nolock) " & vbCrLf _
                     & "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf _
                       & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " & vbCrLf _
                     & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx d on c.fcllx=d.fcllx " & vbCrLf _
                     & "where a.fmcardno='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by a.fstate"
        Else
            Sqlstr = "select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf _
                    & "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf _
                    & "a.fstate, a.fuser, c.fpzh, c.fdph,c.fcllx,case when c.fclxz='' then c.fclyt else c.fclxz end as fclxz,convert(char(10),c.flzrq,120) as flzrq, " & vbCrLf _
                     & " c.ffdjh,c.fbxgsmc,c.flxdz, " & vbCrLf _
                     & "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.fTotalPoint,a.Fmoney,b.fclsname,a.fljfy,a.fpassword, convert(char(10),c.fbxdqsj,120) as fbxdqsj, " & vbCrLf _
                     & "case when isnull(a.fmobilemsg,'')='' then isnull(a.fmobile,'') else a.fmobilemsg end as fmobilemsg,isnull(d.fcrmcxdl,'') as fcxdl " & vbCrLf _
                    & "from tb_card_member a with(nolock) " & vbCrLf _
                     & "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf _
                       & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " & vbCrLf _
                      & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx d on c.fcllx=d.fcllx " & vbCrLf _
                     & "where a.fPZH='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by a.fstate"

        End If

        ' The query orders by fstate and only row 0 is read, so when several rows match, the one
        ' whose state sorts first is checked and loaded.
        ds = GetDataset(Sqlstr)

        Select Case strParaFromFlag
            Case "XK"
                '如果是相卡入口,则
                '在取卡过程中,先定位卡号记录是否存在
                If strFlag = "PZH" Then
                    If ds.Tables(0).Rows.Count = 0 Then
                        txtXkpzh.Text = ""
                        txtXkpzh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录!", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                    fvaliddate = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                    ' Dates come back as yyyy-mm-dd text and are compared with today's date only.
                    ' A card is still accepted on its expiry day and rejected from the next day.
                    If CDate(fvaliddate) < GetDateTime().Date Then '卡过期
                        MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                    fstate = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                    ' On an abnormal state the card number box is cleared and "F" is set, so in
                    ' the plate path the caller also clears the plate box.
                    If fstate <> "正常" Then
                        TxtXkIckh.Text = ""
                        TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        ' The prefix is cut off by its length. For example, with PIcStart "AB" and
                        ' stored card number "AB123", the message shows "123".
                        MsgBox("该卡是" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & ":" & "[" & fstate & "]" & "状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                        Return False
                    End If

                End If

                If strFlag = "ICKH" Then
                    If ds.Tables(0).Rows.Count = 0 Then
                        TxtXkIckh.Text = ""
                        TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录!", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                    fvaliddate = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                    If CDate(fvaliddate) < GetDateTime().Date Then
                        MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                    fstate = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
                    If fstate <> "正常" Then
                        TxtXkIckh.Text = ""
                        TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("该卡是:" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "[" & fstate & "]" & "状态,请核对!", MsgBoxStyle.Critical, "系统提示")
                        Return False
                    End If
                End If

                ' Every check above has passed at this point, so the fields below always come from
                ' a valid, normal, unexpired row.
                strPassword = ds.Tables(0).Rows(0).Item("fpassword").ToString.Trim

                ' Writes the card number back without its prefix. After a plate lookup, the
                ' GetICMoney calls below and the caller's bindings then use the card that was
                ' found.
                TxtXkIckh.Text = ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
                TxtXkClass.Text = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim & "|" & ds.Tables(0).Rows(0).Item("fclsname").ToString.Trim
                txtXkpzh.Text = ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim
                txtXkDph.Text = ds.Tables(0).Rows(0).Item("fdph").ToString.Trim

                ' These values are held in form fields, not shown in controls, so other form code
                ' can use them.
                strFfdjh_dc = ds.Tables(0).Rows(0).Item("ffdjh").ToString.Trim
                strFbxgsmc_dc = ds.Tables(0).Rows(0).Item("fbxgsmc").ToString.Trim
                strFlxdz_dc = ds.Tables(0).Rows(0).Item("flxdz").ToString().Trim

                txtXkcllx.Text = ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                txtClxz.Text = ds.Tables(0).Rows(0).Item("fclxz").ToString.Trim
                TxtXklzrq.Text = ds.Tables(0).Rows(0).Item("flzrq").ToString.Trim
                TxtXkkhmc.Text = ds.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
                txtXklxr.Text = ds.Tables(0).Rows(0).Item("flxr").ToString.Trim
                TxtXklxdh.Text = ds.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                txtxkmobile.Text = ds.Tables(0).Rows(0).Item("fmobile").ToString.Trim
                fssjhm = ds.Tables(0).Rows(0).Item("fmobilemsg").ToString.Trim

                txtTotalJf.Text = ds.Tables(0).Rows(0).Item("fTotalPoint").ToString.Trim
                ' Points are read through GetICMoney rather than the query. The same call fills
                ' both Txtpoint and lnOldPoint.
                Txtpoint.Text = GetICMoney(PIcStart.Trim & Me.TxtXkIckh.Text.Trim, "积分")
                ' "###0.00" gives two decimals with no thousands separator, so 12.5 becomes
                ' "12.50".
                lnOldPoint = Format(GetICMoney(PIcStart.Trim & Me.TxtXkIckh.Text.Trim, "积分"), "###0.00")
                ' Total points and accumulated fee come from the query row; the coupon and cash
                ' balances are fetched per type through GetICMoney.
                lnTotalPoint = Format(CDbl(ds.Tables(0).Rows(0).Item("fTotalPoint").ToString.Trim), "###0.00")
                lnljfy = Format(CDbl(ds.Tables(0).Rows(0).Item("fljfy").ToString.Trim), "###0.00")
                lnGsmoney = Format(GetICMoney(PIcStart.Trim & Me.TxtXkIckh.Text.Trim, "工时券"), "###0.00")
                lnDjmoney = Format(GetICMoney(PIcStart.Trim & Me.TxtXkIckh.Text.Trim, "代金券"), "###0.00")
                lnMoney = Format(GetICMoney(PIcStart.Trim & Me.TxtXkIckh.Text.Trim, "现金"), "###0.00")
                khh = ds.Tables(0).Rows(0).Item("fkhh").ToString.Trim
                ldValiddate = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                strClass = ds.Tables(0).Rows(0).Item("fclsno").ToString.Trim()
                strMyCxdl = ds.Tables(0).Rows(0).Item("fcxdl").ToString.Trim
                strBxdqsj = ds.Tables(0).Rows(0).Item("fbxdqsj").ToString.Trim

                ' GetKyed runs last, after every card field above has been set.
                GetKyed()
        End Select
        Return True
    End Function

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub BtnYeQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYeQuery.Click
        ' With no plate loaded there is nothing to query, so the history dialog is not opened.
        If txtXkpzh.Text.Trim = "" Then Exit Sub
        ' The history form is shown modally and disposed once it closes.
        Dim frm As New frmquery_servicehis(txtXkpzh.Text.Trim, "", "")
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub DgvCardPack_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvCardPack.CellValueChanged
        ' Only edits in the first column trigger a recalculation, and only for the row that
        ' changed.
        If (DgvCardPack.Rows.Count > 0 And e.ColumnIndex = 0) Then
            Caculate_Je(e.RowIndex)
        End If
    End Sub


End Class
