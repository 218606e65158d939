' Loads a member card into the settlement form, found either by plate number or by card number.
' The card is checked, its data is copied into controls and form fields, and the entry controls
' are unlocked; the cancel button locks them again and drops the loaded work. Both validating
' handlers set strSuccFlag to "T", call get_cardInfo, and clear their own box when the flag comes
' back "F". On success they call GetGsqMax, GetDjqMax, GetJfMax, BindCardNew and BindCmbDPH in
' that order. Card numbers are shown without the modPublic.PIcStart prefix but are queried and
' passed on with it.
Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

    ''' <summary>
    ''' Puts the form back to how it was before a card was read: entry controls are locked, total
    ''' and discount boxes become read-only, and the card-number box is editable again.
    ''' </summary>
    Private Sub BtnXkCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXkCancel.Click
        DgvCardPack.Enabled = True
        BtnXkRead.Enabled = True
        BtnXkCancel.Enabled = False
        BtnJS.Enabled = False
        BtnPrint.Enabled = False
        btnPrint_dj.Enabled = False
        btnDxfs.Enabled = False
        txtRemark.ReadOnly = True
        txtWtsh.ReadOnly = True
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
        Call InitValue()
        ' No card is loaded any more, so both available amounts are shown as zero.
        lblKyed.Text = "本次可用工时券额度: " & "0" & " 元" & "  可用代金券额度: " & "0" & " 元"
        CmbJslx.Text = ""
        CmbJslx.Enabled = False
        cmbDph.Enabled = False
        cmbDph.Text = Nothing
        BtnXkRead.Visible = False
        lbldk.Visible = False
        TxtXkIckh.ReadOnly = False
        txtXkpzh.Focus()
        ' Zeroing these repair amounts and dropping both work tables keeps the next card from
        ' carrying over the previous vehicle's items; the grids are unbound too, so they stop
        ' showing the old rows.
        Dms_Cy_Wxgsf = 0
        Dms_Cy_Wxclf = 0
        dtWxpj = Nothing
        dtXlgw = Nothing
        dgvWxpj.DataSource = Nothing
        dgvXlgw.DataSource = Nothing
        ' Tab captions go back to a zero discount base to match the emptied grids.
        tpWxxm.Text = "维修项目(参与折扣:0.00)"
        tpWxpj.Text = "维修配件(参与折扣:0.00)"
    End Sub

    Private Sub txtXkpzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtXkpzh.Validating

        ' Both lookup boxes are locked after a successful lookup, so read-only here means a card
        ' is already loaded and no new lookup runs. e.Cancel is never set, so focus can always
        ' leave this box, and an empty box does nothing.
        If txtXkpzh.ReadOnly Then
            Exit Sub
        End If

        If Not txtXkpzh.Text.Trim() = "" Then
            ' strSuccFlag is shared with get_cardInfo, which only ever sets it to "F", so it must
            ' be reset before each call.
            strSuccFlag = "T"
            Dim blnOk As Boolean = get_cardInfo(txtXkpzh.Text.Trim(), "PZH", "XK")
            ' "F" means the plate was not found or the card is not in the normal state, so the
            ' entry is cleared. An expired card returns False with the flag still "T", so the text
            ' stays and only the steps below are skipped.
            If strSuccFlag = "F" Then
                txtXkpzh.Text = ""
                Exit Sub
            End If
            If Not blnOk Then Exit Sub
            ' Runs only for a card that passed every check. TxtXkIckh now holds the unprefixed
            ' number written by get_cardInfo, so the prefix is added back for each call.
            Call GetGsqMax()
            Call GetDjqMax()
            Call GetJfMax()
            Call BindCardNew(modPublic.PIcStart.Trim & TxtXkIckh.Text.Trim())
            Call BindCmbDPH(modPublic.PIcStart.Trim & TxtXkIckh.Text.Trim())
            ' Editing is unlocked and both lookup boxes are locked, which makes the read-only
            ' guard above stop any second lookup until cancel.
            txtRemark.ReadOnly = False
            BtnXkRead.Enabled = False
            BtnJS.Enabled = True
            BtnXkCancel.Enabled = True
            TxtXkIckh.ReadOnly = True
            txtXkpzh.ReadOnly = True
            txtWtsh.ReadOnly = False
            cmbxllx.Enabled = True
            btnWts.Enabled = True
            CmbJslx.Enabled = True
            tx_gshj.ReadOnly = False
            tx_xlclhj.ReadOnly = False
            tx_xsclhj.ReadOnly = False
            tx_qthj.ReadOnly = False
            ED_SKJE.ReadOnly = False
            txtGsyh.ReadOnly = False
            txtclyh.ReadOnly = False
            txtWtsh.Focus()
            Return
        End If
    End Sub

    Private Sub TxtXkIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtXkIckh.Validating

        ' Same flow as the plate lookup, except the typed number gets the card prefix before the
        ' query.
        If TxtXkIckh.ReadOnly Then
            Exit Sub
        End If
        strSuccFlag = "T"
        If Not TxtXkIckh.Text.Trim().Trim = "" Then
            Dim blnOk As Boolean = get_cardInfo(modPublic.PIcStart.Trim & TxtXkIckh.Text.Trim(), "ICKH", "XK")
            If strSuccFlag = "F" Then
                TxtXkIckh.Text = ""
                Exit Sub
            End If
            If Not blnOk Then Exit Sub
            Call GetGsqMax()
            Call GetDjqMax()
            Call GetJfMax()
            Call BindCardNew(modPublic.PIcStart.Trim & TxtXkIckh.Text.Trim())
            Call BindCmbDPH(modPublic.PIcStart.Trim & TxtXkIckh.Text.Trim())
            ' Unlike the plate path, this also selects the first settlement type.
            Me.CmbJslx.SelectedIndex = 0
            Me.txtRemark.ReadOnly = False
            TxtXkIckh.ReadOnly = True
            BtnXkRead.Enabled = False
            BtnJS.Enabled = True
            BtnXkCancel.Enabled = True
            txtXkpzh.ReadOnly = True
            txtWtsh.ReadOnly = False
            cmbxllx.Enabled = True
            btnWts.Enabled = True
            CmbJslx.Enabled = True
            tx_gshj.ReadOnly = False
            tx_xlclhj.ReadOnly = False
            tx_xsclhj.ReadOnly = False
            tx_qthj.ReadOnly = False
            ED_SKJE.ReadOnly = False
            txtGsyh.ReadOnly = False
            txtclyh.ReadOnly = False
            txtWtsh.Focus()
            Return
        End If

    End Sub


    ''' <summary>
    ''' Runs one query for the card, by full card number when strFlag is "ICKH" and by plate for any
    ''' other flag. The query joins the card class and, from the database named in
    ''' gPara.gstrSvwName, the vehicle and vehicle-type tables. Checks and field loading happen only
    ''' when strParaFromFlag is "XK"; any other value returns True with nothing set. Returns False
    ''' when the card is missing, expired or not in the normal state.
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String, ByVal strParaFromFlag As String) As Boolean
        Dim dsTmp As DataSet
        Dim sSql As String
        Dim MyValid As String = ""

        If strFlag = "ICKH" Then
            ' Both queries differ only in the WHERE column. Dates come back as yyyy-mm-dd text
            ' (style 120), so CDate can parse them and the boxes show no time. fclxz falls back to
            ' fclyt when it is empty, and the message mobile falls back to fmobile.
            sSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            sSql = sSql & "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf
            sSql = sSql & "a.fstate,a.fuser,c.fpzh,c.fdph,c.fcllx,case when c.fclxz='' then c.fclyt else c.fclxz end as fclxz,convert(char(10),c.flzrq,120) as flzrq," & vbCrLf
            sSql = sSql & " c.ffdjh,c.fbxgsmc,c.flxdz, " & vbCrLf
            sSql = sSql & "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.fTotalPoint,a.Fmoney,b.fclsname,a.fljfy,a.fpassword, convert(char(10),c.fbxdqsj,120) as fbxdqsj, " & vbCrLf
            sSql = sSql & "case when isnull(a.fmobilemsg,'')='' then isnull(a.fmobile,'') else a.fmobilemsg end as fmobilemsg,isnull(d.fcrmcxdl,'') as fcxdl " & vbCrLf
            sSql = sSql & "from tb_card_member a with(nolock) " & vbCrLf
            sSql = sSql & "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            sSql = sSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " & vbCrLf
            sSql = sSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx d on c.fcllx=d.fcllx " & vbCrLf
            ' Quotes in the value are doubled, so a plate like O'1 still forms valid SQL text.
            ' Rows are limited to the current company code and sorted by fstate, so when several
            ' cards match, the one sorting first is the one checked and loaded.
            sSql = sSql & "where a.fmcardno='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim() & "' order by a.fstate"
        Else
            sSql = "select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            sSql = sSql & "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," & vbCrLf
            sSql = sSql & "a.fstate, a.fuser, c.fpzh, c.fdph,c.fcllx,case when c.fclxz='' then c.fclyt else c.fclxz end as fclxz,convert(char(10),c.flzrq,120) as flzrq, " & vbCrLf
            sSql = sSql & " c.ffdjh,c.fbxgsmc,c.flxdz, " & vbCrLf
            sSql = sSql & "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.fTotalPoint,a.Fmoney,b.fclsname,a.fljfy,a.fpassword, convert(char(10),c.fbxdqsj,120) as fbxdqsj, " & vbCrLf
            sSql = sSql & "case when isnull(a.fmobilemsg,'')='' then isnull(a.fmobile,'') else a.fmobilemsg end as fmobilemsg,isnull(d.fcrmcxdl,'') as fcxdl " & vbCrLf
            sSql = sSql & "from tb_card_member a with(nolock) " & vbCrLf
            sSql = sSql & "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            sSql = sSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " & vbCrLf
            sSql = sSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx d on c.fcllx=d.fcllx " & vbCrLf
            sSql = sSql & "where a.fPZH='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim() & "' order by a.fstate"
        End If

        dsTmp = GetDataset(sSql)

        Select Case strParaFromFlag
            Case "XK"
                If strFlag = "PZH" Then

                    If dsTmp.Tables(0).Rows.Count = 0 Then
                        Me.txtXkpzh.Text = ""
                        txtXkpzh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录!", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    Else
                        MyValid = dsTmp.Tables(0).Rows(0).Item("fvaliddate").ToString().Trim()
                        ' The card stays usable through its valid date: a valid date equal to
                        ' today passes, and any earlier date fails.
                        If CDate(MyValid) < GetDateTime().Date Then
                            MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.Exclamation, "系统提示")
                            Return False
                        End If
                        If dsTmp.Tables(0).Rows(0).Item("fstate").ToString().Trim() <> "正常" Then
                            ' In the plate path this clears the card-number box, while the caller
                            ' clears the plate box once it sees "F".
                            Me.TxtXkIckh.Text = ""
                            Me.TxtXkIckh.Focus()
                            strSuccFlag = "F"
                            ' Substring drops the prefix length from the stored number; with a
                            ' two-character prefix, "AB1001" is shown as "1001".
                            MsgBox("该卡是" & dsTmp.Tables(0).Rows(0).Item("fmcardno").ToString().Trim.Substring(modPublic.PIcStart.Trim.Length) & ":" & "[" & dsTmp.Tables(0).Rows(0).Item("fstate").ToString().Trim() & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                            Return False
                        End If
                    End If

                End If

                If strFlag = "ICKH" Then
                    If dsTmp.Tables(0).Rows.Count = 0 Then
                        Me.TxtXkIckh.Text = ""
                        Me.TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        ' strCardPara already carries the prefix here, so it is stripped for the
                        ' message.
                        MsgBox("系统中不存在卡号为[" & strCardPara.Substring(modPublic.PIcStart.Trim.Length) & "]的记录!", MsgBoxStyle.Exclamation, "系统提示")
                        Return False

                    End If

                    MyValid = dsTmp.Tables(0).Rows(0).Item("fvaliddate").ToString().Trim()
                    If CDate(MyValid) < GetDateTime().Date Then
                        MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.Exclamation, "系统提示")
                        Return False
                    End If
                    If dsTmp.Tables(0).Rows(0).Item("fstate").ToString().Trim() <> "正常" Then
                        Me.TxtXkIckh.Text = ""
                        Me.TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("该卡是:" & dsTmp.Tables(0).Rows(0).Item("fmcardno").ToString().Trim.Substring(modPublic.PIcStart.Trim.Length) & "[" & dsTmp.Tables(0).Rows(0).Item("fstate").ToString().Trim() & "]状态,请核对!", MsgBoxStyle.Critical, "系统提示")
                        Return False
                    End If
                End If
                ' Everything below reads row 0, the first card in fstate order, into text boxes
                ' and into form fields that later steps read.
                strPassword = dsTmp.Tables(0).Rows(0).Item("fpassword").ToString().Trim()
                ' The unprefixed number is written back; in the plate path this is how TxtXkIckh
                ' gets filled before BindCardNew runs.
                Me.TxtXkIckh.Text = dsTmp.Tables(0).Rows(0).Item("fmcardno").ToString().Trim.Substring(modPublic.PIcStart.Trim.Length)
                Me.TxtXkClass.Text = dsTmp.Tables(0).Rows(0).Item("fclsno").ToString().Trim() & "|" & dsTmp.Tables(0).Rows(0).Item("fclsname").ToString().Trim()
                Me.txtXkpzh.Text = dsTmp.Tables(0).Rows(0).Item("fpzh").ToString().Trim()
                txtXkDph.Text = dsTmp.Tables(0).Rows(0).Item("fdph").ToString().Trim()
                strFfdjh_dc = dsTmp.Tables(0).Rows(0).Item("ffdjh").ToString().Trim()
                strFbxgsmc_dc = dsTmp.Tables(0).Rows(0).Item("fbxgsmc").ToString().Trim()
                strFlxdz_dc = dsTmp.Tables(0).Rows(0).Item("flxdz").ToString().Trim()
                txtXkcllx.Text = dsTmp.Tables(0).Rows(0).Item("fcllx").ToString().Trim()
                txtClxz.Text = dsTmp.Tables(0).Rows(0).Item("fclxz").ToString().Trim()
                TxtXklzrq.Text = dsTmp.Tables(0).Rows(0).Item("flzrq").ToString().Trim()
                Me.TxtXkkhmc.Text = dsTmp.Tables(0).Rows(0).Item("fkhmc").ToString().Trim()
                txtXklxr.Text = dsTmp.Tables(0).Rows(0).Item("flxr").ToString().Trim()
                TxtXklxdh.Text = dsTmp.Tables(0).Rows(0).Item("flxdh").ToString().Trim()
                txtxkmobile.Text = dsTmp.Tables(0).Rows(0).Item("fmobile").ToString().Trim()
                fssjhm = dsTmp.Tables(0).Rows(0).Item("fmobilemsg").ToString().Trim()
                txtTotalJf.Text = dsTmp.Tables(0).Rows(0).Item("fTotalPoint").ToString().Trim()
                ' The points balance comes from GetICMoney, not from the row's Fpoint column.
                ' lnOldPoint keeps a two-decimal copy, e.g. 7.5 becomes "7.50".
                Txtpoint.Text = GetICMoney(modPublic.PIcStart.Trim() & TxtXkIckh.Text.Trim(), "积分")
                lnOldPoint = Format(GetICMoney(modPublic.PIcStart.Trim() & TxtXkIckh.Text.Trim(), "积分"), "###0.00")
                ' Total points and fljfy come from the row itself, formatted to two decimals the
                ' same way.
                lnTotalPoint = Format(CDbl(dsTmp.Tables(0).Rows(0).Item("fTotalPoint").ToString().Trim()), "###0.00")
                lnljfy = Format(CDbl(dsTmp.Tables(0).Rows(0).Item("fljfy").ToString().Trim()), "###0.00")
                ' Each balance is fetched separately by type from GetICMoney with the prefixed
                ' card number.
                lnGsmoney = Format(GetICMoney(modPublic.PIcStart.Trim() & Me.TxtXkIckh.Text.Trim(), "工时券"), "###0.00")
                lnDjmoney = Format(GetICMoney(modPublic.PIcStart.Trim() & Me.TxtXkIckh.Text.Trim(), "代金券"), "###0.00")
                lnMoney = Format(GetICMoney(modPublic.PIcStart.Trim() & Me.TxtXkIckh.Text.Trim(), "现金"), "###0.00")
                khh = dsTmp.Tables(0).Rows(0).Item("fkhh").ToString().Trim()
                ldValiddate = dsTmp.Tables(0).Rows(0).Item("fvaliddate").ToString().Trim()
                strClass = dsTmp.Tables(0).Rows(0).Item("fclsno").ToString().Trim()
                strMyCxdl = dsTmp.Tables(0).Rows(0).Item("fcxdl").ToString().Trim()
                strBxdqsj = dsTmp.Tables(0).Rows(0).Item("fbxdqsj").ToString().Trim()
                ' Called last, after every field above has been set from the row.
                GetKyed()
        End Select

        ' Also reached when strParaFromFlag is not "XK", with no checks done.
        Return True
    End Function
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    Private Sub BtnYeQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYeQuery.Click
        ' A plate is needed; the service history for it opens modally and is disposed after it
        ' closes.
        If txtXkpzh.Text.Trim = "" Then
            Exit Sub
        End If
        Dim myFrm As New frmquery_servicehis(Me.txtXkpzh.Text.Trim, "", "")
        myFrm.ShowDialog()
        myFrm.Dispose()
    End Sub

    Private Sub DgvCardPack_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvCardPack.CellValueChanged
        ' Only edits in the first column recalculate, and only for the edited row. "And" evaluates
        ' both sides, so the column test runs even when the grid has no rows.
        If Me.DgvCardPack.Rows.Count > 0 And e.ColumnIndex = 0 Then
            Call Caculate_Je(e.RowIndex)
        End If
    End Sub
End Class
