''' <summary>
''' Maintains the Tb_card_GsqXf rows for the current company code held in gPara.gstrSSTCODE. The
''' grid lists those rows, and clicking a cell copies one row's name, ratio and class text into the
''' edit boxes and its fid into strFid. Add and Modify switch the buttons and read-only states from
''' browsing into editing, and Cancel switches them back. strEditFlag records which edit is open,
''' and BtnOk_Click reads it to choose between an INSERT and an UPDATE. A successful save or delete
''' clears the boxes and calls BindGrid to reload the grid.
''' </summary>
Public Class frmParaGsqxfgz

    ''' <summary>
    ''' Empty while browsing. BtnAdd_Click sets it to "N" and BtnMod_Click sets it to "U"; a save,
    ''' cancel or delete clears it. Any value other than "N" sends BtnOk_Click down the update
    ''' branch.
    ''' </summary>
    Private strEditFlag As String = ""
    ''' <summary>
    ''' Key of the row last clicked in the grid, placed unquoted into the UPDATE and DELETE
    ''' statements. It keeps its value until the next cell click.
    ''' </summary>
    Private strFid As String = ""

    Private Sub frmParaGsqxfgz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each column is bound by DataPropertyName to a field in BindGrid's select list, so
        ' turning off auto-generation keeps the grid to these four designed columns.
        Me.dgvGzmc.AutoGenerateColumns = False
        Me.colFid.DataPropertyName = "fid"
        Me.ColGzmc.DataPropertyName = "fgzmc"
        Me.ColDhbl.DataPropertyName = "fbl"
        Me.ColClass.DataPropertyName = "fhyjb"

        Me.BtnAdd.Enabled = True
        Me.BtnDel.Enabled = True
        Me.BtnMod.Enabled = True
        Me.BtnExit.Enabled = True
        ' The form starts in browsing mode, and OK and Cancel become usable only once Add or
        ' Modify opens an edit.
        Me.BtnOk.Enabled = False
        Me.BtnCancel.Enabled = False
        Call BindGrid()
    End Sub
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            ' Moves forward to the next control, not only tab stops, searching nested containers
            ' and not wrapping past the last one.
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub BindGrid()
        ' Rows are filtered to the current company code and ordered by fid, the key each grid row
        ' carries.
        Dim strSql As String = "select fid,fgzmc,fhyjb,fbl " & vbCrLf & _
        "from Tb_card_GsqXf with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by fid"

        Dim ds As DataSet = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
        End If
        ' The table is bound whether or not it has rows, so an empty result still refreshes the
        ' grid.
        subBindGrid(Me.dgvGzmc, ds.Tables(0))
    End Sub


    Private Sub BtnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSel.Click
        ' Text that is Nothing is replaced with two single quotes before being passed to the
        ' lookup dialog.
        If TxtClass.Text Is Nothing Then TxtClass.Text = "''"
        Dim frm As New frmIcLook("HYJB", TxtClass.Text.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        ' After the dialog closes, the result is read from PWTSH. Fewer than two characters clears
        ' the class; otherwise quotes are stripped and commas become pipes, so 'A','B' becomes
        ' A|B.
        If PWTSH.Trim.Length < 2 Then
            TxtClass.Text = ""
        Else
            TxtClass.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    Private Sub dgvExchangeItem_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGzmc.CellClick
        If dgvGzmc.RowCount > 0 Then
            ' Modify and Delete later act on these copied values, so this click is what picks the
            ' row to change.
            TxtItem.Text = dgvGzmc.CurrentRow.Cells("ColGzmc").Value.ToString
            txtBl.Text = dgvGzmc.CurrentRow.Cells("ColDhbl").Value.ToString
            TxtClass.Text = dgvGzmc.CurrentRow.Cells("ColClass").Value.ToString
            strFid = dgvGzmc.CurrentRow.Cells("colfid").Value.ToString.Trim
        End If
    End Sub
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        strEditFlag = "N"
        ' Disabling the grid stops the selection from moving during editing, so the boxes and the
        ' stored fid stay on the same rule.
        dgvGzmc.Enabled = False
        ' TxtClass is not unlocked here; BtnSel is enabled to fill it instead.
        TxtItem.ReadOnly = False
        txtBl.ReadOnly = False
        BtnSel.Enabled = True

        BtnAdd.Enabled = False
        BtnDel.Enabled = False
        BtnMod.Enabled = False
        BtnOk.Enabled = True
        BtnCancel.Enabled = True

        TxtItem.Text = ""
        txtBl.Text = ""
        BtnSel.Enabled = True
        TxtClass.Text = ""

        TxtItem.Focus()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Dim strSql As String = ""

        ' Checks run in the order name, ratio, class, and the first failing check shows a message,
        ' focuses its box and stops the save.
        If Me.TxtItem.Text.Trim = "" Then
            MsgBox("规则名称!", MsgBoxStyle.Exclamation, "系统提示")
            TxtItem.Focus()
            Exit Sub
        End If
        ' Empty ratio text counts as 0 and is rejected, so the CDbl call on the following lines
        ' only sees non-empty text.
        If CDbl(Microsoft.VisualBasic.IIf(txtBl.Text.Trim = "", 0, txtBl.Text.Trim)) = 0 Then
            MsgBox("抵扣比例不可以为0!", MsgBoxStyle.Exclamation, "系统提示")
            txtBl.Focus()
            Exit Sub
        End If
        If Me.TxtClass.Text.Trim = "" Then
            MsgBox("适用会员级别不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            TxtClass.Focus()
            Exit Sub
        End If
        ' The invariant culture keeps a dot as the decimal separator in the SQL text, so 1.5 stays
        ' 1.5 whatever the machine's culture.
        Dim strBl As String = CDbl(txtBl.Text.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
        If strEditFlag = "N" Then
            ' A name already used under the same company code blocks the insert. Quotes are
            ' doubled so the name stays a valid literal.
            strSql = "select * from Tb_card_GsqXf with(nolock) where fgzmc='" & TxtItem.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
            Dim dsTmp As DataSet = GetDataset(strSql)
            If dsTmp.Tables(0).Rows.Count > 0 Then
                MsgBox("系统内已经存在该消费规则", MsgBoxStyle.Exclamation, "系统提示")
                Return
            End If
            ' strBl goes in unquoted as a number, while both text fields have their quotes
            ' doubled.
            strSql = "insert into Tb_card_GsqXf(fcmpno,fgzmc,fbl,fhyjb)values('" & gPara.gstrSSTCODE.Trim & "','" & TxtItem.Text.Trim.Replace("'", "''") & "'," & strBl & ",'" & TxtClass.Text.Trim.Replace("'", "''") & "')"
            If Not ExecuteSQLCommand(strSql) Then
                MsgBox("增加工时券消费规则失败!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

        Else
            ' Updates the row whose values were loaded into the boxes by the last cell click.
            strSql = "update Tb_card_GsqXf set fgzmc ='" & TxtItem.Text.Trim.Replace("'", "''") & "',fbl=" & strBl & ",fhyjb='" & TxtClass.Text.Trim.Replace("'", "''") & "' " & vbCrLf & _
            "where fid=" & strFid
            ' On failure the method exits still in editing mode, so the user can retry or cancel.
            If Not ExecuteSQLCommand(strSql) Then
                MsgBox("修改消费规则失败!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ' Returns to browsing mode; the BindGrid call at the end shows the new or changed row.
        dgvGzmc.Enabled = True
        TxtItem.ReadOnly = True
        txtBl.ReadOnly = True
        BtnSel.Enabled = False

        TxtItem.Text = ""
        txtBl.Text = 0
        TxtClass.Text = ""

        BtnOk.Enabled = False
        BtnCancel.Enabled = False

        BtnAdd.Enabled = True
        BtnDel.Enabled = True
        BtnMod.Enabled = True
        BtnAdd.Enabled = True

        BindGrid()
        strEditFlag = ""
    End Sub
    Private Sub TxtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only digits and backspace pass. Every other key, including a decimal point, is swallowed, so
    ''' the ratio is typed as a whole number.
    ''' </summary>
    Private Sub txtKcsl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBl.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub
    Private Sub BtnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDel.Click
        strEditFlag = ""

        ' Nothing happens without a selected grid row. After that, the name box must be non-empty
        ' and the user must confirm, with No as the default button.
        If dgvGzmc.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        If Me.TxtItem.Text.Trim = "" Then
            MsgBox("请选择需要删除的消费规则名称!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        Else
            If MsgBox("确认删除【" & TxtItem.Text.Trim & "】吗?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The fid and the name in TxtItem both come from the last cell click.
            If ExecuteSQLCommand("delete from Tb_card_GsqXf where fid=" & strFid) = False Then
                MsgBox("删除失败！", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            Else
                MsgBox("删除成功！", MsgBoxStyle.Exclamation, "系统提示")
                ' After a delete the boxes are cleared and the grid reloaded; strEditFlag was
                ' already cleared at the start.
                TxtItem.ReadOnly = True
                txtBl.ReadOnly = True
                BtnSel.Enabled = False
                TxtItem.Text = ""
                txtBl.Text = 0
                TxtClass.Text = ""
                BindGrid()
            End If
        End If
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        strEditFlag = ""
        ' Restores browsing mode and clears the boxes without touching the database.
        dgvGzmc.Enabled = True
        TxtItem.ReadOnly = True
        txtBl.ReadOnly = True
        BtnSel.Enabled = False

        BtnAdd.Enabled = True
        BtnDel.Enabled = True
        BtnMod.Enabled = True
        BtnOk.Enabled = False
        BtnCancel.Enabled = False

        TxtItem.Text = ""
        txtBl.Text = 0
        TxtClass.Text = ""
        BtnSel.Enabled = False

    End Sub

    Private Sub BtnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMod.Click
        ' The flag is set before the empty-name check, so a rejected Modify still leaves "U" until
        ' the next Add, Cancel, Delete or save.
        strEditFlag = "U"
        If TxtItem.Text.Trim = "" Then
            MsgBox("请选择需要修改的项目!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        ' From here the boxes hold the clicked row's values and strFid holds its key, which the
        ' update in BtnOk_Click uses.
        TxtItem.ReadOnly = False
        txtBl.ReadOnly = False

        dgvGzmc.Enabled = False
        BtnSel.Enabled = True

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
        Close()
    End Sub

    Private Sub txtBl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBl.Validating
        ' Runs when focus leaves the ratio box and replaces its text with QuanJiaoConvert's result
        ' before BtnOk_Click parses it.
        txtBl.Text = QuanJiaoConvert(txtBl.Text)
    End Sub
End Class
