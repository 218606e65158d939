''' <summary>
''' Shows the current company's card-operation history in a grid. The operator can filter it by
''' member card number, operator, date range and operation types, and can export the result to
''' Excel. The form switches between two modes. btnCheck_Click runs Bind and locks the filters, and
''' btnCancel_Click unlocks them and clears the grid. Bind rebuilds the shared sql field from the
''' filter controls on every call. A card number can also come from a card reader (BtnRead_Click),
''' or from leaving the card-number box; both paths end in the same query.
''' </summary>
Public Class FrmIcOperHistory
    Inherits FormBasePage
    ''' <summary>
    ''' Holds the query text that Bind builds; Bind rebuilds it from scratch on each call, so
    ''' nothing carries over between queries.
    ''' </summary>
    Private sql As String = ""

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(Keys.Enter) Then
            ' Makes Enter move focus forward like Tab; with these arguments it also visits
            ' controls without TabStop and does not wrap past the last control.
            SelectNextControl(ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub FrmIcOperHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtYwlx.ReadOnly = True

        ' Only the designer columns are shown, and each one is bound to a column alias returned by
        ' Bind's query, so renaming an alias there needs the matching change here.
        dgv.AutoGenerateColumns = False
        Me.ColBzsm.DataPropertyName = "Fremark"
        Me.ColCzy.DataPropertyName = "Fuser"
        Me.ColFsje.DataPropertyName = "Fmoney"
        Me.ColFssj.DataPropertyName = "Fdate"
        Me.ColFsyy.DataPropertyName = "Freason"
        Me.ColHykh.DataPropertyName = "fmcardno"
        Me.ColXbkh.DataPropertyName = "Fcardnonew"
        Me.ColYwdjh.DataPropertyName = "Foperno"
        Me.ColYwlx.DataPropertyName = "Fopertype"
        Me.ColHyjb.DataPropertyName = "fclsname"
        Me.ColYxq.DataPropertyName = "fvaliddate"
        Me.ColJf.DataPropertyName = "Fpoint"
        Me.ColGsj.DataPropertyName = "Fgsmoney"
        Me.ColDjj.DataPropertyName = "Fdjmoney"
        Me.ColKnje.DataPropertyName = "fknmoney"
        Me.Colsxf.DataPropertyName = "fsxf"

        Me.ActiveControl = Me.TxtHykh
        ' Fills the operator list from the user table in the database named by gstrSvwName.
        Call subAddCmb("select fname from " & gPara.gstrSvwName.Trim & ".dbo.tb_user with(nolock)", CmbCzy, True)

        ' The box holds the card number without the PIcStart prefix, so its limit is the full
        ' length minus the prefix; with PIcLen 11 and prefix "88" the limit is 9.
        TxtHykh.MaxLength = PIcLen - PIcStart.Trim.Length

        ' For type "C" the read button is hidden and the text box widens into its space.
        If PIcType = "C" Then
            BtnRead.Visible = False
            TxtHykh.Width = TxtHykh.Width + BtnRead.Width
        End If
        TxtHykh.Focus()
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Bind()
        ' The filters stay locked until Cancel, so the grid always matches the filters on screen.
        btnCheck.Enabled = False
        btnCancel.Enabled = True
        btnExit.Enabled = False
        btnPrint.Enabled = True

        CmbCzy.Enabled = False
        TxtHykh.ReadOnly = True
        BtnXz.Enabled = False
        CbCzrq.Enabled = False
        dtpEnd.Enabled = False
        dtpBeg.Enabled = False
        BtnRead.Enabled = False
    End Sub

    Public Sub Bind()
        ' Strips the prefix in SQL: with prefix "88" and PIcLen 11 this becomes
        ' substring(a.fmcardno,3,11-2), the 9 characters after the prefix, matching what the grid
        ' and text box show.
        sql = "select substring(a.fmcardno," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") as fmcardno," & vbCrLf
        sql += "substring(a.Fcardnonew," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") as Fcardnonew," & vbCrLf
        sql += "a.Foperno,a.Fopertype,convert(char(19),a.Fdate,120) as Fdate,a.Fuser,a.fsxf,a.Fmoney, " & vbCrLf
        sql += "a.Freason,a.Fremark,a.Fclsno,isnull(c.fclsname,'')as fclsname,convert(char(10),a.fvaliddate,120) as fvaliddate,a.Fpoint,a.Fgsmoney,"
        sql += "a.Fdjmoney,a.fknmoney,b.fpzh,b.fkhmc " & vbCrLf
        sql += "from Tb_card_operate a with(nolock)  " & vbCrLf
        sql += "left join tb_card_member b with(nolock) on a.fmcardno=b.fmcardno and a.fcmpno=b.fcmpno " & vbCrLf
        sql += "left join tb_card_class c with(nolock) on a.fcmpno=c.fcmpno and a.fclsno=c.fclsno " & vbCrLf
        ' Every query is limited to the current company code.
        sql += "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' "

        If TxtHykh.Text.Trim <> "" Then
            ' Matches the typed text anywhere in the stripped card number; single quotes are
            ' doubled so they stay inside the literal.
            sql += "and substring(a.fmcardno," & PIcStart.Length + 1 & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") like '%" & TxtHykh.Text.Trim.Replace("'", "''") & "%' "
        End If
        If CmbCzy.Text.Trim <> "" Then
            sql += "and a.Fuser like '%" & CmbCzy.Text.Trim.Replace("'", "''") & "%' "
        End If
        If CbCzrq.Checked = True Then
            ' Both dates are compared as yyyy-mm-dd text (style 120), inclusive at both ends, so
            ' the pickers' Text must use the same layout.
            sql += "and convert(char(10),a.Fdate,120)>='" & dtpBeg.Text.Trim & "' and convert(char(10),a.Fdate,120)<='" & dtpEnd.Text.Trim & "' "
        End If

        If TxtYwlx.Text.Trim <> "" Then
            ' Both the stored type and the list are wrapped in pipes, so only whole entries
            ' match. For example, with "挂失|解挂" the search text is "|挂失|解挂|", and a type of "挂失" is
            ' found as "|挂失|". Empty types are excluded.
            sql += "and charindex('|'+a.Fopertype+'|','|" & TxtYwlx.Text.Trim.Replace("'", "''") & "|')>0 and a.fopertype<>'' "
        Else
            ' With no types chosen, only operation types from this fixed list, each followed by a
            ' pipe, are returned.
            sql += "and charindex(a.Fopertype+'|','" & "发卡|挂失|解挂|作废|续卡|换卡|退卡|升级|降级|" & "')>0 and a.fopertype<>'' "
        End If


        ' Rows come back oldest first.
        sql += "order by Fdate asc "

        Dim Ds As DataSet = GetDataset(sql)

        subBindGrid(dgv, Ds.Tables(0))
        ' The count is taken from the bound grid rows.
        Lblsl.Text = "共有 " & dgv.Rows.Count & " 条记录"
    End Sub

    Private Sub CbCzrq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbCzrq.CheckedChanged
        ' The date pickers are editable only while the date filter is checked.
        If CbCzrq.Checked = True Then
            dtpBeg.Enabled = True
            dtpEnd.Enabled = True
        Else
            dtpBeg.Enabled = False
            dtpEnd.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        btnCheck.Enabled = True
        btnCancel.Enabled = False
        btnExit.Enabled = True
        btnPrint.Enabled = False

        BtnRead.Enabled = True
        CmbCzy.Enabled = True
        TxtHykh.ReadOnly = False
        BtnXz.Enabled = True
        CbCzrq.Enabled = True

        ' Restores the pickers' enabled state from the checkbox, because btnCheck_Click disabled
        ' them unconditionally.
        CbCzrq_CheckedChanged(Nothing, Nothing)

        Lblsl.Text = ""
        Me.dgv.DataSource = Nothing

        ' For type "C" the read button is disabled again after being re-enabled above.
        If PIcType = "C" Then
            BtnRead.Enabled = False
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Exports what the grid currently shows; any exception is reported with a message box
            ' instead of propagating.
            ExportToExcel(dgv, Nothing, True, False)
        Catch ex As Exception
            MsgBox("会员操作日志导出失败!", MsgBoxStyle.Critical, "系统提示")
        End Try
    End Sub

    Private Sub BtnXz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXz.Click
        If TxtYwlx.Text Is Nothing Then TxtYwlx.Text = "''"

        ' The lookup dialog is given the current type list and returns its choice through the
        ' global PWTSH.
        Dim Frm As New frmIcLook("BKCL", TxtYwlx.Text.Trim, "")
        Frm.ShowDialog()
        Frm.Dispose()

        ' A result shorter than 2 characters counts as no choice; otherwise quotes are removed and
        ' commas become pipes, so "'挂失','解挂'" becomes "挂失|解挂", the form Bind expects.
        If PWTSH.Trim.Length < 2 Then
            TxtYwlx.Text = ""
        Else
            TxtYwlx.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        Dim cardno As String = ""
        ' "T" and "M" use the contact reader with different read functions and offsets (27 and
        ' 33); "F" uses the contactless reader, which each exit path after opening it closes with
        ' rf_closeDevice.
        If PIcType = "T" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读取IC卡失败!请确认读卡器是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            cardno = Space(11)
            cardno = rd_GetDataRd4428(27, 11, cardno, "IC卡号")
            ' A read is accepted only if it yields at least 11 non-blank characters.
            If cardno = Nothing OrElse cardno.Trim.Length < 11 Then
                MsgBox("无法读取IC卡卡号,请确认IC卡是否损坏!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            If dev_init() = False Then
                MsgBox("读取[IC]卡失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC]卡失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            cardno = rf_ReadText(36)

            If cardno = "-1" Or cardno.Trim.Length < 11 Then
                MsgBox("读取[IC卡卡号]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
        ElseIf PIcType = "M" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读取IC卡失败!请确认读卡器是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            cardno = Space(11)
            cardno = rd_GetDataRd4442(33, 11, cardno, "IC卡号")
            If cardno = Nothing OrElse cardno.Trim.Length < 11 Then
                MsgBox("无法读取IC卡卡号,请确认IC卡是否损坏!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ' Keeps the first 11 characters and drops the prefix, so "88123456789" with prefix "88"
        ' becomes "123456789", the same form a typed number takes.
        Me.TxtHykh.Text = cardno.Trim.Substring(0, 11).Substring(PIcStart.Trim.Length)

        Dim Ds As DataSet
        ' The prefix is added back so the full number can be looked up for the current company.
        Ds = GetDataset("select * from tb_card_member with(nolock) where fmcardno='" & PIcStart.Trim & TxtHykh.Text.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'")
        If Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("系统中不存在该卡的记录！", MsgBoxStyle.Exclamation, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If

        Dim myState As String = Ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
        ' Only cards whose state is "正常" go on to the query; any other state is shown and the read
        ' stops.
        If myState <> "正常" Then
            MsgBox("该卡" & cardno.Substring(PIcStart.Trim.Length) & "是:[" & myState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If

        rf_closeDevice()
        ' Runs the query exactly as the Query button does, which also locks the filters.
        btnCheck_Click(Nothing, Nothing)
    End Sub

    Private Sub BtnKhxx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If dgv.Rows.Count = 0 Then Exit Sub
        If dgv.SelectedRows.Count = 0 Then Exit Sub

        Dim Ds As DataSet
        ' Checks that the selected row's card still exists for this company before opening its
        ' details; the prefix is re-added because the grid shows stripped numbers.
        Ds = GetDataset("select fmcardno from tb_card_member with(nolock) where fmcardno='" & PIcStart.Trim & dgv.SelectedRows(0).Cells("ColHykh").Value.ToString.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'")
        If Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("系统中不存在卡号为[" & dgv.SelectedRows(0).Cells("ColHykh").Value.ToString.Trim & "]的记录！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        ' Opens the card details in "LOOK" mode as a modal dialog and disposes it after it closes.
        Dim frm As New FrmIcDetail(PIcStart.Trim & dgv.SelectedRows(0).Cells("ColHykh").Value.ToString.Trim, "LOOK")
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub TxtHykh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHykh.LostFocus
        ' While a query is shown the box is read-only, so leaving it does not query again; an
        ' empty box does not query either.
        If TxtHykh.ReadOnly = True Then Exit Sub

        If TxtHykh.Text.Trim.Length = 0 Then Exit Sub

        ' The text passes through QuanJiaoConvert before the query runs, so the search uses the
        ' converted number.
        TxtHykh.Text = QuanJiaoConvert(TxtHykh.Text.Trim)
        btnCheck_Click(Nothing, Nothing)
    End Sub

    Private Sub TxtHykh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHykh.Validated
        ' Applies the same conversion on every validation, even when the box is empty or
        ' read-only.
        TxtHykh.Text = QuanJiaoConvert(TxtHykh.Text.Trim)
    End Sub

    Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
        If dgv.RowCount = 0 Then Exit Sub
        If dgv.SelectedRows.Count = 0 Then Exit Sub
        ' Only double-clicks in column index 15 open the viewer; the remark text itself is read
        ' from ColBzsm by name.
        If e.ColumnIndex <> 15 Then Exit Sub

        Dim Bzsm As String = ""

        Bzsm = dgv.SelectedRows(0).Cells("ColBzsm").Value.ToString.Trim
        ' Rows with a blank remark do not open the dialog.
        If Bzsm.Trim.Length = 0 Then Exit Sub

        Dim frm As New frmLookBzsm("ICCZLS", Bzsm)
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
