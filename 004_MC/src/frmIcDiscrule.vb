''' <summary>
''' Maintains the Tb_card_discrule rows whose fcmpno matches gPara.gstrSSTCODE. It lists them in Dgv
''' and edits one rule at a time in the boxes below. Bind loads the grid and copies its first row
''' into the editors, and a row click does the same for the selected row through Dgv_CellClick. Add
''' and Edit unlock the editors, set MFlag to "New" or "Edit" and disable the grid; BtnOk_Click then
''' validates and builds an INSERT or UPDATE by MFlag, and on success calls Bind and BtnCancel_Click
''' to return to browse state. Each rule uses one of three modes chosen by rbtBl, rbtJe and rbtFw,
''' and the InitValue helpers keep only the chosen mode's boxes editable while zeroing the others.
''' </summary>
Public Class frmIcDiscrule

    ''' <summary>
    ''' Scratch buffer for the statement being built; every method that uses it starts with a fresh
    ''' assignment, so nothing carries over between calls.
    ''' </summary>
    Private sql As String = String.Empty
    ''' <summary>
    ''' Set to "New" by btnAdd_Click and "Edit" by BtnEdit_Click; BtnOk_Click inserts only when it
    ''' equals "New" and updates in every other case.
    ''' </summary>
    Private MFlag As String = String.Empty
    Private CurrentID As Integer

    ''' <summary>
    ''' Turns Enter into forward focus movement: the next control after the active one gets focus,
    ''' nested controls count, tab stops are not required and there is no wrap from the last control
    ''' back to the first.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If e.KeyChar = Chr(Keys.Enter) Then SelectNextControl(ActiveControl, True, False, True, False)
    End Sub

    ''' <summary>
    ''' Starts in browse state: every editor and all three mode buttons are locked before Bind fills
    ''' them, so the first rule shown cannot be changed until Add or Edit is pressed.
    ''' </summary>
    Private Sub frmIcDiscrule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtXh.ReadOnly = True
        TxtBzsm.ReadOnly = True
        txtzgky.ReadOnly = True
        txtcyjf.ReadOnly = True
        txtDczgjf.ReadOnly = True
        cmbjsgs.Enabled = False
        Nud.Enabled = False
        txtMc.ReadOnly = True
        txtcxdl.ReadOnly = True
        btncxdl.Enabled = False
        txtxllx.ReadOnly = True
        btnxllx.Enabled = False
        txthyjb.ReadOnly = True
        btnHyjb.Enabled = False
        BtnCancel.Enabled = False
        BtnOk.Enabled = False
        rbtBl.Enabled = False
        rbtJe.Enabled = False
        rbtFw.Enabled = False

        ' With column generation off, only the designer's columns appear, and each
        ' DataPropertyName here must match a column name in Bind's SELECT; fjfsm, read by colJfsm,
        ' exists only as the CASE expression Bind computes.
        Dgv.AutoGenerateColumns = False
        colruleno.DataPropertyName = "fruleno"
        colRuleMc.DataPropertyName = "frulemc"
        colopername.DataPropertyName = "fopername"
        colstordtype.DataPropertyName = "Fstoredtype"
        colminmoney.DataPropertyName = "fminmoney"
        colmaxmoney.DataPropertyName = "fmaxmoney"
        colcanusemon.DataPropertyName = "fcanusemon"
        colremark.DataPropertyName = "fremark"
        colclsno.DataPropertyName = "fclsno"
        colDczgjf.DataPropertyName = "fHighTotal"
        coljfsl.DataPropertyName = "fjfsl"
        colyhtj.DataPropertyName = "fyhtj"
        colxllx.DataPropertyName = "fxllx"
        colcllx.DataPropertyName = "fcllx"
        coljsgs.DataPropertyName = "fjsgs"
        Colcalcmoney.DataPropertyName = "fcalcmoney"
        ColCalcMoneyHigh.DataPropertyName = "fcalcmoneyhigh"
        ColCalcMoneyLow.DataPropertyName = "fcalcmoneylow"
        colJfsm.DataPropertyName = "fjfsm"
        colyxts.DataPropertyName = "fyxts"

        Call Bind()

        ' The amount boxes and both per-mode points boxes stay read-only until Add, Edit or a mode
        ' switch unlocks them.
        txtzgyw.ReadOnly = True
        txtzdyw.ReadOnly = True
        TxtCalcMoney.ReadOnly = True
        TxtCalcMoneyHigh.ReadOnly = True
        TxtCalcMoneyLow.ReadOnly = True

        txtCyjfJe.ReadOnly = True
        txtCyjfFw.ReadOnly = True


    End Sub

    ''' <summary>
    ''' Switches to entering a new rule. The grid and browse buttons are disabled so the selection
    ''' cannot change underneath, the editors are unlocked and given defaults, and MFlag becomes
    ''' "New" so BtnOk_Click inserts.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        btnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnEdit.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True
        BtnExit.Enabled = False
        btnxllx.Enabled = True
        btncxdl.Enabled = True
        btnHyjb.Enabled = True
        TxtBzsm.ReadOnly = False

        txtzdyw.ReadOnly = False
        txtzgyw.ReadOnly = False
        txtzgky.ReadOnly = False
        ' The two lookup boxes stay read-only; their text only changes through btncxdl_Click and
        ' btnxllx_Click.
        txtcxdl.ReadOnly = True
        txtxllx.ReadOnly = True
        cmbjsgs.Enabled = True
        Nud.Enabled = True
        txtMc.ReadOnly = False
        txtcyjf.ReadOnly = False
        txtDczgjf.ReadOnly = False

        txtzdyw.Text = "0.00"
        txtzgyw.Text = "0.00"
        txtzgky.Text = "0.00"
        txtcyjf.Text = "0.00"
        ' This test runs before rbtBl is checked below. If rbtBl was already checked, no
        ' CheckedChanged event fires later and this line supplies 100000.00; otherwise
        ' rbtBl_CheckedChanged sets the same value through InitValueBl("T"). Either way a new rule
        ' starts with txtDczgjf at 100000.00.
        If rbtBl.Checked Then
            txtDczgjf.Text = "100000.00"
        Else
            txtDczgjf.Text = "0.00"
        End If
        TxtCalcMoney.Text = "0.00"
        TxtCalcMoneyHigh.Text = "0.00"
        TxtCalcMoneyLow.Text = "0.00"
        ' The new rule number comes from GetMaxDjh with the key "限制编号"; TxtXh is never unlocked,
        ' so BtnOk_Click only has to check that it is not blank.
        TxtXh.Text = GetMaxDjh("限制编号").Trim()
        txtxllx.Text = ""
        txtcxdl.Text = ""
        txthyjb.Text = ""
        TxtBzsm.Text = ""
        cmbjsgs.Text = Nothing
        Nud.Value = 365

        ' The grid stays disabled until a save succeeds or BtnCancel_Click runs, so a CellClick
        ' cannot overwrite the half-entered rule.
        Dgv.Enabled = False
        MFlag = "New"
        ' Checking rbtBl fires rbtBl_CheckedChanged when it was not already checked, zeroing and
        ' locking the amount and range boxes and unlocking the ratio boxes.
        rbtBl.Checked = True
        txtcyjf.Text = "0.00"
        txtMc.Text = ""
        rbtBl.Enabled = True
        rbtJe.Enabled = True
        rbtFw.Enabled = True
        txtMc.Focus()

    End Sub

    ''' <summary>
    ''' Reads the checked mode's values into numbers and rejects incomplete input with a message and
    ''' focus on the offending box. It then writes the rule with INSERT when MFlag is "New" or
    ''' UPDATE otherwise. A rejection or failed statement exits with the form still in edit state,
    ''' so the user can correct and retry.
    ''' </summary>
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click

        Dim cyjf, DczgJf As Double          '参与积分
        Dim cyjfNo As Double                '参与积分不积分金额
        Dim zgyw As Double
        Dim zdyw As Double
        Dim jfr1 As String

        cyjf = 0
        cyjfNo = 0
        zgyw = 0 : zdyw = 0
        jfr1 = ""

        ' Only the checked mode's boxes are read; the rest stay 0, and DczgJf stays 0 outside
        ' ratio mode, which is what lands in the other modes' columns. For example, ratio mode
        ' with txtcyjf 5.00 and txtDczgjf 100000.00 gives cyjf 5, DczgJf 100000 and cyjfNo, zgyw
        ' and zdyw 0. The text-to-Double assignments rely on the validation handlers leaving a
        ' numeric string; text that cannot be converted raises an exception here.
        If rbtBl.Checked Then
            jfr1 = "按比率"
            cyjf = txtcyjf.Text
            DczgJf = txtDczgjf.Text
        End If
        If rbtJe.Checked Then
            jfr1 = "按金额"
            cyjf = txtCyjfJe.Text
            cyjfNo = TxtCalcMoney.Text
        End If
        If rbtFw.Checked Then
            jfr1 = "按范围"
            cyjf = txtCyjfFw.Text
            zgyw = TxtCalcMoneyHigh.Text
            zdyw = TxtCalcMoneyLow.Text
        End If
        ' Checks run in a fixed order and stop at the first failure: rule number, name, mode,
        ' formula, then the mode's points value, then the mode's money field.
        If TxtXh.Text.Trim() = "" Then
            MsgBox("限制编号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            TxtXh.Focus()
            Exit Sub
        End If
        If txtMc.Text.Trim = "" Then
            MsgBox("积分规则名称不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtMc.Focus()
            Exit Sub
        End If
        ' jfr1 is blank only when none of the three mode buttons is checked.
        If jfr1 = "" Then
            MsgBox("积分方式不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        If cmbjsgs.Text.Trim() = "" Then
            MsgBox("计算公式不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            cmbjsgs.Focus()
            Exit Sub
        End If
        ' A zero points value is rejected in every mode; the message and the box that gets focus
        ' depend on the checked mode.
        If cyjf = 0 Then
            If rbtBl.Checked = True Then
                MsgBox("【比率】不能为0!", MsgBoxStyle.Exclamation, "系统提示")
                txtcyjf.Focus()
                Exit Sub
            End If
            If rbtJe.Checked = True Then
                MsgBox("【积分】不能为0!", MsgBoxStyle.Exclamation, "系统提示")
                txtCyjfJe.Focus()
                Exit Sub
            End If
            If rbtFw.Checked = True Then
                MsgBox("【积分】不能为0!", MsgBoxStyle.Exclamation, "系统提示")
                txtCyjfFw.Focus()
                Exit Sub
            End If

        End If
        ' Amount mode also needs its step amount; the test compares the text with the "0.00" that
        ' btnAdd_Click and InitValueJe put there.
        If jfr1 = "按金额" Then
            If TxtCalcMoney.Text.Trim() = "0.00" Then
                MsgBox("参与金额不可以为0", MsgBoxStyle.Critical, "系统提示")
                TxtCalcMoney.Focus()
                Exit Sub
            End If
        End If
        ' Range mode requires only a nonzero upper bound; a lower bound of 0.00 is allowed, so a
        ' rule can cover everything from 0 up to the upper bound.
        If jfr1 = "按范围" Then
            If TxtCalcMoneyHigh.Text.Trim() = "0.00" Then
                MsgBox("参与金额上限不可以为0", MsgBoxStyle.Critical, "系统提示")
                TxtCalcMoneyHigh.Focus()
                Exit Sub
            End If
        End If

        If MFlag = "New" Then

            ' Values match the column list by position: TxtXh to fruleno, two fixed texts,
            ' txtzdyw, txtzgyw and txtzgky to the three money columns, remark, company code, cyjf
            ' to fjfsl, mode text to fyhtj, txtxllx, txtcxdl, cmbjsgs and txthyjb to fxllx, fcllx,
            ' fjsgs and fclsno, cyjfNo, zgyw and zdyw to the fcalcmoney columns, then name,
            ' Nud.Value to fyxts and DczgJf to fHighTotal. A new column must go into both lists at
            ' the same position.
            sql = "insert into Tb_card_discrule(fruleno,fopername,Fstoredtype,fminmoney,fmaxmoney,fcanusemon,fremark,fcmpno," & vbNewLine
            sql = sql & "fjfsl,fyhtj,fxllx,fcllx,fjsgs,fclsno,fcalcmoney,fcalcmoneyhigh,fcalcmoneylow,frulemc,fyxts,fHighTotal) values ('" _
                     & TxtXh.Text.Trim & "','维修保养','积分'," & vbNewLine
            sql = sql & txtzdyw.Text.Trim & "," & txtzgyw.Text.Trim & "," & txtzgky.Text.Trim & "," & vbNewLine
            ' Single quotes in the free-text remark and name are doubled so the text stays inside
            ' its SQL string literal.
            sql = sql & "'" & TxtBzsm.Text.Trim.Replace("'", "''") & "','" & gPara.gstrSSTCODE.Trim & "'," & cyjf & "," & vbNewLine
            sql = sql & "'" & jfr1.Trim & "','" & txtxllx.Text.Trim & "','" & txtcxdl.Text.Trim & "','" & cmbjsgs.Text.Trim & "'," & vbNewLine
            sql = sql & "'" & txthyjb.Text.Trim & "'," & cyjfNo & "," & zgyw & "," & zdyw & ",'" & txtMc.Text.Trim.Replace("'", "''") & "'," & Nud.Value & "," _
                      & DczgJf.ToString().Trim & ")" & vbNewLine
            ' A False return from ExecuteSQLCommand counts as failure; the message is shown and
            ' the method exits without reloading or leaving edit state.
            If Not ExecuteSQLCommand(sql) Then MsgBox("积分规则保存失败！", MsgBoxStyle.Critical, "系统提示") : Exit Sub

        Else

            ' The update is keyed by fcmpno and fruleno and never sets fruleno, fopername,
            ' Fstoredtype or fcmpno; TxtXh stays read-only, so the key is the rule loaded by
            ' Dgv_CellClick.
            sql = "update Tb_card_discrule set fminmoney=" & txtzdyw.Text.Trim & ",fmaxmoney=" & txtzgyw.Text.Trim & "," & vbNewLine
            sql = sql & "fcanusemon=" & txtzgky.Text.Trim & ",fremark='" & TxtBzsm.Text.Trim.Replace("'", "''") & "',frulemc='" & txtMc.Text.Trim.Replace("'", "''") & "'," & vbNewLine
            sql = sql & "fjfsl=" & cyjf & ",fyhtj='" & jfr1.Trim & "',fxllx='" & txtxllx.Text.Trim & "'," & vbNewLine
            sql = sql & "fcllx='" & txtcxdl.Text.Trim & "',fjsgs='" & cmbjsgs.Text.Trim & "',fclsno='" & txthyjb.Text.Trim & "'," & vbNewLine
            ' All three modes' columns are rewritten on each update, so a rule moved to another
            ' mode stores zeros for the old one; a ratio rule changed to range mode, for example,
            ' gets fHighTotal 0.
            sql = sql & " fcalcmoney=" & cyjfNo & ",fcalcmoneyhigh=" & zgyw & ",fcalcmoneylow=" & zdyw & ",fyxts=" & Nud.Value & vbNewLine & ",fHighTotal=" & DczgJf.ToString().Trim()
            sql = sql & " where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fruleno='" & TxtXh.Text.Trim() & "'"
            If Not ExecuteSQLCommand(sql) Then MsgBox("积分规则修改失败！", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        End If
        ' Bind reloads the grid and shows its first row; BtnCancel_Click then relocks the editors
        ' and resets every mode box through the InitValue helpers.
        Call Bind()
        BtnCancel_Click(Nothing, Nothing)
        Dgv.Enabled = True

    End Sub

    ''' <summary>
    ''' Reloads every rule of the current fcmpno into Dgv in fruleno order and copies the first row
    ''' into the editors; with no rows the editors are left as they are. fjfsm is a description
    ''' built in SQL from fyhtj with the stored numbers turned into text. For 按金额, for instance, it
    ''' states that every full fcalcmoney yuan earns fjfsl points and less earns none.
    ''' </summary>
    Sub Bind()
        sql = "select fruleno,frulemc,fopername,Fstoredtype,fminmoney,fmaxmoney,fcanusemon,fremark,fcmpno," & vbNewLine
        sql = sql & "fjfsl,fyhtj,fxllx,fcllx,fjsgs,fclsno,fcalcmoney,fcalcmoneyhigh,fcalcmoneylow,fyxts,fHighTotal," & vbNewLine
        sql = sql & "case when fyhtj='按比率' then '按业务实际金额【'+ rtrim(fjfsl) +'%】积分,单次最高积分不能超过【'+rtrim(fHighTotal)+'】分' " & vbNewLine
        sql = sql & "when fyhtj='按金额' then '业务实际金额每满【'+ rtrim(fcalcmoney) +'】元奖励【'+ rtrim(fjfsl) +'】分,不满【'+ rtrim(fcalcmoney) +'】元不积分' " & vbNewLine
        sql = sql & "when fyhtj='按范围' then '业务实际金额【'+ rtrim(fcalcmoneylow) +'】元至【'+ rtrim(fcalcmoneyhigh) +'】元奖励【'+ rtrim(fjfsl) +'】分' else '' end as fjfsm " & vbNewLine
        ' with(nolock) reads without taking shared locks, so the list does not wait on other
        ' sessions but can include their uncommitted changes.
        sql = sql & "from Tb_card_discrule with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbNewLine
        sql = sql & "order by fruleno"
        Dim ds As DataSet = GetDataset(sql)
        ' The rest of Bind reads back through the grid cells, so it depends on the
        ' DataPropertyName mapping set in the Load handler.
        subBindGrid(Dgv, ds.Tables(0))
        If ds.Tables(0).Rows.Count > 0 Then
            TxtXh.Text = Dgv.Rows(0).Cells("colruleno").Value.ToString()
            txtMc.Text = Dgv.Rows(0).Cells("colrulemc").Value.ToString()
            TxtBzsm.Text = Dgv.Rows(0).Cells("colremark").Value.ToString()
            txtxllx.Text = Dgv.Rows(0).Cells("colxllx").Value.ToString()
            txtcxdl.Text = Dgv.Rows(0).Cells("colcllx").Value.ToString()
            cmbjsgs.Text = Dgv.Rows(0).Cells("coljsgs").Value.ToString()
            ' NumericUpDown rejects a value outside its Minimum and Maximum with an exception, so
            ' a stored fyxts must fit the control's range.
            Nud.Value = CDec(Dgv.Rows(0).Cells("colyxts").Value.ToString())
            ' Money values pass through CDbl and the "##0.00" format, so 5 shows as 5.00 and 0.5
            ' as 0.50.
            txtzgyw.Text = CDbl(Dgv.Rows(0).Cells("colmaxmoney").Value.ToString()).ToString("##0.00").Trim()
            txtzdyw.Text = CDbl(Dgv.Rows(0).Cells("colminmoney").Value.ToString()).ToString("##0.00").Trim()
            txtzgky.Text = CDbl(Dgv.Rows(0).Cells("colcanusemon").Value.ToString()).ToString("##0.00").Trim()
            txthyjb.Text = Dgv.Rows(0).Cells("colclsno").Value.ToString()
            ' Setting Checked first runs that button's CheckedChanged handler, which unlocks its
            ' mode's boxes, zeroes the other modes and, for ratio, puts 100000.00 in txtDczgjf.
            ' The lines after it then write the row's values and relock, so this order must stay.
            ' A fyhtj matching none of the three texts leaves the mode boxes as they were.
            If Dgv.Rows(0).Cells("colyhtj").Value.ToString() = "按比率" Then
                rbtBl.Checked = True
                rbtJe.Checked = False
                rbtFw.Checked = False
                txtcyjf.Text = CDbl(Dgv.Rows(0).Cells("coljfsl").Value.ToString()).ToString("##0.00").Trim()
                txtDczgjf.Text = CDbl(Dgv.Rows(0).Cells("colDczgjf").Value.ToString()).ToString("##0.00").Trim()
                TxtCalcMoney.Text = "0.00"
                txtCalcMoneyNo.Text = "0.00"
                txtCyjfJe.Text = "0.00"
                TxtCalcMoneyHigh.Text = "0.00"
                TxtCalcMoneyLow.Text = "0.00"
                txtCyjfFw.Text = "0.00"
                txtcyjf.ReadOnly = True
                txtDczgjf.ReadOnly = True
            End If
            If Dgv.Rows(0).Cells("colyhtj").Value.ToString() = "按金额" Then
                rbtBl.Checked = False
                rbtJe.Checked = True
                rbtFw.Checked = False
                txtCyjfJe.Text = CDbl(Dgv.Rows(0).Cells("coljfsl").Value.ToString()).ToString("##0.00").Trim()
                TxtCalcMoney.Text = CDbl(Dgv.Rows(0).Cells("colcalcmoney").Value.ToString()).ToString("##0.00").Trim()
                ' txtCalcMoneyNo holds a copy of the same fcalcmoney value; TxtCalcMoney_Validated
                ' and InitValueJe also write this copy.
                txtCalcMoneyNo.Text = CDbl(Dgv.Rows(0).Cells("colcalcmoney").Value.ToString()).ToString("##0.00").Trim()
                txtcyjf.Text = "0.00"
                txtDczgjf.Text = "0.00"
                TxtCalcMoneyHigh.Text = "0.00"
                TxtCalcMoneyLow.Text = "0.00"
                txtCyjfFw.Text = "0.00"
                txtCyjfJe.ReadOnly = True
                TxtCalcMoney.ReadOnly = True
            End If
            If Dgv.Rows(0).Cells("colyhtj").Value.ToString() = "按范围" Then
                rbtBl.Checked = False
                rbtJe.Checked = False
                rbtFw.Checked = True
                txtCyjfFw.Text = CDbl(Dgv.Rows(0).Cells("coljfsl").Value.ToString()).ToString("##0.00").Trim()
                TxtCalcMoneyHigh.Text = CDbl(Dgv.Rows(0).Cells("colcalcmoneyhigh").Value.ToString()).ToString("##0.00").Trim()
                TxtCalcMoneyLow.Text = CDbl(Dgv.Rows(0).Cells("colcalcmoneylow").Value.ToString()).ToString("##0.00").Trim()
                txtcyjf.Text = "0.00"
                txtDczgjf.Text = "0.00"
                txtCyjfJe.Text = "0.00"
                TxtCalcMoney.Text = "0.00"
                txtCalcMoneyNo.Text = "0.00"
                txtCyjfFw.ReadOnly = True
                TxtCalcMoneyHigh.ReadOnly = True
                TxtCalcMoneyLow.ReadOnly = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns to browse state, both from the button and after a save or delete: browse buttons and
    ''' grid are re-enabled, and editors and mode buttons are locked. When the grid is empty the
    ''' common boxes are also cleared to blanks, 0.00 and 365.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

        btnAdd.Enabled = True
        BtnDel.Enabled = True
        BtnEdit.Enabled = True
        BtnOk.Enabled = False
        BtnCancel.Enabled = False
        BtnExit.Enabled = True

        TxtBzsm.ReadOnly = True
        txtzdyw.ReadOnly = True
        txtzgyw.ReadOnly = True
        txtzgky.ReadOnly = True
        TxtCalcMoney.ReadOnly = True
        TxtCalcMoneyHigh.ReadOnly = True
        TxtCalcMoneyLow.ReadOnly = True

        cmbjsgs.Enabled = False
        Nud.Enabled = False
        txtMc.ReadOnly = True
        txtcyjf.ReadOnly = True
        txtDczgjf.ReadOnly = True
        txtcxdl.ReadOnly = True
        txtxllx.ReadOnly = True
        txthyjb.ReadOnly = True
        btnxllx.Enabled = False
        btncxdl.Enabled = False
        btnHyjb.Enabled = False
        Dgv.Enabled = True

        If Dgv.RowCount = 0 Then
            TxtXh.Text = ""
            txtMc.Text = ""
            txtcyjf.Text = "0.00"
            txtDczgjf.Text = "0.00"
            cmbjsgs.Text = Nothing
            Nud.Value = 365
            TxtBzsm.Text = ""
            txtzgyw.Text = "0.00"
            txtzdyw.Text = "0.00"
            txtzgky.Text = "0.00"
            TxtCalcMoney.Text = "0.00"
            TxtCalcMoneyHigh.Text = "0.00"
            TxtCalcMoneyLow.Text = "0.00"
            txtxllx.Text = ""
            txtcxdl.Text = ""
            txthyjb.Text = ""

        End If
        txtMc.ReadOnly = True
        rbtBl.Enabled = False
        rbtJe.Enabled = False
        rbtFw.Enabled = False

        ' These calls run on every cancel, so all mode boxes end at 0.00 and read-only even when
        ' the grid has rows; a rule's mode values reappear only when Dgv_CellClick runs again,
        ' from a row click or BtnEdit_Click.
        InitValueBl("F")
        InitValueJe("F")
        InitValueFw("F")

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the selected rule after confirmation; DefaultButton2 makes No the default answer.
    ''' The DELETE uses the same fcmpno and fruleno key as the update; a failed statement leaves the
    ''' grid untouched, while success reloads and resets the form.
    ''' </summary>
    Private Sub BtnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDel.Click

        If Dgv.Rows.Count = 0 Then Exit Sub
        If Dgv.SelectedRows.Count = 0 Then Exit Sub
        If MsgBox("是否确定删除积分规则【" & Dgv.SelectedRows(0).Cells("colrulemc").Value.ToString.Trim & "】?", MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then Exit Sub
        sql = "delete from Tb_card_discrule where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbNewLine
        sql = sql & "and fruleno='" & Dgv.SelectedRows(0).Cells("colruleno").Value.ToString.Trim & "'"
        If Not ExecuteSQLCommand(sql) Then MsgBox("删除积分规则失败!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        Call Bind()
        BtnCancel_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Reloads the selected row through Dgv_CellClick, which never reads its arguments, so it is
    ''' called with Nothing for both. It then unlocks the editors, disables the grid and sets MFlag
    ''' to "Edit".
    ''' </summary>
    Private Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        If Dgv.Rows.Count = 0 Then Exit Sub
        If Dgv.SelectedRows.Count = 0 Then Exit Sub

        Call Dgv_CellClick(Nothing, Nothing)
        BtnEdit.Enabled = False
        btnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True
        BtnExit.Enabled = False
        btncxdl.Enabled = True
        btnxllx.Enabled = True
        btnHyjb.Enabled = True
        TxtBzsm.ReadOnly = False

        txtzgyw.ReadOnly = False
        txtzdyw.ReadOnly = False
        txtzgky.ReadOnly = False
        ' txtcyjf and txtDczgjf are unlocked whatever the mode; for amount and range rules
        ' InitValueBl("F") below locks and zeroes them again.
        txtcyjf.ReadOnly = False
        txtDczgjf.ReadOnly = False
        cmbjsgs.Enabled = True
        Nud.Enabled = True
        txtMc.ReadOnly = False
        Dgv.Enabled = False
        txtMc.ReadOnly = False
        rbtBl.Enabled = True
        rbtJe.Enabled = True
        rbtFw.Enabled = True


        MFlag = "Edit"
        ' InitValueBl("T") overwrites txtDczgjf with 100000.00, so the loaded cap is saved first
        ' and put back. InitValueJe and InitValueFw with "T" only unlock boxes and keep their
        ' text, so their branches need no such step.
        If rbtBl.Checked = True Then
            Dim strDczgjf As String = txtDczgjf.Text
            InitValueBl("T")
            txtDczgjf.Text = strDczgjf
            InitValueJe("F")
            InitValueFw("F")
        End If
        If rbtJe.Checked = True Then
            InitValueBl("F")
            InitValueJe("T")
            InitValueFw("F")
        End If
        If rbtFw.Checked = True Then
            InitValueBl("F")
            InitValueJe("F")
            InitValueFw("T")
        End If
    End Sub

    ''' <summary>
    ''' Copies SelectedRows(0) into the editors and exits when the grid is empty or nothing is
    ''' selected. It repeats Bind's row-loading steps, including mode blocks whose Checked
    ''' assignments run the InitValue handlers before the row's values are written.
    ''' </summary>
    Private Sub Dgv_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv.CellClick

        If Dgv.Rows.Count = 0 Then Exit Sub
        If Dgv.SelectedRows.Count = 0 Then Exit Sub

        TxtXh.Text = Dgv.SelectedRows(0).Cells("colruleno").Value.ToString()
        txtMc.Text = Dgv.SelectedRows(0).Cells("colrulemc").Value.ToString()
        TxtBzsm.Text = Dgv.SelectedRows(0).Cells("colremark").Value.ToString()
        txtxllx.Text = Dgv.SelectedRows(0).Cells("colxllx").Value.ToString()
        txtcxdl.Text = Dgv.SelectedRows(0).Cells("colcllx").Value.ToString()
        cmbjsgs.Text = Dgv.SelectedRows(0).Cells("coljsgs").Value.ToString()
        Nud.Value = CDec(Dgv.SelectedRows(0).Cells("colyxts").Value.ToString())
        txthyjb.Text = Dgv.SelectedRows(0).Cells("colclsno").Value.ToString()
        txtzgyw.Text = CDbl(Dgv.SelectedRows(0).Cells("colmaxmoney").Value.ToString()).ToString("##0.00").Trim()
        txtzdyw.Text = CDbl(Dgv.SelectedRows(0).Cells("colminmoney").Value.ToString()).ToString("##0.00").Trim()
        txtzgky.Text = CDbl(Dgv.SelectedRows(0).Cells("colcanusemon").Value.ToString()).ToString("##0.00").Trim()


        If Dgv.SelectedRows(0).Cells("colyhtj").Value.ToString() = "按比率" Then
            rbtBl.Checked = True
            rbtJe.Checked = False
            rbtFw.Checked = False
            txtcyjf.Text = CDbl(Dgv.SelectedRows(0).Cells("coljfsl").Value.ToString()).ToString("##0.00").Trim()
            txtDczgjf.Text = CDbl(Dgv.SelectedRows(0).Cells("colDczgjf").Value.ToString()).ToString("##0.00").Trim()
            TxtCalcMoney.Text = "0.00"
            txtCalcMoneyNo.Text = "0.00"
            txtCyjfJe.Text = "0.00"
            TxtCalcMoneyHigh.Text = "0.00"
            TxtCalcMoneyLow.Text = "0.00"
            txtCyjfFw.Text = "0.00"
            txtcyjf.ReadOnly = True
            txtDczgjf.ReadOnly = True
        End If

        If Dgv.SelectedRows(0).Cells("colyhtj").Value.ToString() = "按金额" Then
            rbtBl.Checked = False
            rbtJe.Checked = True
            rbtFw.Checked = False
            txtCyjfJe.Text = CDbl(Dgv.SelectedRows(0).Cells("coljfsl").Value.ToString()).ToString("##0.00").Trim()
            TxtCalcMoney.Text = CDbl(Dgv.SelectedRows(0).Cells("colcalcmoney").Value.ToString()).ToString("##0.00").Trim()
            txtCalcMoneyNo.Text = CDbl(Dgv.SelectedRows(0).Cells("colcalcmoney").Value.ToString()).ToString("##0.00").Trim()
            txtcyjf.Text = "0.00"
            txtDczgjf.Text = "0.00"
            TxtCalcMoneyHigh.Text = "0.00"
            TxtCalcMoneyLow.Text = "0.00"
            txtCyjfFw.Text = "0.00"
            txtCyjfJe.ReadOnly = True
            TxtCalcMoney.ReadOnly = True
        End If

        If Dgv.SelectedRows(0).Cells("colyhtj").Value.ToString() = "按范围" Then
            rbtBl.Checked = False
            rbtJe.Checked = False
            rbtFw.Checked = True
            txtCyjfFw.Text = CDbl(Dgv.SelectedRows(0).Cells("coljfsl").Value.ToString()).ToString("##0.00").Trim()
            TxtCalcMoneyHigh.Text = CDbl(Dgv.SelectedRows(0).Cells("colcalcmoneyhigh").Value.ToString()).ToString("##0.00").Trim()
            TxtCalcMoneyLow.Text = CDbl(Dgv.SelectedRows(0).Cells("colcalcmoneylow").Value.ToString()).ToString("##0.00").Trim()
            txtcyjf.Text = "0.00"
            txtDczgjf.Text = "0.00"
            txtCyjfJe.Text = "0.00"
            TxtCalcMoney.Text = "0.00"
            txtCalcMoneyNo.Text = "0.00"
            txtCyjfFw.ReadOnly = True
            TxtCalcMoneyHigh.ReadOnly = True
            TxtCalcMoneyLow.ReadOnly = True
        End If
        ' These final locks serve both browse state and BtnEdit_Click, which calls this method
        ' first and then unlocks what it needs.
        txtzgyw.ReadOnly = True
        txtzdyw.ReadOnly = True
        txtcyjf.ReadOnly = True
        txtDczgjf.ReadOnly = True
        TxtCalcMoney.ReadOnly = True
        TxtCalcMoneyLow.ReadOnly = True
        TxtCalcMoneyHigh.ReadOnly = True

    End Sub


    ''' <summary>
    ''' Runs after the remark passes validation; the trimmed text is replaced with QuanJiaoConvert's
    ''' result.
    ''' </summary>
    Private Sub TxtBzsm_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBzsm.Validated
        TxtBzsm.Text = QuanJiaoConvert(TxtBzsm.Text.Trim())
    End Sub

    ''' <summary>
    ''' Lets through only characters Char.IsNumber accepts, the period and backspace, Chr(8);
    ''' setting Handled swallows anything else. Several periods can still be typed, such as 1.2.3,
    ''' so the Validating handler checks IsNumeric too. The same filter is repeated for each numeric
    ''' box below.
    ''' </summary>
    Private Sub txtzdyw_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtzdyw.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub
    Private Sub txtzgyw_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtzgyw.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub
    Private Sub txtzgky_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtzgky.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub
    Private Sub txtcyjf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcyjf.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub

    Private Sub txtDczgjf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDczgjf.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub
    ''' <summary>
    ''' Normalizes with QuanJiaoConvert, turns blank into 0.00 and replaces non-numeric text with
    ''' 0.00 plus a message. e.Cancel is never set, so Focus() pulls the caret back instead of
    ''' blocking the move. The value is not reformatted, so 5 stays 5.
    ''' </summary>
    Private Sub txtcyjf_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtcyjf.Validating
        txtcyjf.Text = QuanJiaoConvert(txtcyjf.Text.Trim())
        If txtcyjf.Text.Trim() = "" Then
            txtcyjf.Text = "0.00"
        Else
            If Not IsNumeric(txtcyjf.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtcyjf.Text = "0.00"
                txtcyjf.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same steps as txtcyjf_Validating; a blank cap becomes 0.00 rather than the 100000.00
    ''' default.
    ''' </summary>
    Private Sub txtDczgjf_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDczgjf.Validating

        txtDczgjf.Text = QuanJiaoConvert(txtDczgjf.Text.Trim())
        If txtDczgjf.Text.Trim() = "" Then
            txtDczgjf.Text = "0.00"
        Else
            If Not IsNumeric(txtDczgjf.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtDczgjf.Text = "0.00"
                txtDczgjf.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' After normalizing, the value is formatted to two decimals and compared with txtzgyw. An
    ''' upper value of 0 skips the check, so 200 against 0 passes, while 200 against 100 warns and
    ''' returns focus here.
    ''' </summary>
    Private Sub txtzdyw_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtzdyw.Validating
        txtzdyw.Text = QuanJiaoConvert(txtzdyw.Text.Trim())
        If txtzdyw.Text.Trim() = "" Then
            txtzdyw.Text = "0.00"
        Else
            If Not IsNumeric(txtzdyw.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtzdyw.Text = "0.00"
                txtzdyw.Focus()
            End If
            ' Runs even after a failed IsNumeric, when the text is already 0.00; 12.5 becomes
            ' 12.50.
            txtzdyw.Text = CDbl(txtzdyw.Text.Trim()).ToString("##0.00")
            If CDbl(txtzgyw.Text.Trim()) < CDbl(txtzdyw.Text.Trim()) And CDbl(txtzgyw.Text.Trim()) > 0 Then
                MsgBox("金额上限低于金额下限!", MsgBoxStyle.Exclamation, "系统提示")
                txtzdyw.Focus()
                Exit Sub
            Else

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same check from the upper side: a warning only when txtzgyw is above 0 and below txtzdyw, as
    ''' with 100 against 200; a 0.00 upper value is accepted whatever the lower one.
    ''' </summary>
    Private Sub txtzgyw_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtzgyw.Validating
        txtzgyw.Text = QuanJiaoConvert(txtzgyw.Text.Trim())
        If txtzgyw.Text.Trim() = "" Then
            txtzgyw.Text = "0.00"
        Else
            If Not IsNumeric(txtzgyw.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtzgyw.Text = "0.00"
                txtzgyw.Focus()
            End If
            txtzgyw.Text = CDbl(txtzgyw.Text.Trim()).ToString("##0.00")
            If CDbl(txtzgyw.Text.Trim()) < CDbl(txtzdyw.Text.Trim()) And CDbl(txtzgyw.Text.Trim()) > 0 Then
                MsgBox("金额上限低于金额下限!", MsgBoxStyle.Exclamation, "系统提示")
                txtzgyw.Focus()
                Exit Sub
            Else

            End If
        End If

    End Sub

    ''' <summary>
    ''' Normalizes and formats to two decimals with no cross-field check; 3 becomes 3.00.
    ''' </summary>
    Private Sub txtzgky_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtzgky.Validating
        txtzgky.Text = QuanJiaoConvert(txtzgky.Text.Trim())
        If txtzgky.Text.Trim() = "" Then
            txtzgky.Text = "0.00"
        Else
            If Not IsNumeric(txtzgky.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtzgky.Text = "0.00"
                txtzgky.Focus()
            End If
            txtzgky.Text = CDbl(txtzgky.Text.Trim()).ToString("##0.00")
        End If
    End Sub

    ''' <summary>
    ''' Opens frmIcLook modally with the "CXDL" code and the current text, then reads PWTSH after it
    ''' closes. A trimmed result under two characters clears the box; otherwise single quotes are
    ''' removed and commas become pipes, so 'A','B' is stored as A|B. btnxllx_Click and
    ''' btnHyjb_Click follow the same steps with their own codes.
    ''' </summary>
    Private Sub btncxdl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncxdl.Click
        Dim frm As frmIcLook
        If txtcxdl.Text Is Nothing Then txtcxdl.Text = "''"
        frm = New frmIcLook("CXDL", txtcxdl.Text.Trim, "")
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        frm.Dispose()
        If PWTSH.Trim().Length < 2 Then
            txtcxdl.Text = ""
        Else
            txtcxdl.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim()
        End If
    End Sub

    Private Sub btnxllx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxllx.Click
        Dim frm As frmIcLook
        If txtxllx.Text Is Nothing Then txtxllx.Text = "''"
        frm = New frmIcLook("XLLX", txtxllx.Text.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If PWTSH.Trim().Length < 2 Then
            txtxllx.Text = ""
        Else
            txtxllx.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim()
        End If
    End Sub

    Private Sub btnHyjb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHyjb.Click
        Dim frm As frmIcLook
        If txthyjb.Text Is Nothing Then txthyjb.Text = "''"
        frm = New frmIcLook("HYJB", txthyjb.Text.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If PWTSH.Trim().Length < 2 Then
            txthyjb.Text = ""
        Else
            txthyjb.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim()
        End If
    End Sub

    Private Sub TxtCalcMoney_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCalcMoney.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub
    Private Sub TxtCalcMoneyLow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCalcMoneyLow.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub
    Private Sub TxtCalcMoneyHigh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCalcMoneyHigh.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub

    ''' <summary>
    ''' Acts only when this button becomes checked; the unchecked button also raises CheckedChanged
    ''' but does nothing. The other two modes are zeroed and locked, so switching mode discards
    ''' values typed for the previous one.
    ''' </summary>
    Private Sub rbtBl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtBl.CheckedChanged
        If rbtBl.Checked = True Then
            InitValueBl("T")
            InitValueJe("F")
            InitValueFw("F")
        End If
    End Sub

    Private Sub rbtJe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtJe.CheckedChanged
        If rbtJe.Checked = True Then
            InitValueBl("F")
            InitValueJe("T")
            InitValueFw("F")
        End If
    End Sub

    Private Sub rbtFw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtFw.CheckedChanged
        If rbtFw.Checked = True Then
            InitValueBl("F")
            InitValueJe("F")
            InitValueFw("T")
        End If
    End Sub

    ''' <summary>
    ''' "T" unlocks both ratio boxes and resets the cap to 100000.00 while keeping the rate text;
    ''' any other flag locks both and sets them to 0.00.
    ''' </summary>
    Private Sub InitValueBl(ByVal flag As String)
        If flag = "T" Then
            txtcyjf.ReadOnly = False
            txtDczgjf.ReadOnly = False
            txtDczgjf.Text = "100000.00"
        Else
            txtcyjf.ReadOnly = True
            txtDczgjf.ReadOnly = True
            txtcyjf.Text = "0.00"
            txtDczgjf.Text = "0.00"
        End If

    End Sub

    ''' <summary>
    ''' "T" only unlocks, keeping the current text; any other flag locks both boxes and zeroes them
    ''' together with the txtCalcMoneyNo copy.
    ''' </summary>
    Private Sub InitValueJe(ByVal flag As String)
        If flag = "T" Then
            TxtCalcMoney.ReadOnly = False
            txtCyjfJe.ReadOnly = False
        Else
            TxtCalcMoney.ReadOnly = True
            txtCyjfJe.ReadOnly = True
            txtCyjfJe.Text = "0.00"
            TxtCalcMoney.Text = "0.00"
            txtCalcMoneyNo.Text = "0.00"
        End If

    End Sub

    ''' <summary>
    ''' "T" only unlocks the range boxes and their points box, keeping their text; any other flag
    ''' locks all three and sets them to 0.00.
    ''' </summary>
    Private Sub InitValueFw(ByVal flag As String)
        If flag = "T" Then
            txtCyjfFw.ReadOnly = False
            TxtCalcMoneyLow.ReadOnly = False
            TxtCalcMoneyHigh.ReadOnly = False
        Else
            txtCyjfFw.ReadOnly = True
            TxtCalcMoneyLow.ReadOnly = True
            TxtCalcMoneyHigh.ReadOnly = True
            txtCyjfFw.Text = "0.00"
            TxtCalcMoneyLow.Text = "0.00"
            TxtCalcMoneyHigh.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Runs after the name passes validation; the trimmed text is replaced with QuanJiaoConvert's
    ''' result.
    ''' </summary>
    Private Sub txtMc_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMc.Validated
        txtMc.Text = QuanJiaoConvert(txtMc.Text.Trim())
    End Sub

    Private Sub txtCyjfJe_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCyjfJe.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub
    ''' <summary>
    ''' A Validated handler runs after focus has already moved, so Focus() pulls it back on bad
    ''' input. After the check the text, possibly reset to 0.00, is copied into txtCalcMoneyNo.
    ''' </summary>
    Private Sub TxtCalcMoney_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCalcMoney.Validated
        TxtCalcMoney.Text = QuanJiaoConvert(TxtCalcMoney.Text.Trim())
        If TxtCalcMoney.Text.Trim() = "" Then
            TxtCalcMoney.Text = "0.00"
        Else
            If Not IsNumeric(TxtCalcMoney.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                TxtCalcMoney.Text = "0.00"
                TxtCalcMoney.Focus()
            End If
            txtCalcMoneyNo.Text = TxtCalcMoney.Text.Trim()
        End If
    End Sub
    ''' <summary>
    ''' Same normalization as the other points boxes; the value is not reformatted.
    ''' </summary>
    Private Sub txtCyjfJe_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCyjfJe.Validated
        txtCyjfJe.Text = QuanJiaoConvert(txtCyjfJe.Text.Trim())
        If txtCyjfJe.Text.Trim() = "" Then
            txtCyjfJe.Text = "0.00"
        Else
            If Not IsNumeric(txtCyjfJe.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtCyjfJe.Text = "0.00"
                txtCyjfJe.Focus()
            End If
        End If
    End Sub
    Private Sub txtCyjfFw_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCyjfFw.KeyPress
        If Not (System.Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True  '不响应输入 
        End If
    End Sub
    Private Sub txtCyjfFw_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCyjfFw.Validated
        txtCyjfFw.Text = QuanJiaoConvert(txtCyjfFw.Text.Trim())
        If txtCyjfFw.Text.Trim() = "" Then
            txtCyjfFw.Text = "0.00"
        Else
            If Not IsNumeric(txtCyjfFw.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtCyjfFw.Text = "0.00"
                txtCyjfFw.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' After normalizing, compares with TxtCalcMoneyHigh, filling it with 0.00 if blank. The
    ''' warning needs an upper bound above 0, so low 500 against high 300 warns and low 500 against
    ''' high 0 does not.
    ''' </summary>
    Private Sub TxtCalcMoneyLow_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCalcMoneyLow.Validated
        TxtCalcMoneyLow.Text = QuanJiaoConvert(TxtCalcMoneyLow.Text.Trim())
        If TxtCalcMoneyLow.Text.Trim() = "" Then
            TxtCalcMoneyLow.Text = "0.00"
        Else
            If Not IsNumeric(TxtCalcMoneyLow.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                TxtCalcMoneyLow.Text = "0.00"
                TxtCalcMoneyLow.Focus()
            End If

            If TxtCalcMoneyHigh.Text = "" Then TxtCalcMoneyHigh.Text = "0.00"
            If CDbl(TxtCalcMoneyLow.Text) > CDbl(TxtCalcMoneyHigh.Text) And CDbl(TxtCalcMoneyHigh.Text) > 0 Then
                MsgBox("最低金额【" & TxtCalcMoneyLow.Text & "】不能大于最高金额【" & TxtCalcMoneyHigh.Text.Trim & "】!", MsgBoxStyle.Exclamation, "系统提示")
                TxtCalcMoneyLow.Focus()
            Else

            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the lower-bound check, this one has no above-zero condition: high 0 against low 100
    ''' warns, as does 300 against 500, while 500 against 300 passes. Only a message and refocus
    ''' follow; nothing is reset.
    ''' </summary>
    Private Sub TxtCalcMoneyHigh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCalcMoneyHigh.Validated
        TxtCalcMoneyHigh.Text = QuanJiaoConvert(TxtCalcMoneyHigh.Text.Trim())
        If TxtCalcMoneyHigh.Text.Trim() = "" Then
            TxtCalcMoneyHigh.Text = "0.00"
        Else
            If Not IsNumeric(TxtCalcMoneyHigh.Text.Trim()) Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                TxtCalcMoneyHigh.Text = "0.00"
                TxtCalcMoneyHigh.Focus()
            End If

            If TxtCalcMoneyLow.Text = "" Then TxtCalcMoneyLow.Text = "0.00"
            If CDbl(TxtCalcMoneyHigh.Text) < CDbl(TxtCalcMoneyLow.Text) Then
                MsgBox("最高金额【" & TxtCalcMoneyHigh.Text & "】不能小于最低金额【" & TxtCalcMoneyLow.Text.Trim & "】!", MsgBoxStyle.Exclamation, "系统提示")
                TxtCalcMoneyHigh.Focus()
            Else

            End If
        End If
    End Sub


End Class
