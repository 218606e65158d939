''' <summary>
''' Maintains the current company's rows in Tb_card_discountrule: it lists them in Dgv and lets the
''' user add, edit or delete one rule through the text boxes beside the grid. Bind loads the rows
''' for gPara.gstrSSTCODE and multiplies the three rate columns by 100 for display, and BtnOk_Click
''' divides the typed rates by 100 before writing them, so the user always sees percentages. Editing
''' is a small state machine driven by MFlag and button enabling: Add or Edit unlock the inputs and
''' disable the grid, and OK saves, rebinds, then calls BtnCancel_Click to relock. Grid clicks copy
''' the selected row into the inputs, which Edit then works on. Level, repair type and vehicle type
''' are pipe-separated lists picked through frmSelXllx, whose result comes back in PWTSH.
''' </summary>
Public Class frmIcDiscount
    ''' <summary>
    ''' Shared scratch buffer for SQL text; every method assigns it fresh before use, so nothing
    ''' depends on its earlier content.
    ''' </summary>
    Dim sql As String = String.Empty


    ''' <summary>
    ''' Enter moves focus forward through the controls, including ones that are not tab stops and
    ''' nested ones, without wrapping past the last control.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Starts in browse mode with inputs locked. Because AutoGenerateColumns is off, only designer
    ''' columns appear, and each DataPropertyName must match a column alias in Bind's select,
    ''' including the computed fyxqsm and fage.
    ''' </summary>
    Private Sub frmIcDiscount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtGzbh.ReadOnly = True
        TxtBzsm.ReadOnly = True
        TxtGs.ReadOnly = True
        TxtSyjb.ReadOnly = True
        TxtWx.ReadOnly = True
        TxtXllx.ReadOnly = True
        TxtXs.ReadOnly = True
        btnJb.Enabled = False
        BtnXl.Enabled = False
        BtnCx.Enabled = False
        BtnOk.Enabled = False
        BtnCancel.Enabled = False
        Dgv.AutoGenerateColumns = False
        ColBzsm.DataPropertyName = "Fremark"
        ColGs.DataPropertyName = "Fgsdisc"
        ColGzbh.DataPropertyName = "Fruleno"
        ColSyjb.DataPropertyName = "Fclsno"
        ColWx.DataPropertyName = "fwxcldisc"
        ColXllx.DataPropertyName = "Fxllx"
        ColXs.DataPropertyName = "fxscldisc"
        ColCx.DataPropertyName = "Fcllx"
        Colisvalid.DataPropertyName = "Fisvalid"
        Colvalidbegin.DataPropertyName = "Fvalidbegin"
        Colvalidend.DataPropertyName = "Fvalidend"
        Colyxqsm.DataPropertyName = "fyxqsm"
        colAge.DataPropertyName = "fage"
        colAgeB.DataPropertyName = "fageB"
        colAgeE.DataPropertyName = "fageE"
        Bind()

    End Sub

    ''' <summary>
    ''' Enters "New" mode: unlocks the inputs, clears them, defaults the age range to 0..120 and
    ''' takes the next rule number from GetMaxDjh. MFlag "New" makes BtnOk_Click insert and makes
    ''' ChkValidDate_CheckedChanged default the dates to today.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        btnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnEdit.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True
        BtnExit.Enabled = False

        TxtBzsm.ReadOnly = False
        TxtWx.ReadOnly = False
        TxtXs.ReadOnly = False
        TxtGs.ReadOnly = False
        txtAgeB.ReadOnly = False
        txtAgeE.ReadOnly = False
        btnJb.Enabled = True
        BtnXl.Enabled = True
        BtnCx.Enabled = True
        TxtBzsm.Text = ""
        TxtGzbh.Text = ""
        TxtSyjb.Text = ""
        TxtXllx.Text = ""
        TxtGs.Text = ""
        TxtXs.Text = ""
        TxtWx.Text = ""
        txtAgeB.Text = "0"
        txtAgeE.Text = "120"
        ' TxtGzbh stays read-only, so the rule number only ever comes from GetMaxDjh.
        TxtGzbh.Text = GetMaxDjh("会员折扣编号").Trim
        MFlag = "New"

        ChkValidDate.Enabled = True

        ' Disabling the grid stops Dgv_CellClick from overwriting the inputs while a rule is being
        ' entered.
        Dgv.Enabled = False

        TxtGs.Focus()

    End Sub

    ''' <summary>
    ''' "New" selects the insert branch in BtnOk_Click, and any other value selects update; it is
    ''' set only by Add and Edit and is not cleared by Cancel.
    ''' </summary>
    Private MFlag As String = String.Empty

    ''' <summary>
    ''' Validates in a fixed order (dates, at least one rate, age range), then warns about member
    ''' levels already covered by other rules, then inserts or updates. Every failed check exits
    ''' while edit mode stays active, so the user can correct the input and press OK again.
    ''' </summary>
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        '保存
        Dim MBegin, MEnd, blnIsValid As String
        Dim mAgeB, mAgeE As Integer
        Dim mJBStr As String
        If (ChkValidDate.Checked = True) Then
            blnIsValid = "T"
            MBegin = dtpBegin.Text
            MEnd = dtpEnd.Text

            ' Compares the pickers' text; when begin is after end the save stops and focus goes to
            ' dtpBegin.
            If MBegin > MEnd Then
                MsgBox("适用时间设置不合法!", MsgBoxStyle.Exclamation, "系统提示")
                dtpBegin.Focus()
                Exit Sub
            End If
        Else
            ' An unchecked box stores Fisvalid 'F' with empty date strings, and Bind shows such
            ' rows through the else branch of its fyxqsm case.
            blnIsValid = "F"
            MBegin = ""
            MEnd = ""
        End If

        ' A rule needs at least one of the three rates; any blank rate is later written as 0.
        If TxtGs.Text.Trim = "" And TxtWx.Text.Trim = "" And TxtXs.Text.Trim = "" Then
            MsgBox("请输入一个优惠率!", MsgBoxStyle.Exclamation, "系统提示")
            TxtGs.Focus()
            Exit Sub
        End If

        ' Blank ages fall back to 0 and 120, the same defaults Add fills in. The text goes to an
        ' Integer by implicit conversion, and the Validating handlers have already limited it to
        ' numbers from 0 to 120.
        If Me.txtAgeB.Text.Trim = "" Then
            mAgeB = 0
        Else
            mAgeB = Me.txtAgeB.Text.Trim
        End If
        If Me.txtAgeE.Text.Trim = "" Then
            mAgeE = 120
        Else
            mAgeE = Me.txtAgeE.Text.Trim
        End If
        ' Equal bounds pass, for example 12..12; only an end below the start is rejected.
        If mAgeE < mAgeB Then
            MsgBox("结束车龄必须大于起始车龄", MsgBoxStyle.Critical, "系统提示")
            txtAgeE.Focus()
            Exit Sub
        End If

        If MFlag = "New" Then

            '检测
            Dim mJub As String = String.Empty
            ' TxtSyjb holds pipe-separated levels, so "A|B" runs two count queries. CHARINDEX
            ' finds the level anywhere inside a stored Fclsno list, so a level whose text sits
            ' inside a longer stored entry also counts as a match.
            For H As Integer = 0 To Me.TxtSyjb.Text.Trim.Split("|").Length - 1
                mJub = TxtSyjb.Text.Trim.Split("|")(H)
                sql = "select count(*) from Tb_card_discountrule with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and " & vbNewLine
                sql &= "charindex('" & mJub.Replace("'", "''") & "',fclsno)>0"

                ' A match only warns. Answering No, the default button, aborts the save and
                ' focuses the level picker; Yes moves on to the next level.
                If GetScalar(sql) > 0 Then
                    If MsgBox("[" & mJub & "]级别的会员优惠率已经定义,是否继续?", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") _
                            = MsgBoxResult.No Then
                        btnJb.Focus()
                        Exit Sub
                    End If
                End If
            Next

            ' Rates are stored as fractions: TxtGs "85" becomes 0.85 and a blank becomes 0. They
            ' are written as quoted strings, while the two ages are written unquoted.
            sql = "insert into Tb_card_discountrule (Fcmpno,Fruleno,Fclsno,Fxllx,Fgsdisc,fwxcldisc,fxscldisc,Fremark,Fcllx,Fisvalid,Fvalidbegin,Fvalidend,fageB,fageE) " & vbNewLine
            sql &= "values ('" & gPara.gstrSSTCODE.Trim & "','" & TxtGzbh.Text.Trim.Replace("'", "''") & "','" & TxtSyjb.Text.Trim.Replace("'", "''") & "', " & vbNewLine _
                & "'" & TxtXllx.Text.Trim.Replace("'", "''") & "','" _
                & IIf(Len(TxtGs.Text.Trim) = 0, 0, TxtGs.Text.Trim) / 100 & "','" & IIf(Len(TxtWx.Text.Trim) = 0, 0, TxtWx.Text.Trim) / 100 & "','" _
                & IIf(Len(TxtXs.Text.Trim) = 0, 0, TxtXs.Text.Trim) / 100 & "', " & vbNewLine
            sql &= "'" & TxtBzsm.Text.Trim.Replace("'", "''") & "','" & TxtCx.Text.Trim.Replace("'", "''") & "','" & blnIsValid & "','" & MBegin & "','" & MEnd & "'," & mAgeB.ToString.Trim & "," & mAgeE & ")"

            ' On failure the form stays in edit mode with the inputs intact.
            If ExecuteSQLCommand(sql) = False Then
                MsgBox("会员优惠规则保存失败!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        Else
            '检测
            mJBStr = String.Empty
            ' Same level check as for a new rule, but it skips the rule being edited (fruleno <>
            ' TxtGzbh), so its own stored levels do not raise the warning.
            For H As Integer = 0 To Me.TxtSyjb.Text.Trim.Split("|").Length - 1
                mJBStr = TxtSyjb.Text.Trim.Split("|")(H)
                sql = "select count(*) from Tb_card_discountrule with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and " & vbNewLine
                sql &= "charindex('" & mJBStr.Replace("'", "''") & "',fclsno)>0 and fruleno<>'" & TxtGzbh.Text.Trim.Replace("'", "''") & "'"

                If GetScalar(sql) > 0 Then
                    If MsgBox("[" & mJBStr & "]级别的会员优惠率已经定义,是否继续?", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") _
                        = MsgBoxResult.No Then
                        btnJb.Focus()
                        Exit Sub
                    End If
                End If
            Next

            ' Updates by fcmpno plus fruleno, taking the key from TxtGzbh, which Dgv_CellClick
            ' filled; the rule number itself is never changed.
            sql = "update Tb_card_discountrule set Fclsno='" & TxtSyjb.Text.Trim.Replace("'", "''") & "',Fxllx='" & TxtXllx.Text.Trim.Replace("'", "''") & "', "
            sql &= "Fgsdisc='" & IIf(Len(TxtGs.Text.Trim) = 0, 0, TxtGs.Text.Trim) / 100 & "',fwxcldisc='" & IIf(Len(TxtWx.Text.Trim) = 0, 0, TxtWx.Text.Trim) / 100 & "',fxscldisc='" & IIf(Len(TxtXs.Text.Trim) = 0, 0, TxtXs.Text.Trim) / 100 & "'," & vbNewLine
            sql &= "Fremark='" & TxtBzsm.Text.Trim.Replace("'", "''") & "',Fcllx='" & TxtCx.Text.Trim.Replace("'", "''") & "',Fisvalid='" & blnIsValid & "',Fvalidbegin='" & MBegin & "',Fvalidend='" & MEnd & "'," & vbNewLine
            sql &= "fageB=" & mAgeB.ToString.Trim & ",fageE=" & mAgeE.ToString.Trim & vbNewLine
            sql &= "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fruleno='" & TxtGzbh.Text.Trim.Replace("'", "''") & "'"

            If ExecuteSQLCommand(sql) = False Then
                MsgBox("会员优惠规则修改失败!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If
        ' Reloads the grid first, then reuses the Cancel handler to clear the inputs and return to
        ' browse mode.
        Bind()
        BtnCancel_Click(Nothing, Nothing)
    End Sub

    '绑定
    Public Sub Bind()
        ' Builds two display strings in SQL: fyxqsm shows the validity range or the long-term
        ' text, and fage joins the trimmed bounds, so fageB 0 and fageE 120 give "0~120" inside
        ' the label. The raw fageB and fageE are also returned for the edit boxes.
        sql = "select Fruleno,Fclsno,Fxllx,Fgsdisc,fwxcldisc,fxscldisc,Fremark,Fcllx,Fisvalid,Fvalidbegin,Fvalidend," & vbNewLine
        sql &= "case when Fisvalid='T' then '优惠规则适用范围【'+convert(char(10),Fvalidbegin,120)+'】~【'+convert(char(10),Fvalidend,120)+'】' else '长期有效' end as fyxqsm," & vbNewLine
        sql &= "'适用车龄范围【' +  rtrim(fageB) + '~'+ rtrim(fageE)+'】月' as fage,fageB,fageE " & vbNewLine
        sql &= "from Tb_card_discountrule with(nolock) " & vbNewLine
        sql &= "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by fruleno "

        With GetDataset(sql)
            ' Each stored fraction is turned into a percentage, 0.85 becoming 85. The rate columns
            ' are made writable only around the assignment and locked again afterwards; with no
            ' rows the table goes to the grid unchanged.
            For K As Integer = 0 To .Tables(0).Rows.Count - 1
                .Tables(0).Columns("Fgsdisc").ReadOnly = False
                .Tables(0).Columns("fwxcldisc").ReadOnly = False
                .Tables(0).Columns("fxscldisc").ReadOnly = False
                .Tables(0).Rows(K)("Fgsdisc") = .Tables(0).Rows(K)("Fgsdisc") * 100
                .Tables(0).Rows(K)("fwxcldisc") = .Tables(0).Rows(K)("fwxcldisc") * 100
                .Tables(0).Rows(K)("fxscldisc") = .Tables(0).Rows(K)("fxscldisc") * 100
                .Tables(0).Columns("Fgsdisc").ReadOnly = True
                .Tables(0).Columns("fwxcldisc").ReadOnly = True
                .Tables(0).Columns("fxscldisc").ReadOnly = True
            Next

            ' subBindGrid receives the scaled table, so the grid and the text boxes filled from it
            ' both show percentages.
            subBindGrid(Dgv, .Tables(0))
        End With
    End Sub


    ''' <summary>
    ''' Restores browse mode; it is also called directly from BtnOk_Click after a successful save.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        btnAdd.Enabled = True
        BtnDel.Enabled = True
        BtnEdit.Enabled = True
        BtnOk.Enabled = False
        BtnCancel.Enabled = False
        BtnExit.Enabled = True

        TxtBzsm.ReadOnly = True
        TxtGs.ReadOnly = True
        TxtWx.ReadOnly = True
        TxtXs.ReadOnly = True
        txtAgeB.ReadOnly = True
        txtAgeE.ReadOnly = True
        btnJb.Enabled = False
        BtnXl.Enabled = False
        BtnCx.Enabled = False

        TxtBzsm.Text = ""
        TxtGs.Text = ""
        TxtGzbh.Text = ""
        TxtSyjb.Text = ""
        TxtWx.Text = ""
        TxtXllx.Text = ""
        TxtXs.Text = ""
        TxtCx.Text = ""
        txtAgeB.Text = ""
        txtAgeE.Text = ""
        ChkValidDate.Enabled = False
        ' CheckedChanged fires only when the value changes, so the handler is also called directly
        ' to disable and reset the pickers even when the box was already unchecked.
        ChkValidDate.Checked = False
        ChkValidDate_CheckedChanged(Nothing, Nothing)

        Dgv.Enabled = True
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Needs a selected row and a confirmation whose default is No. It deletes by company and the
    ''' rule number from the row, then rebinds and clears the inputs.
    ''' </summary>
    Private Sub BtnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDel.Click
        If Dgv.Rows.Count = 0 Then
            Exit Sub
        End If

        If Dgv.SelectedRows.Count = 0 Then Exit Sub

        If MsgBox("是否确定删除规则【" & Dgv.SelectedRows(0).Cells("ColGzbh").Value.ToString.Trim & "】?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Information, "系统提示") _
                           = MsgBoxResult.No Then Exit Sub

        sql = "delete from Tb_card_discountrule where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and Fruleno='" & Dgv.SelectedRows(0).Cells("ColGzbh").Value.ToString.Trim.Replace("'", "''") & "'"

        If ExecuteSQLCommand(sql) = False Then
            ' The grid has not been rebound yet at this point, so the selected row still holds the
            ' rule number shown in the message.
            MsgBox("删除规则【" & Dgv.SelectedRows(0).Cells("ColGzbh").Value.ToString.Trim & "】失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        Bind()

        TxtBzsm.Text = ""
        TxtGs.Text = ""
        TxtGzbh.Text = ""
        TxtSyjb.Text = ""
        TxtWx.Text = ""
        TxtXllx.Text = ""
        TxtXs.Text = ""
        TxtCx.Text = ""
        txtAgeB.Text = ""
        txtAgeE.Text = ""

    End Sub

    ''' <summary>
    ''' Edits the values that Dgv_CellClick copied into the inputs; TxtGzbh is left read-only
    ''' because the update's WHERE clause keys on it.
    ''' </summary>
    Private Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        If Dgv.Rows.Count = 0 Then
            Exit Sub
        End If

        If Dgv.SelectedRows.Count = 0 Then Exit Sub

        btnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnEdit.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True
        BtnExit.Enabled = False

        TxtBzsm.ReadOnly = False
        TxtGs.ReadOnly = False
        TxtWx.ReadOnly = False
        TxtXs.ReadOnly = False
        txtAgeB.ReadOnly = False
        txtAgeE.ReadOnly = False
        txtAgeB.ReadOnly = False
        txtAgeE.ReadOnly = False
        btnJb.Enabled = True
        BtnXl.Enabled = True
        BtnCx.Enabled = True

        Dgv.Enabled = False
        ChkValidDate.Enabled = True
        ' This enables the date pickers only if the loaded rule has a validity period. MFlag is
        ' set to "Edit" first, so the loaded dates are kept.
        MFlag = "Edit"
        ChkValidDate_CheckedChanged(Nothing, Nothing)

        btnJb.Focus()
    End Sub


    ''' <summary>
    ''' Copies the selected row into the inputs. Setting ChkValidDate raises CheckedChanged, which
    ''' can reset the dates to today when MFlag is not "Edit", so the row's own dates are assigned
    ''' afterwards and win.
    ''' </summary>
    Private Sub Dgv_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv.CellClick

        If Dgv.Rows.Count = 0 Then
            Exit Sub
        End If

        If Dgv.SelectedRows.Count = 0 Then Exit Sub

        TxtGzbh.Text = Dgv.SelectedRows(0).Cells("ColGzbh").Value.ToString.Trim
        TxtSyjb.Text = Dgv.SelectedRows(0).Cells("ColSyjb").Value.ToString().Trim
        TxtXllx.Text = Dgv.SelectedRows(0).Cells("ColXllx").Value.ToString().Trim
        TxtGs.Text = Dgv.SelectedRows(0).Cells("ColGs").Value.ToString().Trim
        TxtWx.Text = Dgv.SelectedRows(0).Cells("ColWx").Value.ToString().Trim
        TxtXs.Text = Dgv.SelectedRows(0).Cells("ColXs").Value.ToString().Trim
        TxtBzsm.Text = Dgv.SelectedRows(0).Cells("ColBzsm").Value.ToString.Trim
        TxtCx.Text = Dgv.SelectedRows(0).Cells("ColCx").Value.ToString.Trim
        ChkValidDate.Checked = IIf(Dgv.SelectedRows(0).Cells("Colisvalid").Value.ToString.Trim = "T", True, False)

        If ChkValidDate.Checked = True Then
            ' Cell values go through DateOrToday before reaching the pickers.
            dtpBegin.Value = DateOrToday(Dgv.SelectedRows(0).Cells("Colvalidbegin").Value)
            dtpEnd.Value = DateOrToday(Dgv.SelectedRows(0).Cells("Colvalidend").Value)
        Else
            ' Uses the same placeholder value as ChkValidDate_CheckedChanged for rules without a
            ' validity period.
            dtpBegin.Value = #1/1/1900#
            dtpEnd.Value = #1/1/1900#
        End If
        txtAgeB.Text = Dgv.SelectedRows(0).Cells("colAgeB").Value.ToString.Trim
        txtAgeE.Text = Dgv.SelectedRows(0).Cells("colAgeE").Value.ToString.Trim
    End Sub

    ''' <summary>
    ''' Only letter characters are blocked while typing; digits, signs and other symbols get through
    ''' and are checked in TxtXs_Validated.
    ''' </summary>
    Private Sub TxtXs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtXs.KeyPress
        If Char.IsLetter(e.KeyChar) = True Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Runs after focus has already left. It normalises the text with QuanJiaoConvert, then
    ''' requires a number from 0 to 100 inclusive, so 100 passes and 100.5 fails. On failure it
    ''' clears the box and pulls focus back.
    ''' </summary>
    Private Sub TxtXs_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtXs.Validated
        If TxtXs.Text.Trim = "" Then Exit Sub
        TxtXs.Text = QuanJiaoConvert(TxtXs.Text.Trim)

        If IsNumeric(TxtXs.Text.Trim) = False Then
            MsgBox("销售优惠率必须为数字!", MsgBoxStyle.Critical, "系统提示")
            TxtXs.Text = ""
            TxtXs.Focus()
            Exit Sub
        End If

        Dim mOff As Double = 0
        mOff = Convert.ToDouble(TxtXs.Text.Trim)
        If mOff < 0 Or mOff > 100 Then
            MsgBox("销售优惠率必须大于等于0小于等于100", MsgBoxStyle.Critical, "系统提示")
            TxtXs.Text = ""
            TxtXs.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same letter filter as TxtXs_KeyPress.
    ''' </summary>
    Private Sub TxtWx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWx.KeyPress
        If Char.IsLetter(e.KeyChar) = True Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same checks as TxtXs_Validated for the TxtWx rate, except that the box is cleared before the
    ''' message is shown.
    ''' </summary>
    Private Sub TxtWx_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtWx.Validated
        If TxtWx.Text.Trim = "" Then Exit Sub
        TxtWx.Text = QuanJiaoConvert(TxtWx.Text.Trim)

        If IsNumeric(TxtWx.Text.Trim) = False Then
            MsgBox("维修优惠率必须为数字!", MsgBoxStyle.Critical, "系统提示")
            TxtWx.Text = ""
            TxtWx.Focus()
            Exit Sub
        End If

        Dim mOff As Double = 0
        mOff = Convert.ToDouble(TxtWx.Text.Trim)
        If mOff < 0 Or mOff > 100 Then
            TxtWx.Text = ""
            MsgBox("维修优惠率必须大于等于0小于等于100", MsgBoxStyle.Critical, "系统提示")
            TxtWx.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same letter filter as TxtXs_KeyPress.
    ''' </summary>
    Private Sub TxtGs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtGs.KeyPress
        If Char.IsLetter(e.KeyChar) = True Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same normalise, numeric and 0..100 checks as TxtXs_Validated for TxtGs.
    ''' </summary>
    Private Sub TxtGs_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtGs.Validated
        If TxtGs.Text.Trim = "" Then Exit Sub
        TxtGs.Text = QuanJiaoConvert(TxtGs.Text.Trim)

        If IsNumeric(TxtGs.Text.Trim) = False Then
            MsgBox("工时优惠率必须为数字!", MsgBoxStyle.Critical, "系统提示")
            TxtGs.Text = ""
            TxtGs.Focus()
            Exit Sub
        End If


        Dim mOff As Double = 0
        mOff = Convert.ToDouble(TxtGs.Text.Trim)
        If mOff < 0 Or mOff > 100 Then
            MsgBox("工时优惠率必须大于等于0小于等于100", MsgBoxStyle.Critical, "系统提示")
            TxtGs.Text = ""
            TxtGs.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Turns the pipe list into a quoted, comma-separated preselection, so "A|B" becomes "'A','B'"
    ''' and an empty box sends "''". After the modal picker closes, it reads PWTSH back, removes the
    ''' quotes and turns commas into pipes, so "'A','C'" becomes "A|C"; an empty PWTSH clears
    ''' TxtXllx.
    ''' </summary>
    Private Sub BtnXl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXl.Click
        '选择维修类型
        Dim sXl As String = ""
        Dim sFrom As String = ""
        Dim strSel As String

        If TxtXllx.Text.Trim = "" Then
            strSel = "''"
        Else
            Dim arrInfo() As String = TxtXllx.Text.Trim().Split("|")
            For H As Integer = 0 To arrInfo.Length - 1
                sXl = sXl & "'" & arrInfo(H).Trim & "',"
            Next
            strSel = sXl.Substring(0, sXl.Length - 1)
        End If

        Dim ff As New frmSelXllx("XLLX", strSel, "")
        ff.ShowDialog()
        ff.Dispose()


        If PWTSH.Length = 0 Then
            TxtXllx.Text = ""
        Else
            sFrom = PWTSH.Replace("'", "").Replace(",", "|")
            TxtXllx.Text = sFrom
        End If
    End Sub

    ''' <summary>
    ''' Same round trip with the "HYJB" code, filling TxtSyjb, the pipe list that BtnOk_Click splits
    ''' for its level check.
    ''' </summary>
    Private Sub btnJb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJb.Click

        Dim sXl As String = ""
        Dim sFrom As String = ""
        Dim strSel As String

        If TxtSyjb.Text.Trim = "" Then
            strSel = "''"
        Else
            Dim arrInfo() As String = TxtSyjb.Text.Trim().Split("|")
            For H As Integer = 0 To arrInfo.Length - 1
                sXl = sXl & "'" & arrInfo(H).Trim & "',"
            Next
            strSel = sXl.Substring(0, sXl.Length - 1)
        End If

        Dim ff As New frmSelXllx("HYJB", strSel, "")
        ff.ShowDialog()
        ff.Dispose()


        If PWTSH.Length = 0 Then
            TxtSyjb.Text = ""
        Else
            sFrom = PWTSH.Replace("'", "").Replace(",", "|")
            TxtSyjb.Text = sFrom
        End If
    End Sub

    ''' <summary>
    ''' Same round trip with the "CXDLXZ" code, filling TxtCx, which is saved as Fcllx.
    ''' </summary>
    Private Sub BtnCx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCx.Click
        Dim sXl As String = ""
        Dim sFrom As String = ""
        Dim strSel As String

        If TxtCx.Text.Trim = "" Then
            strSel = "''"
        Else
            Dim arrInfo() As String = TxtCx.Text.Trim().Split("|")
            For H As Integer = 0 To arrInfo.Length - 1
                sXl = sXl & "'" & arrInfo(H).Trim & "',"
            Next
            strSel = sXl.Substring(0, sXl.Length - 1)
        End If

        Dim ff As New frmSelXllx("CXDLXZ", strSel, "")
        ff.ShowDialog()
        ff.Dispose()


        If PWTSH.Length = 0 Then
            TxtCx.Text = ""
        Else
            sFrom = PWTSH.Replace("'", "").Replace(",", "|")
            TxtCx.Text = sFrom
        End If
    End Sub

    ''' <summary>
    ''' Checking enables the pickers, and unless in "Edit" mode it sets both to today's date from
    ''' GetDateTime, so a new rule starts with a one-day range. In Edit the loaded dates are kept.
    ''' Unchecking disables the pickers and resets them to the placeholder value.
    ''' </summary>
    Private Sub ChkValidDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkValidDate.CheckedChanged
        If ChkValidDate.Checked = True Then
            dtpEnd.Enabled = True
            dtpBegin.Enabled = True
            If MFlag <> "Edit" Then
                dtpBegin.Value = GetDateTime().Date
                dtpEnd.Value = GetDateTime().Date
            End If
        Else
            dtpEnd.Enabled = False
            dtpBegin.Enabled = False
            dtpBegin.Value = #1/1/1900#
            dtpEnd.Value = #1/1/1900#
        End If
    End Sub

    ''' <summary>
    ''' Never sets e.Cancel; on bad input it clears the box and refocuses instead. Decimals within
    ''' 0..120 pass here and are converted to Integer in BtnOk_Click.
    ''' </summary>
    Private Sub txtAgeB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAgeB.Validating
        If txtAgeB.Text.Trim = "" Then Exit Sub
        txtAgeB.Text = QuanJiaoConvert(txtAgeB.Text.Trim)

        If IsNumeric(txtAgeB.Text.Trim) = False Then
            MsgBox("车龄必须为数字!", MsgBoxStyle.Critical, "系统提示")
            txtAgeB.Text = ""
            txtAgeB.Focus()
            Exit Sub
        End If

        Dim mOff As Double = 0
        mOff = Convert.ToDouble(txtAgeB.Text.Trim)
        If mOff < 0 Or mOff > 120 Then
            MsgBox("车龄必须大于等于0小于等于120", MsgBoxStyle.Critical, "系统提示")
            txtAgeB.Text = ""
            txtAgeB.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric text resets to "120", while an out-of-range number clears the box, which
    ''' BtnOk_Click then treats as 120.
    ''' </summary>
    Private Sub txtAgeE_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAgeE.Validating

        If txtAgeE.Text.Trim = "" Then Exit Sub
        txtAgeE.Text = QuanJiaoConvert(txtAgeE.Text.Trim)

        If IsNumeric(txtAgeE.Text.Trim) = False Then
            MsgBox("车龄必须为数字!", MsgBoxStyle.Critical, "系统提示")
            txtAgeE.Text = "120"
            txtAgeE.Focus()
            Exit Sub
        End If

        Dim mOff As Double = 0
        mOff = Convert.ToDouble(txtAgeE.Text.Trim)
        If mOff < 0 Or mOff > 120 Then
            MsgBox("车龄必须大于等于0小于等于120", MsgBoxStyle.Critical, "系统提示")
            txtAgeE.Text = ""
            txtAgeE.Focus()
            Exit Sub
        End If

        ' Compares the two bounds only when the start is filled. For start 24 and end 12 it warns
        ' and keeps the value, and BtnOk_Click rejects the pair again.
        If txtAgeB.Text.Trim <> "" AndAlso CInt(txtAgeE.Text.Trim) < CInt(txtAgeB.Text.Trim) Then
            MsgBox("结束车龄必须大于起始车龄", MsgBoxStyle.Critical, "系统提示")
            txtAgeE.Focus()
            Exit Sub
        End If
    End Sub
End Class
