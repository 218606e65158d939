''' <summary>
''' A query form for card operation records. It reads tb_card_operate, left-joined to the member and
''' class tables, for the current company, filters it by the criteria controls and binds the rows to
''' dgvdj. The form has two states, both set by ShowOnOff: btnCheck runs Bind_Refresh and then locks
''' the criteria, and btnCancel unlocks them, re-applies the checkbox-dependent enables and clears
''' the grid. btnRead fills the card box from a card reader and starts the same query. Leaving a
''' non-empty card box also starts it. Grid rows open detail forms, and the result can be exported.
''' </summary>
Public Class FrmIcMemberczdjCheck
    Private dsJsdm, dstemp As DataSet
    ''' <summary>
    ''' Holds the last query result. Its first table is what dgvdj is bound to.
    ''' </summary>
    Private dsXstc As DataSet
    ''' <summary>
    ''' Moves focus forward in tab order on Enter. Wrap is False, so focus stays put at the last
    ''' control.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub
    ''' <summary>
    ''' Both date ranges start at the same GetDateTime value, so a range enabled without edits
    ''' covers a single day.
    ''' </summary>
    Private Sub InitValue()
        dptrkrqc.Value = GetDateTime()
        dtprkrqd.Value = GetDateTime()
        dtpYxqB.Value = GetDateTime()
        dtpYxqE.Value = GetDateTime()
    End Sub

    ''' <summary>
    ''' "T" locks every criterion and leaves only cancel and print usable. Any other value unlocks,
    ''' but the date pickers and point boxes are not re-enabled here. btnCancel_Click restores them
    ''' through the checkbox handlers.
    ''' </summary>
    Private Sub ShowOnOff(ByVal flag As String)
        If flag = "T" Then
            txtXsdh.ReadOnly = True
            btnRead.Enabled = False
            cmbfkr.Enabled = False
            btnHyjb.Enabled = False
            btnHyzt.Enabled = False
            btnFkhj.Enabled = False
            btnYwlx.Enabled = False
            txtPzh.ReadOnly = True
            ckbrk.Enabled = False
            dtprkrqd.Enabled = False
            dptrkrqc.Enabled = False
            ckbYxq.Enabled = False
            dtpYxqE.Enabled = False
            dtpYxqB.Enabled = False
            ckbPoint.Enabled = False
            txtJfE.ReadOnly = True
            txtJfB.ReadOnly = True

            btnCheck.Enabled = False
            btnCancel.Enabled = True
            btnPrint.Enabled = True
        Else
            txtXsdh.ReadOnly = False
            btnRead.Enabled = True
            cmbfkr.Enabled = True
            btnHyjb.Enabled = True
            btnHyzt.Enabled = True
            btnFkhj.Enabled = True
            ' The business-type picker is usable for "储值" or an empty type.
            ' cmbfkr_SelectedIndexChanged enables it only for "储值".
            btnYwlx.Enabled = (cmbfkr.Text = "储值" OrElse cmbfkr.Text.Trim() = "")

            txtPzh.ReadOnly = False
            ckbrk.Enabled = True
            ckbYxq.Enabled = True
            ckbPoint.Enabled = True

            btnCheck.Enabled = True
            btnCancel.Enabled = False
            btnPrint.Enabled = False
        End If
    End Sub

    Private Sub Bind_Refresh()
        Dim strSql As String = ""
        ' Strips the prefix from the card number. SQL substring is 1-based, so it starts after
        ' PIcStart and takes PIcLen minus the prefix length. For example, a 2-character prefix and
        ' PIcLen 11 give substring(a.fmcardno,3,11-2), the 9 characters after the prefix.
        strSql = "select substring(a.fmcardno," & (PIcStart.Length + 1).ToString() & "," & PIcLen.ToString().Trim() & "-" & (PIcStart.Length).ToString().Trim() & ") as fmcardno," & vbCrLf
        strSql &= "isnull(b.fpzh,'')fpzh,isnull(b.fkhmc,'')fkhmc,isnull(b.fstate,'')fstate,isnull(a.fclsno,'')fclsno,isnull(c.fclsname,'')fclsname," & vbCrLf
        strSql &= "a.fopertype,a.foperno,a.fuser,convert(char(10),a.fdate,120)fdate,a.fdpsttype,a.fremark,a.fdjh,a.fconsumemoney,a.ftjcs," & vbCrLf
        strSql &= "a.fgsf,a.fclf,a.fxse,a.fxllx " & vbCrLf
        strSql &= "from tb_card_operate a with(nolock) " & vbCrLf
        strSql &= "left join tb_card_member b with(nolock) on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
        strSql &= "left join tb_card_class c with(nolock) on a.fcmpno=c.fcmpno and a.fclsno=c.fclsno " & vbCrLf
        ' Every query is limited to the current company code.
        strSql &= "where a.fcmpno='" & gPara.gstrSSTCODE.Trim() & "' " & vbCrLf
        If txtXsdh.Text.Trim() <> "" Then
            ' The same prefix-stripped number is matched as a contains search. Single quotes are
            ' doubled so they stay inside the literal.
            strSql &= "and substring(a.fmcardno," & (PIcStart.Length + 1).ToString() & "," & PIcLen.ToString().Trim() & "-" & (PIcStart.Length).ToString().Trim() & ") like '%" & txtXsdh.Text.Trim().Replace("'", "''") & "%' " & vbCrLf
        End If
        If txtHyjb.Text.Trim() <> "" Then
            ' The level box is treated as a '|'-separated list. Both the code and the list are
            ' wrapped in '|', so for example "01|02" becomes "|01|02|" and fclsno "01" is found as
            ' "|01|".
            strSql &= "and charindex('|'+rtrim(a.fclsno)+'|','|" & txtHyjb.Text.Trim().Replace("'", "''") & "|')>0 " & vbCrLf
        End If
        If txtHyzt.Text.Trim() <> "" Then
            ' Works like the level filter. A record without a member row has a NULL b.fstate, so
            ' the charindex test is not true and the record drops out once this filter is used.
            ' The voucher filter below behaves the same way.
            strSql &= "and charindex('|'+b.fstate+'|','|" & txtHyzt.Text.Trim().Replace("'", "''") & "|')>0 " & vbCrLf
        End If
        If cmbfkr.Text.Trim() <> "" Then
            ' A chosen type is matched exactly. With no choice, only the three listed types are
            ' returned.
            strSql &= "and a.fdpsttype='" & cmbfkr.Text.Trim() & "' " & vbCrLf
        Else
            strSql &= "and (a.fdpsttype='储值'or a.fdpsttype='兑换' or a.fdpsttype='套餐项目领取') " & vbCrLf
        End If
        If ckbrk.Checked Then
            ' The end bound is the day after the end date, compared with "<". If the end date is
            ' D, the clause is fdate < D+1 in yyyy-MM-dd form, which includes every time on day D.
            strSql &= "and a.fdate>='" & dptrkrqc.Text.Trim() & "' and a.fdate<'" & dtprkrqd.Value.AddDays(1).ToString("yyyy-MM-dd").Trim() & "' " & vbCrLf
        End If
        If txtPzh.Text.Trim() <> "" Then
            strSql &= "and b.fpzh like '%" & txtPzh.Text.Trim().Replace("'", "''") & "%' " & vbCrLf
        End If
        If txtYwlx.Text.Trim() <> "" Then
            ' A '|' list of business types. Records with an empty fopertype are excluded whenever
            ' this filter is set.
            strSql &= "and charindex('|'+a.fopertype+'|','|" & txtYwlx.Text.Trim().Replace("'", "''") & "|')>0 and a.fopertype<>'' "
        End If
        dsXstc = GetDataset(strSql)
        ' With zero rows the grid's data source is not replaced and only the count label is
        ' cleared, so the grid keeps whatever it held.
        If dsXstc.Tables(0).Rows.Count = 0 Then
            lblMsg.Text = ""
        Else
            dgvdj.DataSource = dsXstc.Tables(0)
            lblMsg.Text = "共 " & dsXstc.Tables(0).Rows.Count.ToString().Trim() & " 条记录"
        End If
        dgvdj.Refresh()
    End Sub

    Private Sub FrmIcMemberczdjCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns are bound by hand to the aliases in Bind_Refresh. Renaming an alias there breaks
        ' the matching column here.
        dgvdj.AutoGenerateColumns = False
        colmcardno.DataPropertyName = "fmcardno"
        colpzh.DataPropertyName = "fpzh"
        colkhmc.DataPropertyName = "fkhmc"
        collsno.DataPropertyName = "fclsname"
        colstate.DataPropertyName = "fstate"
        coldjh.DataPropertyName = "foperno"
        colczy.DataPropertyName = "fuser"
        colywlx.DataPropertyName = "fopertype"
        colfsrq.DataPropertyName = "fdate"
        colczlb.DataPropertyName = "fdpsttype"
        colbzsm.DataPropertyName = "fremark"
        coldyywdh.DataPropertyName = "fdjh"
        colywje.DataPropertyName = "fconsumemoney"
        colcs.DataPropertyName = "ftjcs"
        colgsf.DataPropertyName = "fgsf"
        colwxclf.DataPropertyName = "fclf"
        colxsclf.DataPropertyName = "fxse"
        colxllx.DataPropertyName = "fxllx"
        InitValue()
        ' For type "C" the read button is hidden and the card box grows into its space.
        If PIcType = "C" Then
            btnRead.Visible = False
            txtXsdh.Width = txtXsdh.Width + btnRead.Width
        End If
        ' Limits input to the digits after the prefix, the same length the query's substring
        ' compares against.
        txtXsdh.MaxLength = PIcLen - PIcStart.Trim().Length
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        ToolStrip1.Focus()
        Call Bind_Refresh()
        ' Locks the criteria only after the query has run, so the query reads the values as
        ' entered.
        ShowOnOff("T")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ShowOnOff("F")
        ' The handlers are called directly to re-apply the enable state of the date pickers and
        ' point boxes. The point handler also resets those texts to "0" or "".
        ckbrk_CheckedChanged(Nothing, Nothing)
        ckbYxq_CheckedChanged(Nothing, Nothing)
        ckbPoint_CheckedChanged(Nothing, Nothing)
        lblMsg.Text = ""
        dgvdj.DataSource = Nothing
        ' ShowOnOff("F") has just enabled the read button, so type "C" turns it off again.
        If PIcType = "C" Then
            btnRead.Enabled = False
        End If
        txtXsdh.Focus()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Disables the buttons during the export. Finally re-enables them whether
            ' ExportToExcel succeeds or throws.
            Cursor = Cursors.WaitCursor
            btnPrint.Enabled = False
            btnCancel.Enabled = False
            btnExit.Enabled = False
            ExportToExcel(dgvdj, Nothing, True, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "系统提示")
        Finally
            Cursor = Cursors.Default
            btnPrint.Enabled = True
            btnCancel.Enabled = True
            btnExit.Enabled = True
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Once a query has run the box is read-only, so this check stops a second automatic query on
    ''' each later focus loss.
    ''' </summary>
    Private Sub txtXsdh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXsdh.LostFocus
        If txtXsdh.ReadOnly Then Exit Sub
        If txtXsdh.Text.Trim().Length = 0 Then Exit Sub
        btnCheck_Click(Nothing, Nothing)
    End Sub

    Private Sub txtXsdh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtXsdh.Validating
        txtXsdh.Text = QuanJiaoConvert(txtXsdh.Text.Trim())
    End Sub

    ''' <summary>
    ''' Picks the detail form from the 7th character of the operation number: "A", "E" or "P". Any
    ''' other character does nothing. Numbers shorter than 7 characters make Substring throw.
    ''' </summary>
    Private Sub btnMx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMx.Click
        Dim strOperno As String = "", strBzsm As String = "", strType As String = ""
        ' A selected row is required. Without one the handler simply returns.
        If dgvdj.Rows.Count = 0 Then Exit Sub
        If dgvdj.SelectedRows.Count = 0 Then Exit Sub
        strOperno = dgvdj.SelectedRows.Item(0).Cells("coldjh").Value.ToString().Trim()
        strBzsm = dgvdj.SelectedRows.Item(0).Cells("colbzsm").Value.ToString().Trim()
        strType = dgvdj.SelectedRows.Item(0).Cells("colywlx").Value.ToString().Trim()
        Select Case strOperno.Substring(6, 1).Trim()
            Case "A"
                Dim fm As New FrmLookDepositeDetail(dgvdj.SelectedRows.Item(0).Cells("coldjh").Value.ToString().Trim(), strBzsm, strType)
                fm.ShowDialog()
                fm.Dispose()
            Case "E"
                Dim fm As New FrmLookExchangeDetail(dgvdj.SelectedRows.Item(0).Cells("coldjh").Value.ToString().Trim())
                fm.ShowDialog()
                fm.Dispose()
            Case "P"
                Dim fm As New FrmIcFetchGift(dgvdj.SelectedRows.Item(0).Cells("coldjh").Value.ToString().Trim(), strBzsm)
                fm.ShowDialog()
                fm.Dispose()
        End Select
    End Sub
    Private Sub dgvdj_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvdj.CellDoubleClick
        If dgvdj.Rows.Count = 0 Then Exit Sub
        If dgvdj.SelectedRows.Count = 0 Then Exit Sub
        ' Puts the prefix back onto the stripped card number to rebuild the stored number, then
        ' opens the card in "LOOK" mode.
        Dim fm As New FrmIcDetail(PIcStart.Trim() + dgvdj.SelectedRows.Item(0).Cells("colmcardno").Value.ToString().Trim(), "LOOK")
        fm.ShowDialog()
        fm.Dispose()
    End Sub
    ''' <summary>
    ''' The dates are read by the query only while this box is checked, so their enabled state
    ''' mirrors it.
    ''' </summary>
    Private Sub ckbrk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbrk.CheckedChanged
        If ckbrk.Checked Then
            dptrkrqc.Enabled = True
            dtprkrqd.Enabled = True
        Else
            dptrkrqc.Enabled = False
            dtprkrqd.Enabled = False
        End If
    End Sub

    Private Sub ckbYxq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbYxq.CheckedChanged
        If ckbYxq.Checked Then
            dtpYxqB.Enabled = True
            dtpYxqE.Enabled = True
        Else
            dtpYxqB.Enabled = False
            dtpYxqE.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the card number by reader type: "T" and "M" use the contact reader and "F" uses the
    ''' contactless one. The card must exist for this company and be in state "正常". Its number,
    ''' without the prefix, then fills the card box and the query runs.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim strIcCard As String = "", strState As String = ""
        Dim dsCard As DataSet
        If PIcType = "T" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            strIcCard = Space(11)
            strIcCard = rd_GetDataRd4428(27, 11, strIcCard, "IC卡号")
            ' In VB a string equals Nothing when it is empty, so an empty read is caught here as
            ' well.
            If strIcCard = Nothing Then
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
                Exit Sub
            End If
            strIcCard = rf_ReadText(36)
            ' "-1" or fewer than 11 characters counts as a failed read. Otherwise the first 11
            ' characters are the card number.
            If strIcCard = "-1" Or strIcCard.Trim().Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            strIcCard = strIcCard.Substring(0, 11).Trim()
        ElseIf PIcType = "M" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            strIcCard = Space(11)
            strIcCard = rd_GetDataRd4442(33, 11, strIcCard, "IC卡号")
            If strIcCard = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If
        ' Any other reader type leaves the number empty, so this lookup finds no card and the
        ' not-found message is shown.
        dsCard = GetDataset("select * from tb_card_member with(nolock) where fmcardno='" & strIcCard.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim() & "'")
        If dsCard.Tables(0).Rows.Count = 0 Then
            MsgBox("系统中不存在该卡的记录！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        Else
            strState = dsCard.Tables(0).Rows(0).Item("fstate").ToString().Trim()
            If strState <> "正常" Then
                ' The message shows the number without its prefix, matching the card box.
                MsgBox("该卡" & strIcCard.Substring(PIcStart.Trim().Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            txtXsdh.Text = dsCard.Tables(0).Rows(0).Item("fmcardno").ToString().Trim().Substring(PIcStart.Trim().Length)
            ' The reader is closed only on this success path, just before the query runs.
            rf_closeDevice()
            Call btnCheck_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' After the dialog closes, the box is set to PWTSH, whatever the dialog's outcome.
    ''' </summary>
    Private Sub btnFkhj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFkhj.Click
        If txtfkhj.Text Is Nothing Then
            txtfkhj.Text = "''"
        End If
        Dim fm As frmLookItemNew = New frmLookItemNew("FKHJ", txtfkhj.Text, "")
        fm.ShowDialog()
        txtfkhj.Text = PWTSH
    End Sub

    Private Sub btnHyjb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHyjb.Click
        If txtHyjb.Text Is Nothing Then
            txtHyjb.Text = "''"
        End If
        ' The level box receives the dialog result. The query treats that box as a '|'-separated
        ' list of class codes.
        Dim fm As frmLookItemNew = New frmLookItemNew("HYJBDJ", txtHyjb.Text, "")
        fm.ShowDialog()
        txtHyjb.Text = PWTSH
    End Sub

    Private Sub btnHyzt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHyzt.Click
        If txtHyzt.Text Is Nothing Then
            txtHyzt.Text = "''"
        End If
        ' The state box is used the same way, as a '|' list matched against the member state.
        Dim fm As frmLookItemNew = New frmLookItemNew("HYZTDJ", txtHyzt.Text, "")
        fm.ShowDialog()
        txtHyzt.Text = PWTSH
    End Sub

    ''' <summary>
    ''' Checking enables both point boxes starting at "0". Unchecking makes them read-only and
    ''' empties them.
    ''' </summary>
    Private Sub ckbPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbPoint.CheckedChanged
        If ckbPoint.Checked Then
            txtJfB.ReadOnly = False
            txtJfE.ReadOnly = False
            txtJfB.Text = "0"
            txtJfE.Text = "0"
        Else
            txtJfB.ReadOnly = True
            txtJfE.ReadOnly = True
            txtJfB.Text = ""
            txtJfE.Text = ""
        End If
    End Sub

    Private Sub txtJfB_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJfB.Validated
        txtJfB.Text = QuanJiaoConvert(txtJfB.Text.Trim())
    End Sub

    Private Sub txtJfE_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJfE.Validated
        txtJfE.Text = QuanJiaoConvert(txtJfE.Text.Trim())
    End Sub

    Private Sub txtJfE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJfE.KeyPress
        ' Lets through only numeric characters, '.' and backspace (Chr(8)). Char.IsNumber also
        ' accepts non-ASCII digits, and more than one '.' can be typed.
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtJfB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJfB.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPzh.Validated
        txtPzh.Text = QuanJiaoConvert(txtPzh.Text.Trim())
    End Sub

    Private Sub btnYwlx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYwlx.Click
        If txtYwlx.Text Is Nothing Then
            txtYwlx.Text = "''"
        End If
        ' The result becomes the '|' business-type list used by the fopertype filter.
        Dim fm As frmLookItemNew = New frmLookItemNew("YWLX_CZDH", txtYwlx.Text, "")
        fm.ShowDialog()
        txtYwlx.Text = PWTSH
    End Sub

    ''' <summary>
    ''' Any type other than "储值" disables the business-type picker and clears its text. This keeps
    ''' an old business-type filter from being applied to the new type.
    ''' </summary>
    Private Sub cmbfkr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbfkr.SelectedIndexChanged
        If cmbfkr.Text = "储值" Then
            btnYwlx.Enabled = True
        Else
            btnYwlx.Enabled = False
            txtYwlx.Text = ""
        End If
    End Sub
End Class
