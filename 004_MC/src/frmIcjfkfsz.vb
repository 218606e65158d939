' Maintains the point-exchange rules stored in Tb_card_jfdhfs for the current company code. Bind
' loads those rules into the grid, and the buttons switch the form between a browse state and an
' editing state. Add and Edit unlock the input fields and set MFlag. Ok validates the inputs and
' then inserts or updates a row, depending on MFlag, while Delete removes the selected row by fid.
' After each successful write, the grid is reloaded through Bind and BtnCancel_Click is called
' directly to return to the browse state.
Option Strict Off
Option Explicit On

Public Class frmIcjfkfsz

    ''' <summary>
    ''' Holds "New" after Add and "Edit" after Edit. It starts empty and is not cleared on Cancel.
    ''' BtnOk_Click inserts only when it equals "New" and runs an update for any other value.
    ''' </summary>
    Private MFlag As String = String.Empty

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            ' Enter (character 13) moves focus to the next control in tab order. Controls without
            ' TabStop are included, and the search stops at the last control instead of wrapping
            ' to the first.
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Public Sub Bind()
        Dim strSQL As String
        Dim dtSource As DataSet

        ' The fms column is a ready-made description sentence built in SQL from the range bounds,
        ' the value per point, the exchange type and the validity days. The raw columns are
        ' selected too, so the edit fields can be filled from a grid row.
        strSQL = "select '【'+ rtrim(fjf_b) +'~' + rtrim(fjf_e) + '】 范围内的积分,每个积分可兑换 【' + rtrim(fdj) + ' 元】的 【' + fdhfs + '】,兑换成功后请在 【' + rtrim(fday) +'天】 内使用!' as fms," & vbCrLf
        ' Only rows for the current company code are read, ordered by range start and then range
        ' end.
        strSQL = strSQL & "fjf_b,fjf_e,fdhfs,fdj,fday,fperson,fhyjb,fremark,fid from Tb_card_jfdhfs where fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by fjf_b,fjf_e "
        dtSource = GetDataset(strSQL)
        Call subBindGrid(dgvExchangeItem, dtSource.Tables(0))
    End Sub

    Private Sub frmIcjfkfsz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''绑定数据源
        dgvExchangeItem.AutoGenerateColumns = False
        ' With AutoGenerateColumns off, each designer column must be mapped to an alias from
        ' Bind's SELECT before Bind runs, or that column stays empty.
        Coldhms.DataPropertyName = "fms"
        ColJfB.DataPropertyName = "fjf_b"
        ColJfE.DataPropertyName = "fjf_e"
        ColDhfs.DataPropertyName = "fdhfs"
        ColPrice.DataPropertyName = "fdj"
        colday.DataPropertyName = "fday"
        ColPerson.DataPropertyName = "fperson"
        ColClass.DataPropertyName = "fhyjb"
        Colbzsm.DataPropertyName = "fremark"
        colFid.DataPropertyName = "fid"

        Call Bind()
        Me.Refresh()
    End Sub

    Private Sub BtnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSel.Click
        Dim frmLook As frmIcLook

        If TxtClass.Text Is Nothing Then
            TxtClass.Text = "''"
        End If

        ' The lookup opens modally with kind "HYJB" and the current text as its starting value.
        ' Execution resumes here only after the dialog closes.
        frmLook = New frmIcLook("HYJB", TxtClass.Text.Trim, "")
        frmLook.ShowDialog()
        frmLook.Dispose()
        ' PWTSH is read after the dialog closes. A value shorter than two characters clears the
        ' field. Otherwise quotes are stripped and commas become pipes, so 'A','B' is stored as
        ' A|B.
        If PWTSH.Trim.Length < 2 Then
            TxtClass.Text = ""
        Else
            TxtClass.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    Private Sub BtnUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUser.Click
        Dim frmLook As frmIcLook

        If TxtUser.Text Is Nothing Then
            TxtUser.Text = "''"
        End If

        ' Same flow as BtnSel_Click, using lookup kind "SYRY" to fill TxtUser.
        frmLook = New frmIcLook("SYRY", TxtUser.Text.Trim, "")
        frmLook.ShowDialog()
        frmLook.Dispose()
        If PWTSH.Trim.Length < 2 Then
            TxtUser.Text = ""
        Else
            TxtUser.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' In Add mode only Ok and Cancel stay usable, so another mode cannot start before this one
        ' ends.
        btnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnEdit.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True
        BtnExit.Enabled = False

        BtnSel.Enabled = True
        BtnUser.Enabled = True

        txtjfB.ReadOnly = False
        txtjfE.ReadOnly = False
        CmbType.Enabled = True
        TxtPrice.ReadOnly = False
        Nud.Enabled = True
        TxtBzsm.ReadOnly = False

        ' Defaults for a new rule are a 0.00~0.00 range, 代金券 as the type and 365 days. TxtPrice
        ' keeps the value last shown.
        txtjfB.Text = "0.00"
        txtjfE.Text = "0.00"
        CmbType.Text = "代金券"
        Nud.Value = 365
        TxtUser.Text = ""
        TxtClass.Text = ""
        TxtBzsm.Text = ""
        ' The grid is disabled so a click cannot run dgvExchangeItem_CellClick and overwrite or
        ' relock the fields being entered.
        dgvExchangeItem.Enabled = False

        MFlag = "New"

        txtjfB.Focus()

    End Sub

    Private Sub BtnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDel.Click
        Dim strSql As String


        ' Both checks are needed because the prompt and the delete below read SelectedRows(0).
        If dgvExchangeItem.Rows.Count = 0 Then
            Exit Sub
        End If
        If dgvExchangeItem.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        ' The range in the prompt and the fid that is deleted both come from the selected grid
        ' row. DefaultButton2 makes No the default answer.
        If (MsgBox("是否确定删除积分兑换方式【" & dgvExchangeItem.SelectedRows(0).Cells("ColJfB").Value.ToString.Trim & "~" & dgvExchangeItem.SelectedRows(0).Cells("ColJfE").Value.ToString.Trim & "】?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "系统提示") = MsgBoxResult.No) Then Exit Sub

        strSql = "delete from Tb_card_jfdhfs where fid=" & dgvExchangeItem.SelectedRows(0).Cells("colFid").Value.ToString.Trim
        If (ExecuteSQLCommand(strSql) = False) Then
            MsgBox("删除积分兑换方式失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        Else
            ' Reloading before the reset lets BtnCancel_Click see the new row count and restore
            ' the defaults when the last row was removed.
            Call Bind()
            ' Called directly with Nothing arguments to reset buttons and fields to the browse
            ' state. The handler never reads its arguments.
            Call BtnCancel_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        If dgvExchangeItem.Rows.Count = 0 Then Exit Sub
        If dgvExchangeItem.SelectedRows.Count = 0 Then Exit Sub

        ' Loads the selected row into the fields and also locks them. It must therefore run before
        ' the unlocking below, or the fields would stay read-only.
        Call dgvExchangeItem_CellClick(Nothing, Nothing)

        BtnEdit.Enabled = False
        btnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True
        BtnExit.Enabled = False

        BtnSel.Enabled = True
        BtnUser.Enabled = True

        txtjfB.ReadOnly = False
        txtjfE.ReadOnly = False
        CmbType.Enabled = True
        TxtPrice.ReadOnly = False
        Nud.Enabled = True
        TxtBzsm.ReadOnly = False

        ' Unlike Add, the grid stays enabled here, so the row selected when Ok is pressed supplies
        ' the fid for the update.
        MFlag = "Edit"

    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click

        Dim ijfB As Double = 0
        Dim ljfE As Double = 0
        Dim dPrice As Decimal = 0
        Dim strSQL As String
        Dim dsSource As DataSet


        If txtjfB.Text.Trim = "" Then
            MsgBox("起始积分不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtjfB.Focus()
            Exit Sub
        End If

        If txtjfE.Text.Trim = "" Then
            MsgBox("截止积分不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtjfE.Focus()
            Exit Sub
        End If

        If CmbType.Text.Trim = "" Then
            MsgBox("兑换方式不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            CmbType.Focus()
            Exit Sub
        End If
        If TxtPrice.Text.Trim = "" Then
            MsgBox("每个积分兑换数量不能为空!!", MsgBoxStyle.Exclamation, "系统提示")
            TxtPrice.Focus()
            Exit Sub
        End If
        ' The price is parsed with Decimal.TryParse, while the range bounds below are converted
        ' implicitly under Option Strict Off.
        If Decimal.TryParse(TxtPrice.Text.Trim, dPrice) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            TxtPrice.Focus()
            Exit Sub
        End If
        ijfB = txtjfB.Text.Trim
        ljfE = txtjfE.Text.Trim

        ' The range must satisfy 0 <= start <= end. Equal bounds such as 100~100 pass.
        If ijfB < 0 Then
            MsgBox("起始积分不能小于0!", MsgBoxStyle.Exclamation, "系统提示")
            txtjfB.Focus()
            Exit Sub
        End If

        If ljfE < 0 Then
            MsgBox("截止积分不能小于0!", MsgBoxStyle.Exclamation, "系统提示")
            txtjfE.Focus()
            Exit Sub
        End If

        If ljfE < ijfB Then
            MsgBox("截止积分不能小于起始积分!", MsgBoxStyle.Exclamation, "系统提示")
            txtjfE.Focus()
            Exit Sub
        End If

        If MFlag = "New" Then
            ' Tests whether the new start lies inside an existing range of this company. With an
            ' existing 0~100 row, a start of 50 matches because 0<=50 and 100>=50. A match only
            ' asks for confirmation, and answering Yes continues.
            strSQL = "select fjf_b,fjf_e from Tb_card_jfdhfs with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fjf_b<=" & ijfB.ToString.Trim & " and fjf_e>=" & ijfB.ToString.Trim
            dsSource = GetDataset(strSQL)
            If dsSource.Tables(0).Rows.Count > 0 Then
                If MsgBox("起始积分已存在,是否继续定义?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "系统提示") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' The same containment test, applied to the end value. Each endpoint is tested on its
            ' own, and Edit skips both tests.
            strSQL = "select fjf_b,fjf_e from Tb_card_jfdhfs with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fjf_b<=" & ljfE.ToString.Trim & " and fjf_e>=" & ljfE.ToString.Trim
            dsSource = GetDataset(strSQL)
            If dsSource.Tables(0).Rows.Count > 0 Then
                If MsgBox("截止积分已存在,是否继续定义?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "系统提示") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' Text values have single quotes doubled before going inside SQL literals. The price
            ' is written with the invariant culture, so its decimal separator is a period.
            strSQL = "insert into Tb_card_jfdhfs(fjf_b,fjf_e,fdhfs,fdj,fday,fperson,fhyjb,fremark,fcmpno) values (" & _
                    ijfB.ToString.Trim & "," & ljfE.ToString.Trim & ",'" & CmbType.Text.Trim & "'," & _
                    dPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & Nud.Value.ToString.Trim & ",'" & TxtUser.Text.Trim.Replace("'", "''") & "','" & TxtClass.Text.Trim.Replace("'", "''") & "'," & _
                    "'" & TxtBzsm.Text.Trim.Replace("'", "''") & "','" & gPara.gstrSSTCODE.Trim & "')" & vbCrLf

            If (ExecuteSQLCommand(strSQL) = False) Then
                MsgBox("积分兑换方式保存失败！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
        Else

            ' Rewrites every editable column of the row whose fid is read from the currently
            ' selected grid row.
            strSQL = "update Tb_card_jfdhfs set fjf_b=" & ijfB.ToString.Trim & ",fjf_e=" & ljfE.ToString.Trim & "," & _
                    "fdj=" & dPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",fremark='" & TxtBzsm.Text.Trim.Replace("'", "''") & "',fday=" & Nud.Value.ToString.Trim & "," & vbCrLf & _
                    "fdhfs='" & CmbType.Text.Trim & "',fperson='" & TxtUser.Text.Trim.Replace("'", "''") & "',fhyjb='" & TxtClass.Text.Trim.Replace("'", "''") & "' " & vbCrLf & _
                    " where fid=" & dgvExchangeItem.SelectedRows(0).Cells("colFid").Value.ToString.Trim


            If (ExecuteSQLCommand(strSQL) = False) Then
                MsgBox("积分兑换方式修改失败！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If

        End If

        ' Reloads the grid, returns to the browse state, and re-enables the grid that Add
        ' disabled.
        Call Bind()
        Call BtnCancel_Click(Nothing, Nothing)
        dgvExchangeItem.Enabled = True
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        btnAdd.Enabled = True
        BtnDel.Enabled = True
        BtnEdit.Enabled = True
        BtnOk.Enabled = False
        BtnCancel.Enabled = False
        BtnExit.Enabled = True

        BtnSel.Enabled = False
        BtnUser.Enabled = False

        txtjfB.ReadOnly = True
        txtjfE.ReadOnly = True
        CmbType.Enabled = False
        TxtPrice.ReadOnly = True
        Nud.Enabled = False
        TxtBzsm.ReadOnly = True

        dgvExchangeItem.Enabled = True

        ' Fields are reset to defaults only when the grid is empty. Otherwise they keep the values
        ' last shown until a row click replaces them.
        If dgvExchangeItem.RowCount = 0 Then
            txtjfB.Text = "0.00"
            txtjfE.Text = "0.00"
            CmbType.Text = "代金券"
            Nud.Value = 365
            TxtUser.Text = ""
            TxtClass.Text = ""
            TxtBzsm.Text = ""
        End If

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Copies the selected row into the input fields and locks them. BtnEdit_Click also calls it
    ''' with Nothing arguments, which works because the arguments are never read.
    ''' </summary>
    Private Sub dgvExchangeItem_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvExchangeItem.CellClick
        If dgvExchangeItem.Rows.Count = 0 Then Exit Sub
        If dgvExchangeItem.SelectedRows.Count = 0 Then Exit Sub

        txtjfB.Text = dgvExchangeItem.SelectedRows(0).Cells("ColJfB").Value.ToString
        txtjfE.Text = dgvExchangeItem.SelectedRows(0).Cells("ColJfE").Value.ToString
        CmbType.Text = dgvExchangeItem.SelectedRows(0).Cells("ColDhfs").Value.ToString
        TxtPrice.Text = dgvExchangeItem.SelectedRows(0).Cells("ColPrice").Value.ToString
        ' The day count text is converted to Decimal. The result must lie within Nud's Minimum and
        ' Maximum, or assigning it to Value throws.
        Nud.Value = CType(dgvExchangeItem.SelectedRows(0).Cells("colday").Value.ToString, Decimal)
        TxtUser.Text = dgvExchangeItem.SelectedRows(0).Cells("ColPerson").Value.ToString
        TxtClass.Text = dgvExchangeItem.SelectedRows(0).Cells("ColClass").Value.ToString
        TxtBzsm.Text = dgvExchangeItem.SelectedRows(0).Cells("Colbzsm").Value.ToString

        BtnSel.Enabled = False
        BtnUser.Enabled = False

        txtjfB.ReadOnly = True
        txtjfE.ReadOnly = True
        CmbType.Enabled = False
        TxtPrice.ReadOnly = True
        Nud.Enabled = False
        TxtBzsm.ReadOnly = True

    End Sub

    ''' <summary>
    ''' Numbers the row headers from 1. The first loop labels the added rows and the second
    ''' renumbers the rows after them. For example, 3 rows added at index 2 in a 6-row grid get
    ''' headers 3, 4 and 5, and the row at index 5 gets 6.
    ''' </summary>
    Private Sub dgvExchangeItem_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvExchangeItem.RowsAdded
        Dim i As Integer = 0

        For i = 0 To e.RowCount - 1
            Me.dgvExchangeItem.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.dgvExchangeItem.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next

        For i = e.RowIndex + e.RowCount To dgvExchangeItem.Rows.Count - 1
            Me.dgvExchangeItem.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.dgvExchangeItem.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next

    End Sub

    Private Sub txtjfB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtjfB.KeyPress
        ' Accepts Char.IsNumber characters, the period and backspace (character 8). Every other
        ' key is swallowed, including the minus sign.
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = CType(".", Char) Or e.KeyChar = Chr(8) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtjfB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtjfB.Validating
        ' The text passes through QuanJiaoConvert, and an empty field becomes 0.00. Text that
        ' passes the key filter but is not numeric, such as 1.2.3, triggers a message, is reset to
        ' 0.00 and gets focus back. e.Cancel is never set.
        txtjfB.Text = QuanJiaoConvert(txtjfB.Text.Trim)
        If txtjfB.Text.Trim = "" Then
            txtjfB.Text = "0.00"
        Else
            If IsNumeric(txtjfB.Text.Trim) = False Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtjfB.Text = "0.00"
                txtjfB.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtjfB_KeyPress.
    ''' </summary>
    Private Sub txtjfE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtjfE.KeyPress
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = CType(".", Char) Or e.KeyChar = Chr(8) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtjfE_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtjfE.Validating
        ' Same rules as txtjfB_Validating, applied to the end value.
        txtjfE.Text = QuanJiaoConvert(txtjfE.Text.Trim)
        If txtjfE.Text.Trim = "" Then
            txtjfE.Text = "0.00"
        Else
            If IsNumeric(txtjfE.Text.Trim) = False Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                txtjfE.Text = "0.00"
                txtjfE.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtjfB_KeyPress.
    ''' </summary>
    Private Sub TxtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPrice.KeyPress
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = CType(".", Char) Or e.KeyChar = Chr(8) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub TxtPrice_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtPrice.Validating
        ' Same rules as txtjfB_Validating. An empty price becomes 0.00, which then passes the
        ' blank check in BtnOk_Click.
        TxtPrice.Text = QuanJiaoConvert(TxtPrice.Text.Trim)
        If TxtPrice.Text.Trim = "" Then
            TxtPrice.Text = "0.00"
        Else
            If IsNumeric(TxtPrice.Text.Trim) = False Then
                MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
                TxtPrice.Text = "0.00"
                TxtPrice.Focus()
            End If
        End If
    End Sub

End Class
