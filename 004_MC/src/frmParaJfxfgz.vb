' Lists, adds, edits and deletes the Tb_card_JFXf rules of the company code in gPara.gstrSSTCODE,
' showing them in dgvGzmc and editing one rule at a time in the text boxes. A cell click copies
' the current row into the boxes and keeps its fid in strFid. BtnAdd and BtnMod unlock the boxes
' and set strEditFlag to N or U; BtnOk then checks the boxes and runs an insert or an update
' chosen by that flag. BtnOk's update and BtnDel both target strFid, so both rely on an earlier
' cell click. After a successful save or delete, BindGrid reloads the grid.
Imports System.Data.SqlClient

Public Class frmParaJfxfgz
    ''' <summary>
    ''' Set to "N" while adding, "U" while modifying, and "" otherwise; BtnOk runs the update branch
    ''' for any value other than "N".
    ''' </summary>
    Dim strEditFlag As String = ""
    ''' <summary>
    ''' fid of the row last clicked, kept as text and joined straight into the where clause of the
    ''' update and the delete.
    ''' </summary>
    Dim strFid As String = ""
    Private Sub frmParaJfxfgz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the designer's columns are shown, each bound through DataPropertyName to a column
        ' name or alias returned by BindGrid's select.
        dgvGzmc.AutoGenerateColumns = False
        colFid.DataPropertyName = "fid"
        ColGzmc.DataPropertyName = "fgzmc"
        ColDhbl.DataPropertyName = "fbl"
        ColPrice.DataPropertyName = "fdhdj"
        ColClass.DataPropertyName = "fhyjb"
        colSyms.DataPropertyName = "fsyms"
        colGssy.DataPropertyName = "fgssy"
        colCllx.DataPropertyName = "fcllx"
        colClxz.DataPropertyName = "fclxz"

        ' The form starts in browse mode: Ok and Cancel stay disabled until Add or Mod switches to
        ' edit mode.
        BtnAdd.Enabled = True
        BtnDel.Enabled = True
        BtnMod.Enabled = True
        BtnExit.Enabled = True
        BtnOk.Enabled = False
        BtnCancel.Enabled = False

        BindGrid()
    End Sub
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter (character 13) moves focus forward to the next control, nested ones included;
        ' controls without a tab stop are not skipped, and focus does not wrap past the last
        ' control.
        If e.KeyChar = Chr(13) Then
            SelectNextControl(ActiveControl, True, False, True, False)
        End If
    End Sub
    Private Sub BindGrid()
        Dim ds As DataSet
        Dim str As String
        ' fsyms is computed, not stored: fgssy 'T' gives text saying only work-hour coupons can be
        ' deducted, and any other value gives text saying both work-hour and material costs can be
        ' deducted.
        str = "select fid,fgzmc,fhyjb,fbl,fdhdj,fgssy,case when fgssy='T' then '只能抵扣工时券' else '可以抵扣工时和材料费用' end as fsyms,fcllx,fclxz" & vbCrLf
        str = str & "from Tb_card_JFXf with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by fid"
        ds = GetDataset(str)
        subBindGrid(dgvGzmc, ds.Tables(0))
    End Sub
    Private Sub BtnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSel.Click
        Dim SpkLook As frmIcLook

        If TxtClass.Text Is Nothing Then
            TxtClass.Text = "''"
        End If

        ' The lookup dialog is opened modally with the "HYJB" list and the current box text; its
        ' choice is read afterwards from PWTSH.
        SpkLook = New frmIcLook("HYJB", TxtClass.Text.Trim, "")
        SpkLook.ShowDialog()
        SpkLook.Dispose()

        ' A trimmed result under 2 characters counts as no choice and clears the box; otherwise
        ' quotes are stripped and commas become pipes, so "'A','B'" becomes "A|B".
        If PWTSH.Trim.Length < 2 Then
            TxtClass.Text = ""
        Else
            TxtClass.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    Private Sub dgvExchangeItem_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGzmc.CellClick
        ' Copies every field of the current row into the edit boxes and keeps its fid for a later
        ' update or delete.
        If dgvGzmc.RowCount > 0 Then
            TxtItem.Text = dgvGzmc.CurrentRow.Cells("ColGzmc").Value.ToString
            txtBl.Text = dgvGzmc.CurrentRow.Cells("ColDhbl").Value.ToString
            TxtPrice.Text = dgvGzmc.CurrentRow.Cells("ColPrice").Value.ToString
            TxtClass.Text = dgvGzmc.CurrentRow.Cells("ColClass").Value.ToString
            txtClxz.Text = dgvGzmc.CurrentRow.Cells("colclxz").Value.ToString
            txtCllx.Text = dgvGzmc.CurrentRow.Cells("colcllx").Value.ToString
            ' The box is checked only when the trimmed fgssy is exactly "T", the same test
            ' BindGrid's case expression uses.
            chkUse.Checked = IIf(dgvGzmc.CurrentRow.Cells("colGssy").Value.ToString.Trim = "T", True, False)
            strFid = dgvGzmc.CurrentRow.Cells("colfid").Value.ToString.Trim
        End If
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click

        strEditFlag = "N"
        ' The grid is locked while editing so the boxes stay on one rule.
        dgvGzmc.Enabled = False
        ' Class, Cllx and Clxz have no typed input here; they are filled only through their lookup
        ' buttons, which are enabled below.
        TxtItem.ReadOnly = False
        TxtPrice.ReadOnly = False
        txtBl.ReadOnly = False
        chkUse.Enabled = True
        BtnSel.Enabled = True
        BtnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnMod.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True
        TxtItem.Text = ""
        TxtPrice.Text = ""
        txtBl.Text = ""
        ' A new rule starts checked, which BtnOk saves as fgssy 'T'.
        chkUse.Checked = True
        BtnSel.Enabled = True
        btnCllx.Enabled = True
        btnClxz.Enabled = True

        TxtClass.Text = ""
        txtCllx.Text = ""
        txtClxz.Text = ""
        TxtItem.Focus()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Dim ds As DataSet
        Dim strSql As String = ""
        ' Checks run in the order name, ratio, price, class; the first failure shows a message,
        ' focuses that box and returns while the form stays in edit mode.
        If TxtItem.Text.Trim = "" Then
            MsgBox("规则名称!", MsgBoxStyle.Exclamation, "系统提示")
            TxtItem.Focus()
            Exit Sub
        End If

        ' A blank box counts as 0, so an empty cap or price is rejected the same way as zero; so is
        ' a price that is no number, such as 1.2.3. This also guarantees SqlNumber never receives
        ' blank text.
        If CDbl(IIf(txtBl.Text.Trim = "", 0, txtBl.Text.Trim)) = 0 Then
            MsgBox("抵扣比例不可以为0!", MsgBoxStyle.Exclamation, "系统提示")
            txtBl.Focus()
            Exit Sub
        End If

        ' OrElse stops before CDbl when the text is not numeric, so text such as 1.2.3 is rejected
        ' by message instead of raising an exception.
        If Not IsNumeric(TxtPrice.Text.Trim) OrElse CDbl(TxtPrice.Text.Trim) = 0 Then
            MsgBox("兑换单价不可以为0!", MsgBoxStyle.Exclamation, "系统提示")
            TxtPrice.Focus()
            Exit Sub
        End If

        If TxtClass.Text.Trim = "" Then
            MsgBox("适用会员级别不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            TxtClass.Focus()
            Exit Sub
        End If


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        If strEditFlag = "N" Then

            ' On add, a rule with the same name for the same company blocks the insert; the name
            ' is trimmed and its quotes are doubled exactly as in the insert.
            strSql = "select * from Tb_card_JFXf with(nolock) where fgzmc='" & TxtItem.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
            ds = GetDataset(strSql)
            If ds.Tables(0).Rows.Count > 0 Then
                MsgBox("系统内已经存在该消费积分规则", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If


            ' SqlNumber writes numbers with a point separator whatever the current culture, so a
            ' decimal comma can never split the values list; text values have their quotes
            ' doubled, and the check box is saved as 'T' or 'F'.
            strSql = "insert into Tb_card_JFXf(fcmpno,fgzmc,fdhdj,fbl,fgssy,fhyjb,fcllx,fclxz)values('" & gPara.gstrSSTCODE.Trim & "','" & TxtItem.Text.Trim.Replace("'", "''") & "'," & _
                SqlNumber(TxtPrice.Text) & "," & SqlNumber(txtBl.Text) & ",'" & IIf(chkUse.Checked, "T", "F") & "','" & TxtClass.Text.Trim.Replace("'", "''") & "','" & txtCllx.Text.Trim.Replace("'", "''") & "','" & txtClxz.Text.Trim.Replace("'", "''") & "')"

            ' On failure the method returns before the reset below, so the boxes keep their values
            ' and the user can retry or cancel.
            If ExecuteSQLCommand(strSql) = False Then
                MsgBox("增加积分消费规则失败!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        Else
            ' Every editable column is rewritten from the boxes, not only the ones that changed.
            strSql = "update Tb_card_JFXf set fgzmc ='" & TxtItem.Text.Trim.Replace("'", "''") & "',fdhdj=" & SqlNumber(TxtPrice.Text) & _
                ",fbl=" & SqlNumber(txtBl.Text) & "," & vbCrLf & "fgssy='" & IIf(chkUse.Checked, "T", "F") & "',fhyjb='" & TxtClass.Text.Trim.Replace("'", "''") & "',fcllx='" & txtCllx.Text.Trim.Replace("'", "''") & "',fclxz='" & txtClxz.Text.Trim.Replace("'", "''") & "' " & vbCrLf
            ' This is the row that was loaded into the boxes by the last cell click.
            strSql = strSql & "where fid=" & strFid
            If ExecuteSQLCommand(strSql) = False Then
                MsgBox("修改项目失败!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        dgvGzmc.Enabled = True
        ' Back to browse mode: boxes relocked and cleared, Add, Del and Mod enabled again, and the
        ' grid reloaded.
        TxtItem.ReadOnly = True
        TxtPrice.ReadOnly = True
        txtBl.ReadOnly = True
        chkUse.Enabled = False
        BtnSel.Enabled = False
        TxtItem.Text = ""
        chkUse.Checked = True
        ' The Double 0.0 becomes the text "0" through implicit conversion.
        TxtPrice.Text = 0.0
        txtBl.Text = 0

        TxtClass.Text = ""
        txtCllx.Text = ""
        txtClxz.Text = ""

        BtnOk.Enabled = False
        BtnCancel.Enabled = False
        BtnAdd.Enabled = True
        BtnDel.Enabled = True
        BtnMod.Enabled = True

        BtnAdd.Enabled = True
        BindGrid()

        ' Cleared last, so strEditFlag stays set until the grid has been reloaded.
        strEditFlag = ""

    End Sub

    ''' <summary>
    ''' CDbl reads the text with the current culture and the result is written with the invariant
    ''' culture, so "12.50" becomes "12.5"; text that is not a number raises an exception.
    ''' </summary>
    Private Function SqlNumber(ByVal strValue As String) As String
        Return CDbl(strValue.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub TxtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPrice.KeyPress
        ' The price box accepts digits, '.' and backspace, and swallows any other key by setting
        ' Handled; several dots can still be typed, and BtnOk's IsNumeric check rejects them.
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = ChrW(Keys.Back) Then
            'e.Handled=True:截住字符，使之无法输入到文本框
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtKcsl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBl.KeyPress
        ' The ratio box accepts only digits and backspace, so no decimal point can be typed into
        ' it.
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Then
            'e.Handled=True:截住字符，使之无法输入到文本框
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub BtnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDel.Click
        strEditFlag = ""

        ' A grid row must be selected, and a rule name must be loaded into the box before the
        ' confirmation is shown.
        If dgvGzmc.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        If TxtItem.Text.Trim = "" Then
            MsgBox("请选择需要删除的消费规则名称!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        ' DefaultButton2 makes No the default answer, so pressing Enter on the prompt does not
        ' delete.
        If MsgBox("确认删除【" & TxtItem.Text.Trim & "】吗?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The fid and the name in the prompt both come from the last cell click.
        If (ExecuteSQLCommand("delete from Tb_card_JFXf where fid=" & strFid) = False) Then

            MsgBox("删除失败！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        Else
            ' On success the boxes are relocked and cleared and the grid is reloaded; the grid was
            ' never disabled for a delete, so it is not re-enabled here.
            MsgBox("删除成功！", MsgBoxStyle.Exclamation, "系统提示")
            TxtItem.ReadOnly = True
            chkUse.Enabled = False
            TxtPrice.ReadOnly = True
            txtBl.ReadOnly = True

            BtnSel.Enabled = False

            TxtItem.Text = ""
            chkUse.Checked = True
            TxtPrice.Text = 0.0
            txtBl.Text = 0

            TxtClass.Text = ""
            txtCllx.Text = ""
            txtClxz.Text = ""

            BindGrid()
        End If

    End Sub

    ''' <summary>
    ''' Discards the box contents without writing anything and returns every control to browse mode.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        strEditFlag = ""
        dgvGzmc.Enabled = True

        TxtItem.ReadOnly = True
        chkUse.Enabled = False
        TxtPrice.ReadOnly = True
        txtBl.ReadOnly = True
        BtnSel.Enabled = False
        btnClxz.Enabled = False
        btnCllx.Enabled = False

        BtnAdd.Enabled = True
        BtnDel.Enabled = True
        BtnMod.Enabled = True

        BtnOk.Enabled = False
        BtnCancel.Enabled = False

        TxtItem.Text = ""
        chkUse.Checked = True
        TxtPrice.Text = 0.0
        txtBl.Text = 0

        TxtClass.Text = ""
        txtCllx.Text = ""
        txtClxz.Text = ""

        BtnSel.Enabled = False

        btnClxz.Enabled = False
        btnCllx.Enabled = False
    End Sub


    Private Sub BtnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMod.Click

        ' Unlike add, the boxes keep the clicked row's values, and BtnOk then updates row strFid.
        strEditFlag = "U"

        ' An empty name box means no row has been clicked, so edit mode is not entered.
        If TxtItem.Text.Trim = "" Then
            MsgBox("请选择需要修改的项目!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        TxtItem.ReadOnly = False
        TxtPrice.ReadOnly = False
        txtBl.ReadOnly = False
        dgvGzmc.Enabled = False
        chkUse.Enabled = True
        BtnSel.Enabled = True
        btnClxz.Enabled = True
        btnCllx.Enabled = True
        BtnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnMod.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True
        BtnMod.Enabled = False
        dgvGzmc.Enabled = False
        BtnAdd.Enabled = False
        BtnDel.Enabled = False

        BtnOk.Enabled = True
        BtnCancel.Enabled = True

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub TxtPrice_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtPrice.Validating
        ' When focus leaves the price box, its text is passed through QuanJiaoConvert and written
        ' back.
        TxtPrice.Text = QuanJiaoConvert(TxtPrice.Text)
    End Sub
    Private Sub txtBl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBl.Validating
        ' The ratio box text is passed through QuanJiaoConvert the same way when focus leaves it.
        txtBl.Text = QuanJiaoConvert(txtBl.Text)
    End Sub

    Private Sub btnCllx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCllx.Click
        Dim SpkLook As frmIcLook

        If txtCllx.Text Is Nothing Then
            txtCllx.Text = "''"
        End If

        ' Same lookup pattern as BtnSel, but with the "Cllx" list, and the result goes into
        ' txtCllx.
        SpkLook = New frmIcLook("Cllx", txtCllx.Text.Trim, "")
        SpkLook.ShowDialog()
        SpkLook.Dispose()

        If PWTSH.Trim.Length < 2 Then
            txtCllx.Text = ""
        Else
            txtCllx.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    Private Sub btnClxz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClxz.Click
        Dim SpkLook As frmIcLook

        If txtClxz.Text Is Nothing Then
            txtClxz.Text = "''"
        End If

        ' Same lookup pattern with the "ConCLXZ" list; a trimmed result under 2 characters clears
        ' txtClxz.
        SpkLook = New frmIcLook("ConCLXZ", txtClxz.Text.Trim, "")
        SpkLook.ShowDialog()
        SpkLook.Dispose()

        If PWTSH.Trim.Length < 2 Then
            txtClxz.Text = ""
        Else
            txtClxz.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub
End Class
